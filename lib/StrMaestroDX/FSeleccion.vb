Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>The rows of a master to choose one (or several): Aceptar, or Enter in the grid.</summary>
Public Class FSeleccion
    Inherits XtraForm

    Private ReadOnly _grid As New GridControl With {.Name = "GridSeleccion", .Dock = DockStyle.Fill}
    Private ReadOnly _vista As New GridView()
    ''' <summary>
    ''' The table shown in the grid; Aceptar clones it so the rows chosen keep its columns.
    ''' </summary>
    Private ReadOnly _filas As DataTable

    ''' <summary>The rows chosen once the window ends with OK.</summary>
    Public Property Seleccion As DataTable

    Public Sub New(Titulo As String, Filas As DataTable, Multiple As Boolean)
        _filas = Filas
        Text = Titulo
        Size = New Drawing.Size(700, 450)
        StartPosition = FormStartPosition.CenterParent
        ' The form sees each key before the grid does, so the KeyDown handler below can take
        ' Enter.
        KeyPreview = True
        _grid.MainView = _vista
        _vista.OptionsBehavior.Editable = False
        _vista.OptionsSelection.MultiSelect = Multiple
        _vista.OptionsFind.AlwaysVisible = True
        _grid.DataSource = Filas
        Dim bAceptar As New SimpleButton With {.Name = "BAceptar", .Text = "Aceptar", .Dock = DockStyle.Right}
        Dim cancelar As New SimpleButton With {.Name = "BCancelar", .Text = "Cancelar", .Dock = DockStyle.Right, .DialogResult = DialogResult.Cancel}
        AddHandler bAceptar.Click, Sub() Aceptar()
        ' Enter accepts only while the grid or its find panel has focus; Handled keeps the grid
        ' from acting on it too.
        AddHandler KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter AndAlso _grid.ContainsFocus Then e.Handled = True : Aceptar()
        Dim botones As New Panel With {.Dock = DockStyle.Bottom, .Height = 36, .Padding = New Padding(6)}
        botones.Controls.AddRange({bAceptar, cancelar})
        Controls.Add(_grid)
        Controls.Add(botones)
        CancelButton = cancelar
    End Sub

    Private Sub Aceptar()
        Dim sel = _filas.Clone()
        For Each h In _vista.GetSelectedRows()
            Dim dr = _vista.GetDataRow(h)
            ' Handles that have no data row behind them give Nothing and are skipped.
            If dr IsNot Nothing Then sel.ImportRow(dr)
        Next
        ' With nothing chosen, the window stays open and Seleccion keeps its old value.
        If sel.Rows.Count = 0 Then Return
        Seleccion = sel
        ' Setting DialogResult closes the modal window with OK, which Seleccionar waits for.
        DialogResult = DialogResult.OK
    End Sub

End Class
