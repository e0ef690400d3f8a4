''' <summary>
''' A grid of lines to type in: its DataGridView (StrGr) inside a control that passes on its cell events, the text of the
''' cell being typed at each key (CellTextChanged) and the keys pressed on the grid, also while a cell is edited (KeyDownGrid).
''' </summary>
Public Class StrGrid
    Inherits UserControl

    Public Event CellEnter As DataGridViewCellEventHandler
    Public Event CellLeave As DataGridViewCellEventHandler
    Public Event CellValueChanged As DataGridViewCellEventHandler
    Public Event RowEnter As DataGridViewCellEventHandler
    Public Event CellTextChanged As DataGridViewCellEventHandler
    Public Event KeyDownGrid As KeyEventHandler

    Public ReadOnly Property StrGr As New StrDataGrid With {.Name = "StrGr", .Dock = DockStyle.Fill}

    Public Sub New()
        Controls.Add(StrGr)
        AddHandler StrGr.CellEnter, Sub(s, e) RaiseEvent CellEnter(Me, e)
        AddHandler StrGr.CellLeave, Sub(s, e) RaiseEvent CellLeave(Me, e)
        AddHandler StrGr.CellValueChanged, Sub(s, e) RaiseEvent CellValueChanged(Me, e)
        AddHandler StrGr.RowEnter, Sub(s, e) RaiseEvent RowEnter(Me, e)
        AddHandler StrGr.KeyDown, AddressOf Grid_KeyDown
        AddHandler StrGr.EditingControlShowing, Sub(s, e)
                                                   RemoveHandler e.Control.TextChanged, AddressOf Edicion_TextChanged
                                                   AddHandler e.Control.TextChanged, AddressOf Edicion_TextChanged
                                                   RemoveHandler e.Control.KeyDown, AddressOf Grid_KeyDown
                                                   AddHandler e.Control.KeyDown, AddressOf Grid_KeyDown
                                               End Sub
    End Sub

    Private Sub Edicion_TextChanged(sender As Object, e As EventArgs)
        If StrGr.IsCurrentCellInEditMode Then RaiseEvent CellTextChanged(Me, New DataGridViewCellEventArgs(StrGr.CurrentCell.ColumnIndex, StrGr.CurrentCell.RowIndex))
    End Sub

    Private Sub Grid_KeyDown(sender As Object, e As KeyEventArgs)
        RaiseEvent KeyDownGrid(Me, e)
    End Sub

    ''' <summary>The value of the cell as text ("" when it has none).</summary>
    Public Function Texto(Columna As Integer, Fila As Integer) As String
        Return StrExtensiones.A_Texto_O(StrGr.Item(Columna, Fila).Value)
    End Function

    Public Function ValorD(Columna As Integer, Fila As Integer) As Double
        Return StrGr.ValorD(Columna, Fila)
    End Function

End Class

''' <summary>The DataGridView of a StrGrid.</summary>
Public Class StrDataGrid
    Inherits DataGridView

    ''' <summary>The value of the cell as a number (written in the current culture, or a number): 0 when it has none.</summary>
    Public Function ValorD(Columna As Integer, Fila As Integer) As Double
        Return StrExtensiones.A_Double_O(Item(Columna, Fila).Value)
    End Function

    ''' <summary>How every column sorts (NotSortable: the lines keep the order they are typed in).</summary>
    Public WriteOnly Property Ordenacion As DataGridViewColumnSortMode
        Set(value As DataGridViewColumnSortMode)
            For Each c As DataGridViewColumn In Columns
                c.SortMode = value
            Next
        End Set
    End Property

End Class
