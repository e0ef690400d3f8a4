Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports VALRITO.Data

''' <summary>
''' Fills a grid from a query on a database (a VALRITO connection or the older SL.__DB) and reads its rows back:
''' the focused row, the selection. TipoLista and CodigoLista name the list (its saved layout).
''' </summary>
Public Class XtraGridManager

    Public Enum TiposControles
        Ninguno
        Grid
    End Enum

    ''' <summary>Db: an IDb or an SL.__DB.</summary>
    Public Sub New(Grid As GridControl, Db As Object, Optional TipoLista As String = "", Optional CodigoLista As String = "",
                   Optional Titulo As String = "", Optional s2 As String = "", Optional s3 As String = "")
        Me.Grid = Grid
        Me.Db = ADb(Db)
        Me.TipoLista = TipoLista
        Me.CodigoLista = CodigoLista
        If TypeOf Grid.MainView IsNot GridView Then Grid.MainView = New GridView()
        GridV.OptionsBehavior.Editable = False
    End Sub

    ''' <summary>The VALRITO connection of an IDb or an SL.__DB.</summary>
    Friend Shared Function ADb(Db As Object) As IDb
        If TypeOf Db Is SL.__DB Then Return CType(Db, SL.__DB).Db
        Return CType(Db, IDb)
    End Function

    Public ReadOnly Property Grid As GridControl
    Public ReadOnly Property Db As IDb
    Public Property TipoLista As String
    Public Property CodigoLista As String

    Public ReadOnly Property GridV As GridView
        Get
            Return TryCast(Grid.MainView, GridView)
        End Get
    End Property

    ''' <summary>Shows the rows of the query; False (logged) when it fails.</summary>
    Public Function RellenaLista(Sql As String) As Boolean
        Try
            Return RellenaLista(Db.GetDataTable(Sql))
        Catch ex As Exception
            Return VALRITO.Log.Logger.Error(ex)
        End Try
    End Function

    Public Function RellenaLista(Tabla As DataTable) As Boolean
        GridV.Columns.Clear()
        Grid.DataSource = Tabla
        Return Tabla IsNot Nothing
    End Function

    ''' <summary>The list TipoLista / CodigoLista with the rows of Sql.</summary>
    Public Function RellenaLista(TipoLista As String, CodigoLista As String, Sql As String, Optional Parametros As Object = Nothing) As Boolean
        Me.TipoLista = TipoLista
        Me.CodigoLista = CodigoLista
        Return RellenaLista(Sql)
    End Function

    Public Function VaciarLista() As Boolean
        Grid.DataSource = Nothing
        Return True
    End Function

    Public Function FilaActual() As DataRow
        Return GridV.GetFocusedDataRow()
    End Function

    ''' <summary>The rows selected (the focused one when the grid selects one row), Nothing when none.</summary>
    Public ReadOnly Property Seleccion As DataTable
        Get
            Dim dt = TryCast(Grid.DataSource, DataTable)
            If dt Is Nothing Then Return Nothing
            Dim sel = dt.Clone()
            For Each h In GridV.GetSelectedRows()
                Dim dr = GridV.GetDataRow(h)
                If dr IsNot Nothing Then sel.ImportRow(dr)
            Next
            Return If(sel.Rows.Count = 0, Nothing, sel)
        End Get
    End Property

    ''' <summary>The rows as the grid shows them (filtered and sorted).</summary>
    Public Function DimeDV() As DataView
        Return TryCast(GridV.DataSource, DataView)
    End Function

    ''' <summary>Saves the grid's layout under its list's name, for the next time the list is shown.</summary>
    Public Function GuardarLayout() As Boolean
        Dim carpeta = IO.Path.Combine(VALRITO.Sys.Info.UserAppDataFolder, VALRITO.Log.Logger.AppCode, "Listas")
        IO.Directory.CreateDirectory(carpeta)
        GridV.SaveLayoutToXml(IO.Path.Combine(carpeta, TipoLista & "_" & CodigoLista & ".xml"))
        Return True
    End Function

    ''' <summary>A window listing the rows of Sql: a child of FormPadre (MDI) or a dialog when there is none.</summary>
    Public Shared Function MostrarGrid_Listado(Titulo As String, Sql As String, Filtro As String, Db As Object, Orden As String, TipoLista As String, CodigoLista As String,
                                               Modal As Boolean, FormPadre As Form, Optional Tipo As TiposControles = TiposControles.Grid) As Boolean
        Dim f As New FGridLista(FGridLista.Accion.SoloLectura, Db, Sql & If(Filtro = "", "", " WHERE " & Filtro) & If(Orden = "", "", " ORDER BY " & Orden),
                                TipoLista, CodigoLista, Titulo)
        If FormPadre Is Nothing OrElse Modal OrElse Not FormPadre.IsMdiContainer Then
            f.ShowDialog(FormPadre)
        Else
            f.MdiParent = FormPadre
            f.Show()
        End If
        Return True
    End Function

    ''' <summary>A window with the rows of Tabla to choose some; Fila gets the first chosen. The rows chosen, Nothing when cancelled.</summary>
    Public Shared Function MostrarGrid_Seleccion(Titulo As String, Tabla As DataTable, Optional Filtro As String = "", Optional Multiple As Boolean = False,
                                                 Optional TipoLista As String = "", Optional CodigoLista As String = "", Optional b As Boolean = False,
                                                 Optional ByRef Fila As DataRow = Nothing) As DataTable
        Using f As New FGridLista(If(Multiple, FGridLista.Accion.SeleccionMultiple, FGridLista.Accion.SeleccionarFila), Tabla, TipoLista, CodigoLista, Titulo)
            If f.ShowDialog() <> DialogResult.OK Then Return Nothing
            Fila = f.z_DR_Actual
            Return f.Seleccion
        End Using
    End Function

    ''' <summary>The same over the rows of a query on Db.</summary>
    Public Shared Function MostrarGrid_Seleccion(Titulo As String, Db As Object, Sql As String, Filtro As String, Multiple As Boolean, TipoLista As String, CodigoLista As String,
                                                 b As Boolean, Optional x As Object = Nothing, Optional ByRef Fila As DataRow = Nothing) As DataTable
        Return MostrarGrid_Seleccion(Titulo, ADb(Db).GetDataTable(Sql), Filtro, Multiple, TipoLista, CodigoLista, b, Fila)
    End Function

End Class
