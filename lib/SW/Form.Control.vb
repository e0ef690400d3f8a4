Namespace Form.Control

    ''' <summary>List views.</summary>
    Public NotInheritable Class LV

        ''' <summary>Puts the rows of the list on the clipboard, a line each and its columns between tabs (with the column titles first when Cabeceras; only the rows selected when SoloSeleccionados).</summary>
        Public Shared Function Copiar(Lista As ListView, Cabeceras As Boolean, SoloSeleccionados As Boolean) As Boolean
            Dim filas = If(SoloSeleccionados, Lista.SelectedItems.Cast(Of ListViewItem)(), Lista.Items.Cast(Of ListViewItem)()).
                Select(Function(i) String.Join(vbTab, i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(c) c.Text))).ToList()
            If Cabeceras Then filas.Insert(0, String.Join(vbTab, Lista.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text)))
            If filas.Count = 0 Then Return False
            Clipboard.SetText(String.Join(vbCrLf, filas))
            Return True
        End Function

    End Class

    ''' <summary>Text boxes.</summary>
    Public NotInheritable Class Text

        ''' <summary>Up and Down move the date in the box a day forward or back.</summary>
        Public Shared Function UsarFlechasParaFecha(Caja As TextBox, Tecla As Keys) As Boolean
            Return DxFW.Editors.InputText.UseArrowsForDates(Caja, Tecla)
        End Function

    End Class

    ''' <summary>Menus.</summary>
    Public NotInheritable Class Menu

        ''' <summary>Shows the items of the menu item as a menu at X, Y of the control.</summary>
        Public Shared Sub PopUp(Control As Windows.Forms.Control, Item As ToolStripMenuItem, X As Integer, Y As Integer)
            Item.DropDown.Show(Control, New Point(X, Y))
        End Sub

    End Class

End Namespace
