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

''' <summary>
''' The DataGridView of a StrGrid. A value the program writes into the row for new records stays there, to be read
''' back and shown, until the rows are cleared (so that the lines filled by the program before the user types in them are
''' lines of the document): its cells are StrCelda.
''' </summary>
Public Class StrDataGrid
    Inherits DataGridView

    Protected Overrides Sub OnColumnAdded(e As DataGridViewColumnEventArgs)
        If TypeOf e.Column.CellTemplate Is DataGridViewTextBoxCell AndAlso Not TypeOf e.Column.CellTemplate Is StrCelda Then
            e.Column.CellTemplate = New StrCelda()
            For Each r As DataGridViewRow In Rows
                r.Cells(e.Column.Index) = New StrCelda()
            Next
        End If
        MyBase.OnColumnAdded(e)
    End Sub

    Protected Overrides Sub OnRowsRemoved(e As DataGridViewRowsRemovedEventArgs)
        ' Only the row for new records is left: it starts empty again.
        If Rows.Count = 1 AndAlso NewRowIndex = 0 Then
            For Each c In Rows(0).Cells.OfType(Of StrCelda)()
                c.Vaciar()
            Next
        End If
        MyBase.OnRowsRemoved(e)
    End Sub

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

''' <summary>A text cell whose value, also in the row for new records, is the last one written into it.</summary>
Public Class StrCelda
    Inherits DataGridViewTextBoxCell

    Private _valor, _anterior As Object
    Private _escribiendo As Boolean

    Protected Overrides Function SetValue(rowIndex As Integer, value As Object) As Boolean
        ' The grid reads the value the cell had before it takes the new one (to tell whether it changed).
        _anterior = _valor
        _valor = value
        _escribiendo = True
        Try
            Return MyBase.SetValue(rowIndex, value)
        Finally
            _escribiendo = False
        End Try
    End Function

    Protected Overrides Function GetValue(rowIndex As Integer) As Object
        If DataGridView Is Nothing OrElse rowIndex < 0 OrElse rowIndex <> DataGridView.NewRowIndex Then Return MyBase.GetValue(rowIndex)
        If Not _escribiendo Then Return _valor
        _escribiendo = False
        Return _anterior
    End Function

    Friend Sub Vaciar()
        _valor = Nothing
    End Sub

End Class
