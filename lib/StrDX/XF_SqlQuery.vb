Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports VALRITO.Data

''' <summary>Runs the SQL typed in it (F5 or "Ejecutar") on a database and shows the rows it returns, or the error.</summary>
Public Class XF_SqlQuery
    Inherits XtraForm

    Private ReadOnly _db As IDb
    Private ReadOnly _sql As New MemoEdit With {.Name = "MemoSql", .Dock = DockStyle.Top, .Height = 120}
    Private ReadOnly _resultado As New LabelControl With {.Name = "LResultado", .Dock = DockStyle.Bottom, .AutoSize = False, .Height = 40}
    Private ReadOnly _grid As New GridControl With {.Name = "GridResultado", .Dock = DockStyle.Fill}
    Private ReadOnly _vista As New GridView()

    Public Sub New(Db As IDb)
        _db = Db
        Text = "Ejecutar SQL - " & Db.Database
        Size = New Drawing.Size(900, 600)
        KeyPreview = True
        _grid.MainView = _vista
        _vista.OptionsBehavior.Editable = False
        Dim boton As New SimpleButton With {.Name = "BEjecutar", .Text = "(F5) Ejecutar", .Dock = DockStyle.Top}
        AddHandler boton.Click, Sub() Ejecutar()
        AddHandler KeyDown, Sub(s, e) If e.KeyCode = Keys.F5 Then Ejecutar()
        Controls.AddRange(New Control() {_grid, boton, _sql, _resultado})
        ActiveControl = _sql
    End Sub

    ''' <summary>Runs the text (the selected part, if any) as it is; false when the database answered with an error.</summary>
    Public Function Ejecutar() As Boolean
        Dim sql = If(_sql.SelectedText <> "", _sql.SelectedText, _sql.Text)
        Try
            Dim dt = _db.GetDataTable(sql)
            _vista.Columns.Clear()
            _grid.DataSource = dt
            _resultado.Text = dt.Rows.Count & " filas"
            Return True
        Catch ex As Exception
            _grid.DataSource = Nothing
            _resultado.Text = ex.Message
            Return False
        End Try
    End Function

End Class
