Imports DevExpress.XtraBars
Imports VALRITO.App
Imports VALRITO.Data

''' <summary>What the masters of an application share: its database and the master windows open on it.</summary>
Public Class __Conexion

    Public Enum BasesDeDatos
        Principal
    End Enum

    Private ReadOnly _app As __CurrentUserApp
    Private ReadOnly _db As IDb
    Private _dbSW As SW.__DB

    ''' <summary>DD: the description of a master used when one names none (Nothing: none); Usuario signs the rows the masters write.</summary>
    Public Sub New(App As __CurrentUserApp, DD As __Maestro.EstructuraDatosMaestros, Empresa As String, Usuario As String)
        _app = App
        Me.Empresa = Empresa
        Me.Usuario = Usuario
    End Sub

    Public ReadOnly Property Listados As New __Listados()

    ''' <summary>The lists defined in the database: their SQL by code.</summary>
    Public Class __Listados
        Public Function InstruccionSql(Codigo As String, Filtro As String, Parametros As Object, ByRef CondicionAmpliada As String, b1 As Boolean, b2 As Boolean) As String
            Throw New NotImplementedException()
        End Function
    End Class

    Public ReadOnly Property Empresa As String
    Public ReadOnly Property Usuario As String

    ''' <summary>The older database object on the application's database.</summary>
    Public ReadOnly Property Db As SW.__DB
        Get
            If _dbSW Is Nothing Then _dbSW = New SW.__DB(Db_Principal)
            Return _dbSW
        End Get
    End Property

    ''' <summary>A connection on a database of its own, outside any application.</summary>
    Public Sub New(Db As IDb)
        _db = Db
    End Sub

    ''' <summary>The application's database.</summary>
    Public ReadOnly Property Db_Principal As IDb
        Get
            Return If(_db, _app.AppDb)
        End Get
    End Property

    ''' <summary>
    ''' The open master window whose bar raised a click: sender is its bar manager (or the item clicked);
    ''' bm gets that bar manager. Nothing when no open master window has it.
    ''' </summary>
    Public Function DimeFMaestro(sender As Object, ByRef bm As BarManager) As FMaestro
        For Each f In Application.OpenForms.OfType(Of FMaestro)().ToList()
            If f.Z_BarManager Is sender OrElse f.Z_BarManager.Bars(0).ItemLinks.Cast(Of BarItemLink)().Any(Function(l) l.Item Is sender) Then
                bm = f.Z_BarManager
                Return f
            End If
        Next
        Return Nothing
    End Function

End Class
