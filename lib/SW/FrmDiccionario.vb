Imports System.Data
Imports VALRITO.Data

''' <summary>The dictionary of a database: its tables on the left, the columns of the one chosen on the right.</summary>
Public Class FrmDiccionario
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists the base tables of the connected database from INFORMATION_SCHEMA and shows the chosen
    ''' one's columns, types, lengths and nullability in their defined order. The constructor builds
    ''' the controls, hooks the selection handler, fills the list, then selects the starting table
    ''' so the grid loads at once.
    ''' </summary>
    Private ReadOnly _db As IDb
    Private ReadOnly Tablas As New ListBox
    Private ReadOnly Columnas As New DataGridView

    ''' <summary>Tabla: the table chosen at first (Nothing: the first one).</summary>
    Public Sub New(Db As IDb, Optional Tabla As String = Nothing)
        _db = Db
        Text = "Diccionario - " & Db.Database
        Size = New Size(800, 500)
        StartPosition = FormStartPosition.CenterParent
        Tablas.Name = "Tablas"
        Tablas.Dock = DockStyle.Left
        Tablas.Width = 220
        Tablas.IntegralHeight = False
        Columnas.Name = "Columnas"
        Columnas.Dock = DockStyle.Fill
        Columnas.ReadOnly = True
        Columnas.AllowUserToAddRows = False
        Columnas.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        ' Columnas goes in first so Tablas, added last, docks left before the Fill grid takes the
        ' remaining space.
        Controls.Add(Columnas)
        Controls.Add(Tablas)
        ' Hooked before the SelectedIndex set below, so that first selection already fills the
        ' grid.
        AddHandler Tablas.SelectedIndexChanged, Sub() MostrarColumnas()
        For Each r As DataRow In Db.GetDataTable("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_TYPE='BASE TABLE' ORDER BY TABLE_NAME").Rows
            Tablas.Items.Add(r(0).ToString())
        Next
        ' IndexOf gives -1 for an absent or Nothing table, and Math.Max turns it into 0, the first
        ' table.
        If Tablas.Items.Count > 0 Then Tablas.SelectedIndex = Math.Max(0, Tablas.Items.IndexOf(If(Tabla, "")))
    End Sub

    Private Sub MostrarColumnas()
        Columnas.DataSource = _db.GetDataTableWithParameters("SELECT COLUMN_NAME Columna, DATA_TYPE Tipo, CHARACTER_MAXIMUM_LENGTH Longitud, IS_NULLABLE Nulos " &
            "FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME=@p0 ORDER BY ORDINAL_POSITION", Tablas.SelectedItem)
    End Sub

End Class
