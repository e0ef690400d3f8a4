Imports DevExpress.XtraEditors
Imports DX = DevExpress.XtraEditors

' Helpers for the DevExpress editors, one module per kind of editor: reached as ClXtraEditors.ComboBoxEdit.ComboRellenar,
' or unqualified where StrDX.ClXtraEditors is imported.
Namespace ClXtraEditors

    Public Module ButtonEdit

        ''' <summary>Makes the editor a date field: its button shows a calendar, and + / - move the day.</summary>
        Public Sub CargarFuncionesFecha(Editor As DX.ButtonEdit)
            AddHandler Editor.ButtonClick, Sub() SW.Util.MostrarCalendario(Editor)
            AddHandler Editor.KeyDown, Sub(s, e)
                                           If Not IsDate(Editor.Text) Then Return
                                           If e.KeyCode = Keys.Add OrElse e.KeyCode = Keys.Oemplus Then Editor.Text = Format(CDate(Editor.Text).AddDays(1), "d") : e.Handled = True
                                           If e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.OemMinus Then Editor.Text = Format(CDate(Editor.Text).AddDays(-1), "d") : e.Handled = True
                                       End Sub
        End Sub

        ''' <summary>F12 in the editor presses its button (the one that opens its selection).</summary>
        Public Sub CargarFuncionesMostrarF12(Editor As DX.ButtonEdit)
            SW.Form.__Eventos.ColocarEventosSeleccionarF12(Editor)
        End Sub

    End Module

    Public Module ComboBoxEdit

        ''' <summary>Fills the combo with Valores (an empty item first when ConVacio) and shows Defecto.</summary>
        Public Function ComboRellenar(Combo As DX.ComboBoxEdit, Valores As String(), Optional ConVacio As Boolean = False, Optional Defecto As String = "",
                                      Optional SoloLista As Boolean = False, Optional Ordenar As Boolean = False, Optional SeleccionarPrimero As Boolean = False) As Boolean
            Combo.Properties.Items.Clear()
            If ConVacio Then Combo.Properties.Items.Add("")
            Dim v = If(Valores, New String() {}).AsEnumerable()
            If Ordenar Then v = v.OrderBy(Function(x) x)
            For Each x In v
                Combo.Properties.Items.Add(x)
            Next
            If Defecto <> "" Then
                Combo.EditValue = Defecto
            ElseIf SeleccionarPrimero AndAlso Combo.Properties.Items.Count > 0 Then
                Combo.SelectedIndex = 0
            End If
            Return True
        End Function

        Public Function ComboVaciar(Combo As DX.ComboBoxEdit) As Boolean
            Combo.Properties.Items.Clear()
            Combo.EditValue = Nothing
            Return True
        End Function

        ''' <summary>Shows the item that is Valor or starts with it followed by a space ("" leaves the combo empty).</summary>
        Public Function Situar(Combo As DX.ComboBoxEdit, Valor As String) As Boolean
            For i = 0 To Combo.Properties.Items.Count - 1
                Dim t = CStr(Combo.Properties.Items(i))
                If t = Valor OrElse (Valor <> "" AndAlso t.StartsWith(Valor & " ")) Then
                    Combo.SelectedIndex = i
                    Return True
                End If
            Next
            Combo.EditValue = If(Valor = "", Nothing, Valor)
            Return False
        End Function

    End Module

    Public Module SearchLookupEdit

        ''' <summary>Fills the search editor with the rows of Tabla: value ValueMember, shown DisplayMember.</summary>
        Public Function Rellenar(Editor As DX.SearchLookUpEdit, Tabla As DataTable, Optional Filtro As String = "", Optional Refrescar As Boolean = False,
                                 Optional ValueMember As String = "", Optional DisplayMember As String = "") As Boolean
            Editor.Properties.ValueMember = ValueMember
            Editor.Properties.DisplayMember = If(DisplayMember = "", ValueMember, DisplayMember)
            Editor.Properties.DataSource = Tabla
            Return Tabla IsNot Nothing
        End Function

        ''' <summary>The value of the row chosen, as text.</summary>
        Public Function ValorSeleccionado(Editor As DX.SearchLookUpEdit) As String
            Return VALRITO.Types.Text.ToStringNullSafe(Editor.EditValue)
        End Function

    End Module

    Public Module ClXtraList

        ''' <summary>Puts the lines of the list on the clipboard.</summary>
        Public Function CopiaListado(Lista As ListBoxControl) As Boolean
            If Lista.Items.Count = 0 Then Return False
            Clipboard.SetText(String.Join(vbCrLf, Lista.Items.Cast(Of Object)().Select(Function(x) CStr(x))))
            Return True
        End Function

    End Module

End Namespace

''' <summary>The combo helpers of ClXtraEditors.ComboBoxEdit, unqualified where StrDX is imported.</summary>
Public Module Combos

    Public Function ComboRellenar(Combo As ComboBoxEdit, Valores As String(), Optional ConVacio As Boolean = False, Optional Defecto As String = "",
                                  Optional SoloLista As Boolean = False, Optional Ordenar As Boolean = False, Optional SeleccionarPrimero As Boolean = False) As Boolean
        Return ClXtraEditors.ComboBoxEdit.ComboRellenar(Combo, Valores, ConVacio, Defecto, SoloLista, Ordenar, SeleccionarPrimero)
    End Function

    Public Function ComboVaciar(Combo As ComboBoxEdit) As Boolean
        Return ClXtraEditors.ComboBoxEdit.ComboVaciar(Combo)
    End Function

End Module
