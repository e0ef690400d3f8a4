Namespace Form

    ''' <summary>
    ''' Keeps a window's place and size, and chosen properties of its controls, per window and key: the same store as
    ''' DxFW.Forms.Position, so that a window saved by either is put back by either.
    ''' </summary>
    Public NotInheritable Class Posicion

        ''' <summary>Puts the window where it was saved (and, with Controles, its controls' saved properties); False when nothing was saved.</summary>
        Public Shared Function Recuperar(Ventana As Windows.Forms.Form, Clave As String, Optional Controles As Boolean = False) As Boolean
            Return DxFW.Forms.Position.Read(Ventana, Clave, Controles)
        End Function

        ''' <summary>Saves the window's place and size, and Propiedades(i) of Controles(i) with Valores(i).</summary>
        Public Shared Function Guardar(Ventana As Windows.Forms.Form, Clave As String, Optional Tamano As Boolean = True, Optional Controles As Windows.Forms.Control() = Nothing,
                                       Optional Propiedades As String() = Nothing, Optional Valores As Object() = Nothing) As Boolean
            Return DxFW.Forms.Position.Save(Ventana, Clave, Controles, Propiedades, Valores)
        End Function

        ''' <summary>The window keeps its place and size: put back when it loads, saved when it closes.</summary>
        Public Shared Sub GenerarEventosMantenerPosicion(Ventana As Windows.Forms.Form)
            AddHandler Ventana.Load, Sub() Recuperar(Ventana, "")
            AddHandler Ventana.FormClosing, Sub() Guardar(Ventana, "")
        End Sub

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
