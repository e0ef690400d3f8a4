Imports StrMaestroDX
Imports VALRITO.Data
Imports VALRITO.Types

Partial Public Class __Core

    ''' <summary>A master of the core: a table of the factory database found by its code.</summary>
    Public Class __MaestroCore
        Inherits StrMaestroDX.__Maestro

        ''' <summary>
        ''' Shared with the subclasses below, which reach the other masters through it, for example
        ''' __Articulos reaching _core.Empresa.
        ''' </summary>
        Protected ReadOnly _core As __Core

        ''' <summary>Claves: the key columns (comma list); Anulable: the table has the usual user/date columns of creation, change and cancellation.</summary>
        Public Sub New(Core As __Core, Tabla As String, AliasTabla As String, Claves As String, CampoNombre As String, Titulo As String,
                       Optional Anulable As Boolean = True, Optional CampoId As String = "")
            ' Every master reads from Core.ConexionMaestros. With Anulable, Crear_DD gets seven
            ' more column names, the creation, change and cancellation user/date pairs plus
            ' Observaciones. Otherwise it gets only the id, key and name columns.
            MyBase.New(Core.ConexionMaestros, Tabla,
                       If(Anulable, Crear_DD(Tabla, AliasTabla, CampoId, Claves, CampoNombre, "UsuarioCrea", "FechaCrea", "UsuarioModifica", "FechaModifica", "UsuarioAnulacion", "FechaAnulacion", "Observaciones"),
                                    Crear_DD(Tabla, AliasTabla, CampoId, Claves, CampoNombre)), Titulo)
            _core = Core
        End Sub

        ''' <summary>Adds a row: the row as stored.</summary>
        Public Shadows Function Nuevo(Campos As String(), Valores As Object(), Optional Log As Object = Nothing) As DataRow
            ' The base result is untyped. A value that is already a DataRow is cast as it is;
            ' anything else is passed to DataRow to obtain the row.
            Dim r = MyBase.Nuevo(Campos, Valores, Log)
            ' Shadows hides the base method rather than overriding it, so a caller holding this
            ' object as __Maestro still reaches the base Nuevo and its untyped result.
            Return If(TypeOf r Is DataRow, CType(r, DataRow), DataRow(r))
        End Function

        ''' <summary>The row of the code (one key column) as an IRow; Nothing when there is none.</summary>
        Public Function GetRow_1D(Codigo As String) As IRow
            ' Fits only masters with a single key column: the code is resolved through DataRow and
            ' the result is wrapped by Table.GetRow.
            Return Table.GetRow(DataRow(Codigo))
        End Function

    End Class

    ''' <summary>The company: its masters and production.</summary>
    Partial Public Class __Empresa

        Private ReadOnly _core As __Core
        ''' <summary>
        ''' Cache behind Uno, keyed by name; Maestro uses the table name as key. The default
        ''' comparer is case-sensitive, so the key "Articulos" and a table named "ARTICULOS" are
        ''' separate entries.
        ''' </summary>
        Private ReadOnly _m As New Dictionary(Of String, Object)
        ''' <summary>
        ''' Nothing means not chosen in this run. The Proceso getter then falls back to the setting.
        ''' </summary>
        Private _proceso As String

        Public Sub New(Core As __Core)
            _core = Core
        End Sub

        ''' <summary>One object of each kind, made the first time it is asked for.</summary>
        Private Function Uno(Of T)(Nombre As String, Crear As Func(Of T)) As T
            Dim o As Object = Nothing
            ' Crear runs only on the first request for a name, and its result is stored only after
            ' it returns. If Crear throws, nothing is cached and the next request tries again.
            ' Later requests return the stored object and never call Crear again.
            If Not _m.TryGetValue(Nombre, o) Then o = Crear() : _m(Nombre) = o
            ' A name first stored with one type and later requested as another makes CType throw
            ' InvalidCastException.
            Return CType(o, T)
        End Function

        ''' <summary>
        ''' The cache key is Tabla alone, so the arguments count only on the first call for a table.
        ''' A later call with another title or Anulable value gets the object built by the first
        ''' call.
        ''' </summary>
        Friend Function Maestro(Tabla As String, AliasTabla As String, Claves As String, CampoNombre As String, Titulo As String, Optional Anulable As Boolean = True) As __MaestroCore
            Return Uno(Tabla, Function() New __MaestroCore(_core, Tabla, AliasTabla, Claves, CampoNombre, Titulo, Anulable))
        End Function

        ''' <summary>The production line of the workstation.</summary>
        Public ReadOnly Property LineaProduccion As String
            Get
                Return _core.AppSetup.GetValue("LineaProduccion", "")
            End Get
        End Property

        ''' <summary>The lines the workstation may work on (";"-separated; empty: all).</summary>
        Public ReadOnly Property LineasProduccionPosibles As String
            Get
                Return _core.AppSetup.GetValue("LineasProduccionPosibles", "")
            End Get
        End Property

        ''' <summary>The kind of transformation of the workstation's process (CYE: cut and pack).</summary>
        Public ReadOnly Property TipoTransformacion As String
            Get
                ' Follows Proceso, so setting Proceso in this run changes the result. A Nothing
                ' from the Procesos master reads as "".
                Return If(Produccion.Procesos.ValorCampo_s(Proceso, "TipoTransformacion"), "")
            End Get
        End Property

        ''' <summary>The workstation's process (as chosen in this run, else its setting).</summary>
        Public Property Proceso As String
            Get
                ' If() coalesces only Nothing. Setting Proceso to "" keeps "" and hides the
                ' setting, while setting it to Nothing brings the setting back.
                Return If(_proceso, _core.AppSetup.GetValue("Proceso", ""))
            End Get
            Set(value As String)
                _proceso = value
            End Set
        End Property

        ''' <summary>The table of the traceability elements.</summary>
        Public ReadOnly Property TablaElementos As String
            Get
                ' Reading this creates the ProduccionElementos object on first use, through the
                ' shared cache.
                Return ProduccionElementos.Tabla
            End Get
        End Property

        ''' <summary>The first row of a query given by its parts (Nothing when none).</summary>
        Public Function Datarow(Campos As String, Tabla As String, Condicion As String, Orden As String) As DataRow
            ' The parts go into the SQL text as they are, so Condicion must already be valid SQL
            ' with its values quoted. Empty Condicion or Orden drops the WHERE or ORDER BY clause.
            ' Example: ("NOMBRE", "TB_PAISES", "CODIGO='ES'", "") gives "SELECT NOMBRE FROM
            ' TB_PAISES WHERE CODIGO='ES'".
            Return _core.Db.GetDataRow("SELECT " & Campos & " FROM " & Tabla & If(Condicion = "", "", " WHERE " & Condicion) & If(Orden = "", "", " ORDER BY " & Orden))
        End Function

        Public ReadOnly Property Articulos As __Articulos
            Get
                Return Uno("Articulos", Function() New __Articulos(_core))
            End Get
        End Property

        Public ReadOnly Property ArticulosClases As __MaestroCore
            Get
                ' Anulable False: the ERP tables here (classes, families, third parties,
                ' locations) are built without the audit columns.
                Return Maestro("TB_CLASES", "CL", "CODIGO", "NOMBRE", "Clases de artículos", False)
            End Get
        End Property

        Public ReadOnly Property ArticulosCentro As __ArticulosCentro
            Get
                Return Uno("ArticulosCentro", Function() New __ArticulosCentro(_core))
            End Get
        End Property

        Public ReadOnly Property ArtVariantes As __ArtVariantes
            Get
                Return Uno("ArtVariantes", Function() New __ArtVariantes(_core))
            End Get
        End Property

        Public ReadOnly Property Familias As __MaestroCore
            Get
                Return Maestro("TB_FAMILIAS", "FA", "CODIGO", "NOMBRE", "Familias", False)
            End Get
        End Property

        Public ReadOnly Property Paises As __Paises
            Get
                Return Uno("Paises", Function() New __Paises(_core))
            End Get
        End Property

        Public ReadOnly Property Terceros As __MaestroCore
            Get
                Return Maestro("TB_TERCEROS", "T", "COD_TERCERO", "NOMBRE_TERCERO", "Terceros", False)
            End Get
        End Property

        Public ReadOnly Property Ubicaciones As __MaestroCore
            Get
                Return Maestro("TB_UBICACIONES", "U", "COD_UBICACION", "NOMBRE", "Ubicaciones", False)
            End Get
        End Property

        Public ReadOnly Property Contadores As __Contadores
            Get
                Return Uno("Contadores", Function() New __Contadores(_core))
            End Get
        End Property

        Public ReadOnly Property Docs As __Docs
            Get
                Return Uno("Docs", Function() New __Docs(_core))
            End Get
        End Property

        Public ReadOnly Property Formulas As __Formulas
            Get
                Return Uno("Formulas", Function() New __Formulas(_core))
            End Get
        End Property

        Public ReadOnly Property Prevision As __Prevision
            Get
                Return Uno("Prevision", Function() New __Prevision(_core))
            End Get
        End Property

        Public ReadOnly Property Tarifas As __Tarifas
            Get
                Return Uno("Tarifas", Function() New __Tarifas(_core))
            End Get
        End Property

        ''' <summary>
        ''' These three production masters take the default Anulable True, so their definitions
        ''' include the creation, change and cancellation columns.
        ''' </summary>
        Public ReadOnly Property ProduccionLineas As __MaestroCore
            Get
                Return Maestro("P_LineasProduccion", "LP", "LineaProduccion", "Nombre", "Líneas de producción")
            End Get
        End Property

        Public ReadOnly Property ProduccionTurnos As __MaestroCore
            Get
                Return Maestro("P_TurnosProduccion", "TP", "TurnoProd", "Nombre", "Turnos de producción")
            End Get
        End Property

        Public ReadOnly Property ProduccionZonas As __MaestroCore
            Get
                Return Maestro("P_ZonasProduccion", "ZP", "ZonaProd", "Nombre", "Zonas de producción")
            End Get
        End Property

        Public ReadOnly Property Produccion As __Produccion
            Get
                Return Uno("Produccion", Function() New __Produccion(_core))
            End Get
        End Property

        Public ReadOnly Property ProduccionElementos As __ProduccionElementos
            Get
                Return Uno("ProduccionElementos", Function() New __ProduccionElementos(_core))
            End Get
        End Property

        ''' <summary>The element's row.</summary>
        Public ReadOnly Property ProduccionElementos(Id As String) As DataRow
            Get
                ' Uses the same cache key as the property above, so both share one
                ' __ProduccionElementos. The row itself comes from that object's DataRow.
                Return Uno("ProduccionElementos", Function() New __ProduccionElementos(_core)).DataRow(Id)
            End Get
        End Property

        Public ReadOnly Property ProduccionAgrupaciones As __ProduccionAgrupaciones
            Get
                Return Uno("ProduccionAgrupaciones", Function() New __ProduccionAgrupaciones(_core))
            End Get
        End Property

        Public ReadOnly Property MatV As __MatV
            Get
                Return Uno("MatV", Function() New __MatV(_core))
            End Get
        End Property

        Public ReadOnly Property SGA As __SGA
            Get
                Return Uno("SGA", Function() New __SGA(_core))
            End Get
        End Property


        ''' <summary>The articles (ERP table ARTICULOS) and their types and classes.</summary>
        Public Class __Articulos
            Inherits __MaestroCore

            Public Sub New(Core As __Core)
                MyBase.New(Core, "ARTICULOS", "A", "COD_ARTICULO", "NOMBRE", "Artículos", False)
            End Sub

            ''' <summary>
            ''' Column names of ARTICULOS kept as read-only values, so callers need not spell them
            ''' out.
            ''' </summary>
            Public ReadOnly Property CampoArtGen As String = "ArtGen"
            Public ReadOnly Property CampoFamilia As String = "FAMILIA"

            Public ReadOnly Property ArticulosTipos As __MaestroCore
                Get
                    ' Goes through the company's Maestro, so every __Articulos and any other
                    ' caller share one cached master for TB_TIPOS_ARTICULO.
                    Return _core.Empresa.Maestro("TB_TIPOS_ARTICULO", "TA", "CODIGO", "NOMBRE", "Tipos de artículo", False)
                End Get
            End Property

            Public ReadOnly Property Clases As __MaestroCore
                Get
                    ' The same instance as Empresa.ArticulosClases, not a second master.
                    Return _core.Empresa.ArticulosClases
                End Get
            End Property

            ''' <summary>The names of several articles, joined by ", ".</summary>
            Public Overloads Function DimeNombre(Codigos As String()) As String
                ' Each code is resolved by the single-code DimeNombre, one lookup per code,
                ' keeping the array's order. An empty array gives "", and a Nothing array throws
                ' in Select.
                Return String.Join(", ", Codigos.Select(Function(c) DimeNombre(c)))
            End Function

            ''' <summary>The article whose EAN-13 is Ean ("" when none); Nombre gets its name.</summary>
            Public Function DimeArticuloEan(Ean As String, Optional ByRef Nombre As String = "", Optional Cliente As String = "",
                                            Optional SoloActivos As Boolean = False, Optional Avisar As Boolean = False) As String
                ' Ean is quoted by Db.ToSql before it joins the condition. SoloActivos adds the
                ' check that FECHA_BLOQUEO is empty, skipping blocked articles.
                Dim dr = get_Registro_C("COD_EAN=" & Db.ToSql(Ean) & If(SoloActivos, " AND FECHA_BLOQUEO IS NULL", ""))
                If dr Is Nothing Then
                    ' The warning uses the master's Titulo as caption. Nombre is left as the
                    ' caller passed it when nothing is found.
                    If Avisar Then MessageBox.Show("No hay ningún artículo con EAN " & Ean, Titulo)
                    Return ""
                End If
                Nombre = DataRow_.GetValue_s(dr("NOMBRE"))
                Return DataRow_.GetValue_s(dr("COD_ARTICULO"))
            End Function

        End Class

        Public Class __Paises
            Inherits __MaestroCore

            Public Sub New(Core As __Core)
                MyBase.New(Core, "TB_PAISES", "PA", "CODIGO", "NOMBRE", "Países", False)
            End Sub

            ''' <summary>The code of the country whose column Campo holds Valor ("" when none; the code itself when it is one).</summary>
            Public Function DimeCodigoPais(Valor As String, Optional Campo As String = "", Optional s1 As String = "", Optional s2 As String = "", Optional Avisar As Boolean = False) As String
                If Valor = "" Then Return ""
                ' A value that is already an existing code is returned unchanged, before any
                ' search by column. For example, "ES" comes back as "ES" when that code exists.
                If Existe(Valor) Then Return Valor
                ' Otherwise Valor is matched against Campo, or NOMBRE when Campo is empty, and the
                ' CODIGO of the match is read. For example, a country name gives its code.
                Dim r = DataRow_.GetValue_s(ValorCampo_C(If(Campo = "", "NOMBRE", Campo) & "=" & Db.ToSql(Valor), "CODIGO"))
                If r = "" AndAlso Avisar Then MessageBox.Show("País desconocido: " & Valor, Titulo)
                Return r
            End Function
        End Class

        ''' <summary>The articles each customer's delivery point may receive.</summary>
        Public Class __ArticulosCentro
            Private ReadOnly _core As __Core
            Public Sub New(Core As __Core)
                _core = Core
            End Sub
            Public Function ExisteArticuloCentro(Cliente As String, Centro As String, Articulo As String) As Boolean
                ' Any matching row makes this True. Duplicate rows of the same customer, delivery
                ' point and article also give True.
                Return _core.Db.GetQueryValueWithParameters("SELECT COUNT(*) FROM TB_ARTICULOS_CENTRO WHERE COD_TERCERO=@p0 AND COD_CENTRO=@p1 AND COD_ARTICULO=@p2", Cliente, Centro, Articulo) > 0
            End Function
        End Class

        ''' <summary>The variants of an article.</summary>
        Public Class __ArtVariantes
            Private ReadOnly _core As __Core
            Public Sub New(Core As __Core)
                _core = Core
            End Sub
            ''' <summary>Fills the combo with the article's variants valid on Fecha.</summary>
            Public Function RellenaVariantes(Combo As DevExpress.XtraEditors.ComboBoxEdit, Articulo As String, Fecha As Date) As Boolean
                ' A variant with no FechaDesde is always valid, and one with a FechaDesde counts
                ' from that day on. The list is sorted by IdVariante before it fills the combo.
                Dim dt = _core.Db.GetDataTableWithParameters("SELECT IdVariante FROM P_ArtVariantes WHERE COD_ARTICULO=@p0 AND (FechaDesde IS NULL OR FechaDesde<=@p1) ORDER BY IdVariante", Articulo, Fecha)
                Return StrDX.ClXtraEditors.ComboBoxEdit.ComboRellenar(Combo, SL.Datos.A_Array(dt), True)
            End Function
        End Class

        ''' <summary>Counters that number documents.</summary>
        Public Class __Contadores
            Private ReadOnly _core As __Core
            Public Sub New(Core As __Core)
                _core = Core
            End Sub
            ''' <summary>The next number of the counter Tipo/Clave (the counter is moved on unless SoloConsultar).</summary>
            Public Function DimeNumero(Tipo As String, Clave As String, Optional s1 As String = "", Optional s2 As String = "", Optional s3 As String = "",
                                       Optional SoloConsultar As Boolean = False, Optional b2 As Boolean = False, Optional Inicio As Integer = -1) As Integer
                Dim n = DataRow_.GetValue_int(_core.Db.GetQueryValueWithParameters("SELECT Numero FROM Contadores WHERE Tipo=@p0 AND Clave=@p1", Tipo, Clave))
                If n = 0 Then
                    ' A 0 read is treated as a counter not yet created. It starts at Inicio, but
                    ' never below 1: the default -1 gives 1, and Inicio 100 gives 100. With
                    ' SoloConsultar that start is returned without storing the row.
                    n = Math.Max(1, Inicio)
                    If Not SoloConsultar Then _core.Db.ExecuteWithParameters("INSERT INTO Contadores (Tipo, Clave, Numero) VALUES (@p0, @p1, @p2)", Tipo, Clave, n)
                ElseIf Not SoloConsultar Then
                    ' Example: a stored Numero of 7 returns 8 and stores 8. With SoloConsultar the
                    ' stored 7 is returned and nothing changes.
                    n += 1
                    ' The read and the update are two separate statements, one after the other.
                    _core.Db.ExecuteWithParameters("UPDATE Contadores SET Numero=@p0 WHERE Tipo=@p1 AND Clave=@p2", n, Tipo, Clave)
                End If
                Return n
            End Function
        End Class

        ''' <summary>The ERP's documents: sales delivery notes (AlbV).</summary>
        Public Class __Docs
            Public Sub New(Core As __Core)
                ' Built eagerly and outside the company cache, so each __Docs holds its own master
                ' for TB_ALBC_CAB. It is keyed by NUM_ALBARAN, names rows by NOMBRE_CENTRO and has
                ' no audit columns.
                AlbV = New __MaestroCore(Core, "TB_ALBC_CAB", "AC", "NUM_ALBARAN", "NOMBRE_CENTRO", "Albaranes de venta", False)
            End Sub
            Public ReadOnly Property AlbV As __MaestroCore
        End Class

        ''' <summary>The production formulas: which raw materials (inputs) make an article (output).</summary>
        Public Class __Formulas
            Private ReadOnly _core As __Core
            Public Sub New(Core As __Core)
                _core = Core
            End Sub

            ''' <summary>
            ''' Formula is the formula's code, CodArticulo is the output article, and Entradas holds
            ''' the codes of its input articles.
            ''' </summary>
            Public Structure FormulaStructure
                Public Formula As String
                Public CodArticulo As String
                Public Entradas As String()
            End Structure

            ''' <summary>The formula of the article valid on Fecha; Nothing when it has none.</summary>
            Public Function DameFormulaArticuloOutput(Articulo As String, Fecha As Date) As FormulaStructure?
                ' Takes the formula with the latest FechaDesde not after Fecha. NULL sorts last in
                ' a descending order, so an undated formula is chosen only when no dated one
                ' applies. Example: formulas from day 10 and day 20, asked on day 15, give the
                ' day-10 formula.
                Dim f = DataRow_.GetValue_s(_core.Db.GetQueryValueWithParameters(
                    "SELECT TOP 1 Formula FROM MRP_Formulas WHERE CodArticulo=@p0 AND (FechaDesde IS NULL OR FechaDesde<=@p1) ORDER BY FechaDesde DESC", Articulo, Fecha))
                If f = "" Then Return Nothing
                ' The inputs are the CodArticulo values of every line of the chosen formula.
                Dim dt = _core.Db.GetDataTableWithParameters("SELECT CodArticulo FROM MRP_FormulasLin WHERE Formula=@p0", f)
                Return New FormulaStructure With {.Formula = f, .CodArticulo = Articulo, .Entradas = SL.Datos.A_Array(dt)}
            End Function

            Public Function FormulaTieneArticuloInput(Formula As FormulaStructure?, Articulo As String) As Boolean
                ' False when there is no formula. Contains compares codes exactly, case included.
                Return Formula.HasValue AndAlso Formula.Value.Entradas.Contains(Articulo)
            End Function
        End Class

        Public Class __Prevision
            Public Sub New(Core As __Core)
                ' Built eagerly with the default Anulable True, so the master includes the audit
                ' columns.
                TiposPrevision = New __MaestroCore(Core, "P_TiposPrevision", "TPV", "TipoPrevision", "Nombre", "Tipos de previsión")
            End Sub
            ''' <summary>The kinds of forecast (the master of the "Tipos de previsión" window).</summary>
            Public ReadOnly Property TiposPrevision As __MaestroCore
        End Class

        ''' <summary>Price lists.</summary>
        Public Class __Tarifas
            Private ReadOnly _core As __Core
            Public Sub New(Core As __Core)
                _core = Core
            End Sub

            ''' <summary>The price list of a delivery point (else of its customer, else of the customer type); "" when none.</summary>
            Public Function DimeTarifa(Venta As Boolean, TipoCliente As String, Cliente As String, Centro As String, Optional Avisar As Boolean = False) As String
                ' Each filter also accepts NULL as "any". The descending order puts a row with its
                ' own Centro first, then one with its own Cliente, then rows for the customer type
                ' only. Example: rows for type T, for customer C, and for C with point X. C/X gets
                ' the third row, C/Y gets the second, and another type-T customer gets the first.
                Dim t = DataRow_.GetValue_s(_core.Db.GetQueryValueWithParameters(
                    "SELECT TOP 1 Tarifa FROM TB_TARIFAS_CLIENTE WHERE (TipoCliente=@p0 OR TipoCliente IS NULL) AND (Cliente=@p1 OR Cliente IS NULL) AND (Centro=@p2 OR Centro IS NULL) ORDER BY Centro DESC, Cliente DESC", TipoCliente, Cliente, Centro))
                ' Unlike the other warnings here, this message box has no caption.
                If t = "" AndAlso Avisar Then MessageBox.Show("Sin tarifa para " & Cliente & "/" & Centro)
                Return t
            End Function

            ''' <summary>The article's price in the list, valid on Fecha (0 when none).</summary>
            Public Function DimePrecio(Venta As Boolean, Tarifa As String, Articulo As String, Optional Cantidad As Integer = 0, Optional Unidades As Integer = 0,
                                       Optional Variante As String = "", Optional Fecha As String = "") As Decimal
                ' Fecha is text: anything IsDate rejects, including "", means today.
                Dim d = If(IsDate(Fecha), CDate(Fecha), Date.Today)
                ' The latest price whose FechaDesde is not after the date wins. An undated price
                ' is used only when no dated one applies.
                Return DataRow_.GetValue_decimal(_core.Db.GetQueryValueWithParameters(
                    "SELECT TOP 1 Precio FROM TB_TARIFAS WHERE Tarifa=@p0 AND COD_ARTICULO=@p1 AND (FechaDesde IS NULL OR FechaDesde<=@p2) ORDER BY FechaDesde DESC", Tarifa, Articulo, d))
            End Function
        End Class

        ''' <summary>Purchases of live animals: breeds and purchase lots (partidas).</summary>
        Public Class __MatV
            Public Sub New(Core As __Core)
                ' Both are built eagerly; the breeds master is keyed by Raza, named by Descripcion
                ' and has no audit columns.
                Razas = New __MaestroCore(Core, "MV_Razas", "RZ", "Raza", "Descripcion", "Razas", False)
                Partidas = New __Partidas(Core)
            End Sub
            Public ReadOnly Property Razas As __MaestroCore
            Public ReadOnly Property Partidas As __Partidas

            Public Class __Partidas
                Private ReadOnly _core As __Core
                Public Sub New(Core As __Core)
                    _core = Core
                    Lineas = New __Lineas(Core)
                End Sub
                Public ReadOnly Property Lineas As __Lineas

                ''' <summary>Whether the lot of the company, branch, year, series and number exists; Id gets its id.</summary>
                Public Function ExistePartida(Empresa As String, Delegacion As String, Ano As String, Serie As String, Numero As Integer, ByRef Id As Integer) As Boolean
                    ' Id is overwritten in every case with whatever the lookup yields.
                    Id = DataRow_.GetValue_int(_core.Db.GetQueryValueWithParameters("SELECT Id FROM MV_Partidas WHERE Empresa=@p0 AND Delegacion=@p1 AND Ano=@p2 AND Serie=@p3 AND Numero=@p4",
                                                                                    Empresa, Delegacion, Ano, Serie, Numero))
                    ' Existence is judged from the id alone, so a lot counts as found only with a
                    ' nonzero id.
                    Return Id <> 0
                End Function

                ''' <summary>A new lot of the workstation's company and branch, of the supplier, dated Fecha (its year); its id.</summary>
                Public Function GrabarNuevaCabecera(s1 As String, Fecha As Date, s2 As String, TipoProveedor As String, Proveedor As String, s3 As String, s4 As String,
                                                    Serie As String, Numero As Integer) As Integer
                    ' Empresa and Delegacion come from the core, not from the arguments. Ano is
                    ' the four-digit year text of Fecha.
                    _core.Db.ExecuteWithParameters("INSERT INTO MV_Partidas (Empresa, Delegacion, Ano, Serie, Numero, Fecha, TipoProveedor, Proveedor) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                                                   _core.CompanyCode, _core.CompanyBranchCode, Format(Fecha, "yyyy"), Serie, Numero, Fecha, TipoProveedor, Proveedor)
                    Dim id As Integer
                    ' The new id is read back by looking the lot up with the same keys and the
                    ' same year text used in the insert. Both must match, or the result is 0.
                    ExistePartida(_core.CompanyCode, _core.CompanyBranchCode, Format(Fecha, "yyyy"), Serie, Numero, id)
                    Return id
                End Function

                ''' <summary>The carcasses (lines) of the lots, found by the lot's id and their line.</summary>
                Public Class __Lineas
                    Private ReadOnly _core As __Core
                    Public Sub New(Core As __Core)
                        _core = Core
                    End Sub

                    ''' <summary>
                    ''' Adds a carcass to the lot: Linea 0 takes the next line (and gets it). The arguments after FichaDAC (kinds,
                    ''' offal, weights, documents) are not kept.
                    ''' </summary>
                    Public Function Nuevo(IdPartida As Integer, ByRef Linea As Integer, CodArticulo As String, Tipo As String, FechaMatanza As String, OrdenMatanza As Integer,
                                          Dib As String, Sexo As String, Raza As String, FechaNacimiento As String, PaisOrigen As String, PaisCrianza As String,
                                          PaisSacrificio As String, AptoConsumo As String, Explotacion As String, FichaDAC As String, ParamArray Resto As Object()) As Boolean
                        If Linea = 0 Then Linea = DataRow_.GetValue_int(_core.Db.GetQueryValueWithParameters("SELECT MAX(Linea) FROM MV_PartidasLin WHERE Id=@p0", IdPartida)) + 1
                        ' Text that IsDate rejects is stored as NULL instead of failing the
                        ' conversion.
                        Dim fecha = Function(s As String) If(IsDate(s), CObj(CDate(s)), DBNull.Value)
                        ' @p4 appears twice, so the slaughter date fills both FechaMatanza and
                        ' FECHA_SACRIFICIO. Dib is stored in NumeroPelo. The result is True only
                        ' when the insert reports affected rows.
                        Return _core.Db.ExecuteWithParameters("INSERT INTO MV_PartidasLin (Id, Linea, CodArticulo, Tipo, FechaMatanza, FECHA_SACRIFICIO, OrdenMatanza, NumeroPelo, Sexo, Raza," &
                            " FechaNacimiento, PaisOri, PaisCri, PaisSac, AptoConsumo, Explotacion, FichaDAC) VALUES (@p0, @p1, @p2, @p3, @p4, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15)",
                            IdPartida, Linea, CodArticulo, Tipo, fecha(FechaMatanza), OrdenMatanza, Dib, Sexo, Raza, fecha(FechaNacimiento), PaisOrigen, PaisCrianza,
                            PaisSacrificio, AptoConsumo, Explotacion, FichaDAC) > 0
                    End Function

                    ''' <summary>Sets the columns of the carcass Linea of the lot.</summary>
                    Public Function Actualizar(IdPartida As Integer, Linea As Integer, Campos As String(), Valores As Object()) As Boolean
                        ' Each field takes the parameter at its own index, and Id and Linea are
                        ' appended after the values. Example: {"Sexo","Raza"} gives "SET
                        ' Sexo=@p0,Raza=@p1 WHERE Id=@p2 AND Linea=@p3" with {v0, v1, IdPartida,
                        ' Linea}. Valores must match Campos in length and order, and the field
                        ' names go into the SQL text as they are.
                        Return _core.Db.ExecuteWithParameters("UPDATE MV_PartidasLin SET " & String.Join(",", Campos.Select(Function(c, i) c & "=@p" & i)) &
                                                              " WHERE Id=@p" & Campos.Length & " AND Linea=@p" & (Campos.Length + 1), Valores.Concat({IdPartida, Linea}).ToArray()) > 0
                    End Function
                End Class
            End Class
        End Class

        ''' <summary>The automatic warehouse.</summary>
        Public Class __SGA
            Public Sub New(Core As __Core)
                ' The chain SGA.Str_SGA.Contenedores is built all at once here, each level
                ' creating the next in its constructor.
                Str_SGA = New __Str_SGA(Core)
            End Sub
            Public ReadOnly Property Str_SGA As __Str_SGA
            Public Class __Str_SGA
                Public Sub New(Core As __Core)
                    Contenedores = New __Contenedores(Core)
                End Sub
                Public ReadOnly Property Contenedores As __Contenedores
                Partial Public Class __Contenedores
                    Private ReadOnly _core As __Core
                    Public Sub New(Core As __Core)
                        _core = Core
                    End Sub
                End Class
            End Class
        End Class

    End Class

End Class
