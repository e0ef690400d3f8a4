Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>A window with rows in a grid: to look at them, or to choose one (z_DR_Actual) or several (Seleccion).</summary>
Public Class FGridLista
    Inherits XtraForm

    ''' <summary>
    ''' Only SeleccionMultiple turns on multi-row selection, and only SOLO_CONSULTA and SoloLectura
    ''' let OK close the window with no focused row; every other value needs one.
    ''' </summary>
    Public Enum Accion
        SOLO_CONSULTA
        SoloLectura
        SeleccionarFila
        Seleccion
        SeleccionOBJ_Nueva
        SeleccionMultiple
    End Enum

    Private ReadOnly _accion As Accion
    Private ReadOnly _grid As New GridControl With {.Name = "GridLista", .Dock = DockStyle.Fill}
    ''' <summary>
    ''' Built with no database: the rows reach it as a table through RellenaLista, and it supplies
    ''' the focused row and the selection.
    ''' </summary>
    Private ReadOnly _gm As XtraGridManager

    ''' <summary>The row chosen (the focused one when the window closes with OK).</summary>
    Public Property z_DR_Actual As DataRow
    ''' <summary>The rows chosen.</summary>
    Public Property Seleccion As DataTable

    Public Sub New(Accion As Accion, Db As Object, Sql As String, TipoLista As String, CodigoLista As String, Titulo As String,
                   Optional b As Boolean = False, Optional s1 As String = "", Optional s2 As String = "", Optional s3 As String = "",
                   Optional Tipo As XtraGridManager.TiposControles = XtraGridManager.TiposControles.Grid)
        ' The query runs here, while the window is built, so its rows are fixed before the window
        ' is shown.
        Me.New(Accion, XtraGridManager.ADb(Db).GetDataTable(Sql), TipoLista, CodigoLista, Titulo, b, s1, s2, s3)
    End Sub

    Public Sub New(Accion As Accion, Tabla As DataTable, TipoLista As String, CodigoLista As String, Titulo As String,
                   Optional b As Boolean = False, Optional s1 As String = "", Optional s2 As String = "", Optional s3 As String = "")
        _accion = Accion
        Text = Titulo
        Size = New Drawing.Size(800, 500)
        StartPosition = FormStartPosition.CenterParent
        KeyPreview = True
        _gm = New XtraGridManager(_grid, Nothing, TipoLista, CodigoLista)
        _gm.GridV.OptionsSelection.MultiSelect = Accion = Accion.SeleccionMultiple
        _gm.GridV.OptionsFind.AlwaysVisible = True
        _gm.RellenaLista(Tabla)
        Controls.Add(_grid)
        Dim bAceptar As New SimpleButton With {.Name = "BAceptar", .Text = "Aceptar", .Dock = DockStyle.Right}
        ' Only this button carries a DialogResult, and it is also the CancelButton, so Escape
        ' closes with Cancel; OK is set only by Aceptar.
        Dim bCancelar As New SimpleButton With {.Name = "BCancelar", .Text = "Cancelar", .Dock = DockStyle.Right, .DialogResult = DialogResult.Cancel}
        AddHandler bAceptar.Click, Sub() Aceptar()
        ' Enter accepts only while the focus is inside the grid; elsewhere the key keeps its usual
        ' effect.
        AddHandler KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter AndAlso _grid.ContainsFocus Then e.Handled = True : Aceptar()
        Dim botones As New Panel With {.Dock = DockStyle.Bottom, .Height = 36, .Padding = New Padding(6)}
        botones.Controls.AddRange({bAceptar, bCancelar})
        Controls.Add(botones)
        CancelButton = bCancelar
    End Sub

    Private Sub Aceptar()
        ' Both are read before the check, so a refused OK still leaves them updated; Seleccion is
        ' Nothing when no row is selected.
        z_DR_Actual = _gm.FilaActual()
        Seleccion = _gm.Seleccion
        ' Example: SeleccionarFila on an empty grid gives no focused row, so the window stays
        ' open; SoloLectura closes with OK and z_DR_Actual Nothing.
        If z_DR_Actual Is Nothing AndAlso _accion <> Accion.SOLO_CONSULTA AndAlso _accion <> Accion.SoloLectura Then Return
        DialogResult = DialogResult.OK
    End Sub

End Class
