Imports System.IO
Imports System.Reflection

''' <summary>
''' Starts DocusOCR in this process, as its program starts (DocusOCR.exe beside this one, run by its entry point), and
''' writes each window it shows: a message box's text (answered with OK) with the main window's title, the title of any
''' other window (a dialog is closed, as Cancel). DocusOCR itself ends the process.
''' </summary>
Module Arranque

    <STAThread>
    Sub Main()
        Dim vistas As New HashSet(Of Form)
        Dim reloj As New Timer With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso Not vistas.Contains(x)).ToList()
                                       vistas.Add(f)
                                       Dim texto = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(f)
                                       If texto IsNot Nothing Then
                                           Dim principal = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.IsMdiContainer)
                                           Console.WriteLine($"Mensaje: {texto} | {principal?.Text}")
                                           f.DialogResult = DialogResult.OK
                                       Else
                                           Console.WriteLine("Ventana: " & f.Text)
                                           If f.Modal Then f.Close()
                                       End If
                                   Next
                               End Sub
        reloj.Start()
        AppDomain.CurrentDomain.ExecuteAssembly(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DocusOCR.exe"))
    End Sub

End Module
