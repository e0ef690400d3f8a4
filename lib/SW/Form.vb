Imports System.ComponentModel
Imports System.IO

Namespace Form

    ''' <summary>
    ''' Keeps a window's place and size, and chosen properties of its controls, in a "name=value" file per window
    ''' and key in the user's application-data folder.
    ''' </summary>
    Public NotInheritable Class Posicion

        Private Shared Function Archivo(Ventana As Windows.Forms.Form, Clave As String) As String
            Dim carpeta = Path.Combine(VALRITO.Sys.Info.UserAppDataFolder, VALRITO.Log.Logger.AppCode)
            Directory.CreateDirectory(carpeta)
            Return Path.Combine(carpeta, "Posicion_" & Ventana.GetType().Name & Clave & ".txt")
        End Function

        ''' <summary>Puts the window where it was saved (and, with Controles, its controls' saved properties); False when nothing was saved.</summary>
        Public Shared Function Recuperar(Ventana As Windows.Forms.Form, Clave As String, Optional Controles As Boolean = False) As Boolean
            Dim a = Archivo(Ventana, Clave)
            If Not File.Exists(a) Then Return False
            For Each linea In File.ReadAllLines(a)
                Dim i = linea.IndexOf("="c)
                If i <= 0 Then Continue For
                Dim k = linea.Substring(0, i), v = linea.Substring(i + 1)
                If k = "Bounds" Then
                    Ventana.StartPosition = FormStartPosition.Manual
                    Ventana.Bounds = CType(TypeDescriptor.GetConverter(GetType(Rectangle)).ConvertFromInvariantString(v), Rectangle)
                ElseIf k = "WindowState" Then
                    If v = FormWindowState.Maximized.ToString() Then Ventana.WindowState = FormWindowState.Maximized
                ElseIf Controles Then
                    Dim p = k.LastIndexOf("."c)
                    Dim c = Ventana.Controls.Find(k.Substring(0, p), True).FirstOrDefault()
                    Dim pr = c?.GetType().GetProperty(k.Substring(p + 1))
                    If pr IsNot Nothing Then pr.SetValue(c, TypeDescriptor.GetConverter(pr.PropertyType).ConvertFromInvariantString(v))
                End If
            Next
            Return True
        End Function

        ''' <summary>Saves the window's place and size, and Propiedades(i) of Controles(i) with Valores(i).</summary>
        Public Shared Function Guardar(Ventana As Windows.Forms.Form, Clave As String, Optional Tamano As Boolean = True, Optional Controles As Windows.Forms.Control() = Nothing,
                                       Optional Propiedades As String() = Nothing, Optional Valores As Object() = Nothing) As Boolean
            Dim r = If(Ventana.WindowState = FormWindowState.Normal, Ventana.Bounds, Ventana.RestoreBounds)
            Dim lineas As New List(Of String) From {"Bounds=" & TypeDescriptor.GetConverter(GetType(Rectangle)).ConvertToInvariantString(r),
                                                    "WindowState=" & Ventana.WindowState.ToString()}
            For i = 0 To If(Controles?.Length, 0) - 1
                lineas.Add(Controles(i).Name & "." & Propiedades(i) & "=" & TypeDescriptor.GetConverter(Valores(i).GetType()).ConvertToInvariantString(Valores(i)))
            Next
            File.WriteAllLines(Archivo(Ventana, Clave), lineas)
            Return True
        End Function

    End Class

    ''' <summary>Keyboard behaviour added to editors.</summary>
    Public NotInheritable Class __Eventos

        ''' <summary>
        ''' F12 in the editor opens its selection: clicks the button of the window named as the editor with B for T
        ''' (TFamilia: BFamilia), or presses the editor's own first button.
        ''' </summary>
        Public Shared Sub ColocarEventosSeleccionarF12(Editor As DevExpress.XtraEditors.TextEdit)
            AddHandler Editor.KeyDown, Sub(s, e)
                                           If e.KeyCode <> Keys.F12 Then Return
                                           Dim b = If(Editor.Name.StartsWith("T"), Editor.FindForm()?.Controls.Find("B" & Editor.Name.Substring(1), True).OfType(Of Button)().FirstOrDefault(), Nothing)
                                           Dim be = TryCast(Editor, DevExpress.XtraEditors.ButtonEdit)
                                           e.Handled = True
                                           If b IsNot Nothing Then
                                               b.PerformClick()
                                           ElseIf be IsNot Nothing AndAlso be.Properties.Buttons.Count > 0 Then
                                               be.PerformClick(be.Properties.Buttons(0))
                                           End If
                                       End Sub
        End Sub

    End Class

End Namespace

Namespace Form.Control

    Public NotInheritable Class List

        ''' <summary>Adds the lines at the end of the list box.</summary>
        Public Shared Sub AgregarLineas(Lista As ListBox, Lineas As String())
            If Lineas IsNot Nothing Then Lista.Items.AddRange(Lineas)
        End Sub

    End Class

End Namespace
