Imports StrMaestroDX
Imports VALRITO.App
Imports VALRITO.Data

''' <summary>
''' The production core: the company's data on the factory database and what works on it. Its setup file,
''' "StrTraza.yml" beside the program (or "AppSetupFile:path" among the arguments), gives the database
''' (Server, Database, User, Password) and the workstation (Company, CompanyBranch, WorkStation, AppProfile,
''' ZonaProd, Proceso, WeightFormat, LineaProduccion); the user is the one logged on to the machine.
''' </summary>
Partial Public Class __Core
    Inherits __CurrentUserApp

    Public Const APP_CODE As String = "StrTraza"

    Private _empresa As __Empresa
    Private _utilidades As __Utilidades
    Private _conexion As __Conexiones
    Private _dbE As SW.__DB
    Private _cnx As StrMaestroDX.__Conexion
    Private _sgi As __SGI
    Private _parametros As __MasterTable

    ''' <summary>Args: the program's arguments (Nothing: its command line).</summary>
    Public Sub New(args As String())
        MyBase.New(APP_CODE, args)
    End Sub

    Private Function Ajuste(Clave As String, Defecto As String) As String
        Return AppSetup.GetValue(Clave, True, Defecto)
    End Function

    ''' <summary>
    ''' The database of the setup's keys Nombre_Server, Nombre_Database, Nombre_User and Nombre_Password (by default the
    ''' factory database's server and user, and the database Nombre).
    ''' </summary>
    Private Function ConectorAjuste(Nombre As String) As IDb
        Return VALRITO.Tools.__Tools.GetDbConnector(Nombre, DbTypes.SQLServer, VALRITO.Data.Db.GetConnectionString(DbTypes.SQLServer, Ajuste(Nombre & "_Server", Ajuste("Server", "")),
                                                    Ajuste(Nombre & "_Database", Nombre), Ajuste(Nombre & "_User", Ajuste("User", "")), Ajuste(Nombre & "_Password", Ajuste("Password", ""))))
    End Function

    Public ReadOnly Property CompanyCode As String
        Get
            Return Ajuste("Company", "")
        End Get
    End Property

    Public ReadOnly Property CompanyBranchCode As String
        Get
            Return Ajuste("CompanyBranch", "")
        End Get
    End Property

    Public ReadOnly Property WorkStationCode As String
        Get
            Return Ajuste("WorkStation", Environment.MachineName)
        End Get
    End Property

    Public ReadOnly Property AppProfileCode As String
        Get
            Return Ajuste("AppProfile", "")
        End Get
    End Property

    ''' <summary>The production process of the workstation.</summary>
    Public Property Proceso As String
        Get
            Return If(Empresa.Proceso, Ajuste("Proceso", ""))
        End Get
        Set(value As String)
            Empresa.Proceso = value
        End Set
    End Property

    ''' <summary>The production zone of the workstation.</summary>
    Public ReadOnly Property ZonaProd As String
        Get
            Return Ajuste("ZonaProd", "")
        End Get
    End Property

    ''' <summary>The format of a weight for Format().</summary>
    Public ReadOnly Property WeightFormat As String
        Get
            Return Ajuste("WeightFormat", "#,##0.00")
        End Get
    End Property

    Public ReadOnly Property CompanyIsECM As Boolean
        Get
            Return CompanyCode.Equals("ECM", StringComparison.OrdinalIgnoreCase)
        End Get
    End Property

    Public ReadOnly Property CompanyIsMELVAVEL As Boolean
        Get
            Return CompanyCode.Equals("MELVAVEL", StringComparison.OrdinalIgnoreCase)
        End Get
    End Property

    ''' <summary>The factory database (its GetValue_* convert the value given, also a text).</summary>
    Public ReadOnly Property Db As Db
        Get
            Return CType(AppDb, Db)
        End Get
    End Property

    ''' <summary>The factory database as the older database object.</summary>
    Public ReadOnly Property dbE As SW.__DB
        Get
            If _dbE Is Nothing Then _dbE = New SW.__DB(Db)
            Return _dbE
        End Get
    End Property

    ''' <summary>The connection the core's masters share.</summary>
    Public ReadOnly Property ConexionMaestros As StrMaestroDX.__Conexion
        Get
            If _cnx Is Nothing Then _cnx = New StrMaestroDX.__Conexion(Me, Nothing, CompanyCode, Identificacion.Usuario.Codigo)
            Return _cnx
        End Get
    End Property

    Public ReadOnly Property Empresa As __Empresa
        Get
            If _empresa Is Nothing Then _empresa = New __Empresa(Me)
            Return _empresa
        End Get
    End Property

    Public ReadOnly Property Utilidades As __Utilidades
        Get
            If _utilidades Is Nothing Then _utilidades = New __Utilidades(Me)
            Return _utilidades
        End Get
    End Property

    Public ReadOnly Property Conexion As __Conexiones
        Get
            If _conexion Is Nothing Then _conexion = New __Conexiones(Me)
            Return _conexion
        End Get
    End Property

    ''' <summary>The slaughterhouse's lot system.</summary>
    Public ReadOnly Property SGI As __SGI
        Get
            If _sgi Is Nothing Then _sgi = New __SGI(Me)
            Return _sgi
        End Get
    End Property

    ''' <summary>The same facts under the older names: Sistema.Empresa.Codigo, Delegacion, EsECM.</summary>
    Public ReadOnly Property Sistema As __Sistema
        Get
            Return New __Sistema(Me)
        End Get
    End Property

    ''' <summary>The user under the older names: Identificacion.Usuario.Codigo.</summary>
    Public ReadOnly Property Identificacion As __Identificacion
        Get
            Return New __Identificacion(Me)
        End Get
    End Property

    Public ReadOnly Property AppData As __AppData
        Get
            Return New __AppData(Me)
        End Get
    End Property

    Private ReadOnly Property Parametros As __MasterTable
        Get
            If _parametros Is Nothing Then _parametros = New __MasterTable("Parametros", Db,
                New __TableDefinition("ParametrosConfiguracion", "PC", "", "Parametro", "Valor", AddressOf Db.Schema.GetSchemaTable), "Parámetros de configuración")
            Return _parametros
        End Get
    End Property

    ''' <summary>
    ''' The value of a configuration parameter ("" when it has none). A parameter not yet in the table is added
    ''' to it with no value when Crear, so that it can be set.
    ''' </summary>
    Public Function ParametroConfiguracion(Parametro As String, Optional Crear As Boolean = True) As String
        Dim fila = Parametros.GetRow_1D(Parametro)
        If fila Is Nothing Then
            If Crear Then Parametros.InsertNewRow({"Parametro", "Valor"}, {Parametro, ""}, False)
            Return ""
        End If
        Return fila.GetValue_s("Valor")
    End Function

    ''' <summary>The parameter as a yes/no: 1, S, Si, True... are yes; anything else, or no value, is no.</summary>
    Public Function ParametroConfiguracion_bool(Parametro As String, Optional Crear As Boolean = True) As Boolean
        Return VALRITO.Types.Text.ToBoolean(ParametroConfiguracion(Parametro, Crear))
    End Function

    ''' <summary>Writes an entry in the audit log: what was done (Accion) to which row (Tabla, Clave), by whom and where.</summary>
    Public Function InsertNewAuditLog(Tabla As String, Clave As String, Accion As String, Nivel As Integer, Texto As String) As Boolean
        Return Db.ExecuteWithParameters("INSERT INTO AuditLog (Fecha, Usuario, Puesto, Tabla, Clave, Accion, Nivel, Texto) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                                        Date.Now, Identificacion.Usuario.Codigo, WorkStationCode, Tabla, Clave, Accion, Nivel, Texto) > 0
    End Function

    ''' <summary>The data that go with a lot: dates, origin and the articles it comes from.</summary>
    Public Class DatosTrazabilidad
        Public Property Lote As String = ""
        Public Property CodArtFinal As String = ""
        Public Property CodArtMP As String = ""
        Public Property IdMP As String = ""
        Public Property FechaEnv As Date
        Public Property FechaProd As Date
        Public Property FechaCad As Date
        Public Property FechaMatanza As Date
        Public Property Halal As Boolean
        Public Property PaisOrigen As String = ""
        Public Property PaisCrianza As String = ""
        Public Property PaisSacrificio As String = ""
        Public Property PaisDespiece As String = ""
        Public Property NrsMatadero As String = ""
        Public Property NrsDespiece As String = ""
    End Class

    Public Class __Sistema
        Public Sub New(Core As __Core)
            Empresa = New __EmpresaSistema With {.Codigo = Core.CompanyCode, .Delegacion = Core.CompanyBranchCode, .EsECM = Core.CompanyIsECM}
        End Sub
        Public ReadOnly Property Empresa As __EmpresaSistema
        Public Class __EmpresaSistema
            Public Property Codigo As String
            Public Property Delegacion As String
            Public Property EsECM As Boolean
        End Class
    End Class

    Public Class __Identificacion
        Public Sub New(Core As __Core)
            Usuario = New __Usuario With {.Codigo = If(Core.Authentication?.User?.UserCode, "")}
        End Sub
        Public ReadOnly Property Usuario As __Usuario
        Public Class __Usuario
            Public Property Codigo As String
        End Class
    End Class

    ''' <summary>The application's parameters and tables under the newer names.</summary>
    Public Class __AppData
        Private ReadOnly _core As __Core
        Public Sub New(Core As __Core)
            _core = Core
        End Sub

        Public ReadOnly Property AppParameters As __AppParameters
            Get
                Return New __AppParameters(_core)
            End Get
        End Property

        Public ReadOnly Property ProductsTable As __ProductsTable
            Get
                Return New __ProductsTable(_core)
            End Get
        End Property

        Public Class __AppParameters
            Private ReadOnly _core As __Core
            Public Sub New(Core As __Core)
                _core = Core
            End Sub
            Public Function GetParameterValue_bool(Name As String) As Boolean
                Return _core.ParametroConfiguracion_bool(Name)
            End Function
        End Class

        Public Class __ProductsTable
            Private ReadOnly _core As __Core
            Public Sub New(Core As __Core)
                _core = Core
            End Sub
            ''' <summary>The article's row (GetName: its name), Nothing when there is none.</summary>
            Public Function GetProductRow(Code As String) As IRow
                Return _core.Empresa.Articulos.Table.GetRow(_core.Empresa.Articulos.DataRow(Code))
            End Function
        End Class
    End Class

    ''' <summary>What the core's connection offers besides the database: the log, code equivalences, images.</summary>
    Public Class __Conexiones
        Private ReadOnly _core As __Core
        Public Sub New(Core As __Core)
            _core = Core
            Log = New __Log(Core)
            Equivalencias = New __Equivalencias(Core)
            Imagenes = New __Imagenes()
        End Sub

        Public ReadOnly Property Db_Principal As IDb
            Get
                Return _core.Db
            End Get
        End Property

        Public ReadOnly Property Log As __Log
        Public ReadOnly Property Equivalencias As __Equivalencias
        Public ReadOnly Property Imagenes As __Imagenes

        Public Class __Log
            Private ReadOnly _core As __Core
            Public Sub New(Core As __Core)
                _core = Core
            End Sub

            ''' <summary>Writes an entry in the audit log (Tipo: what it is about; Codigo: which one).</summary>
            Public Function Registrar(Tipo As String, Codigo As String, Accion As String, Usuario As String, Optional Texto As String = "") As Boolean
                Return _core.Db.ExecuteWithParameters("INSERT INTO AuditLog (Fecha, Usuario, Puesto, Tabla, Clave, Accion, Nivel, Texto) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 0, @p6)",
                                                      Date.Now, Usuario, _core.WorkStationCode, Tipo, Codigo, Accion, Texto) > 0
            End Function

            Public Sub PantallaLogs()
                StrDX.__Log.__PantallaLogs(_core.Db, "")
            End Sub
        End Class

        ''' <summary>Codes of other companies' systems and their codes here (table Equivalencias).</summary>
        Public Class __Equivalencias
            Private ReadOnly _core As __Core
            Public Sub New(Core As __Core)
                _core = Core
            End Sub

            ''' <summary>The code of the company Empresa that stands for Codigo here ("" when there is none, or Codigo itself when DevolverMismo).</summary>
            Public Function DimeEquivalenciaInversa(Tabla As String, Empresa As String, Codigo As String, Optional DevolverMismo As Boolean = True) As String
                Dim r = VALRITO.Types.DataRow_.GetValue_s(_core.Db.GetQueryValueWithParameters(
                    "SELECT CodigoExterno FROM Equivalencias WHERE Tabla=@p0 AND Empresa=@p1 AND Codigo=@p2", Tabla, Empresa, Codigo))
                Return If(r = "" AndAlso DevolverMismo, Codigo, r)
            End Function
        End Class

        Public Class __Imagenes
            ''' <summary>Puts the named picture on a button (a blank one: the pictures are not shipped) and its place.</summary>
            Public Function ColocarImagenSvg(Boton As DevExpress.XtraEditors.SimpleButton, Nombre As String, Lugar As DevExpress.XtraEditors.ImageLocation, Tamano As Size) As Boolean
                Boton.ImageOptions.SvgImage = New DevExpress.Utils.Svg.SvgImage()
                Boton.ImageOptions.Location = Lugar
                Return True
            End Function
        End Class
    End Class

End Class
