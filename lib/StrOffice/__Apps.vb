Imports System.IO

''' <summary>The office programs of the suite: the Str*.exe beside the program.</summary>
Public NotInheritable Class __Apps

    ''' <summary>A panel with a button for each office program, that starts it.</summary>
    Public Shared Function __MostrarPanel(Propietario As Form) As Boolean
        Dim carpeta = AppDomain.CurrentDomain.BaseDirectory
        ' Buttons follow the sorted full paths; since all files share one folder, this is the
        ' order of their names.
        Dim programas = Directory.GetFiles(carpeta, "Str*.exe").OrderBy(Function(p) p).ToArray()
        Using f As New Form With {.Text = "Str Office", .StartPosition = FormStartPosition.CenterParent, .FormBorderStyle = FormBorderStyle.FixedToolWindow,
                                  .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
            Dim panel As New FlowLayoutPanel With {.Name = "PanelApps", .FlowDirection = FlowDirection.TopDown, .AutoSize = True, .Padding = New Padding(8)}
            For Each programa In programas
                Dim b As New Button With {.Text = Path.GetFileNameWithoutExtension(programa), .Width = 220}
                AddHandler b.Click, Sub()
                                        ' Each button starts the program it was made for, from the
                                        ' program's folder, then closes the panel, which ends
                                        ' ShowDialog.
                                        Process.Start(New ProcessStartInfo(programa) With {.WorkingDirectory = carpeta, .UseShellExecute = False})
                                        f.Close()
                                    End Sub
                panel.Controls.Add(b)
            Next
            ' With no Str*.exe found, a label naming the folder is shown instead of buttons.
            If programas.Length = 0 Then panel.Controls.Add(New Label With {.Text = "No hay programas de Str Office en " & carpeta, .AutoSize = True})
            f.Controls.Add(panel)
            ' Modal over Propietario; Using disposes the form once it closes.
            f.ShowDialog(Propietario)
        End Using
        ' True whether or not a program was started.
        Return True
    End Function

End Class
