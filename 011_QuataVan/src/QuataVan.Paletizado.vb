' Part of __QuataVan that wraps a StrTrazaCore core. The constructor stores the core, and most
' properties read the article table settings, the production collections and the main database
' connection through it on every access. The WinPantalla methods and IniciarPuntosDeDecision
' either open palletising, boxing, pallet-weighing, raw-material-planning and decision-point
' forms, passing this instance so those forms reach the same core and database, or hand an
' order-type filter to OrdenesProd.WinPantallaNuevo. Each of them catches any exception, reports
' it through MostrarError and returns False. DB_ComprobarEstructura connects to the main database,
' declares the production schema in a VALRITO model and runs its check, then calls
' DB_ComprobarRestricciones to add one foreign key by direct SQL.
Imports SW.Shared
Imports SW.Util
Imports VALRITO.Log
Imports StrMaestroDX
Imports StrExtensiones
Imports StrTrazaCore.__Core
Imports StrTrazaCore.__Core.__Empresa
Imports StrTrazaCore.__Core.__Empresa.__Articulos
Imports StrTrazaCore.__Core.__Empresa.__Produccion
Imports StrTrazaCore.__Core.__Empresa.__SSCC
Imports VALRITO.Data
Imports SW.Form.Control

Partial Public Class __QuataVan

    ''' <summary>
    ''' Set only by New, which throws before assigning when given Nothing. The forwarding properties
    ''' below therefore read through it without null checks.
    ''' </summary>
    Private _core As StrTrazaCore.__Core

    ''' <summary>
    ''' Returns the same core instance passed to New, so callers can reach core settings and
    ''' collections that this class does not wrap.
    ''' </summary>
    Public ReadOnly Property Core As StrTrazaCore.__Core
        Get
            Return _core
        End Get
    End Property

    ''' <summary>
    ''' PaletsAut, Lotes and OrdenProdPt forward to the core on every read and store nothing
    ''' themselves.
    ''' </summary>
    Public ReadOnly Property PaletsAut As StrTrazaCore.__Core.__Empresa.__Produccion.__PaletsAut
        Get
            Return _core.Empresa.Produccion.PaletsAut
        End Get
    End Property

    Public ReadOnly Property Lotes As StrTrazaCore.__Core.__Empresa.__Produccion.__Lotes
        Get
            Return _core.Empresa.Produccion.Lotes
        End Get
    End Property

    ''' <summary>
    ''' Reads one article row. campos is placed verbatim into the SELECT list, while only the code
    ''' goes through Db.ToSql, so campos must already be a valid column list for the article table.
    ''' For example, campos "Nombre,Familia" with code "1234" gives SELECT Nombre,Familia FROM the
    ''' TablaArticulos value WHERE the CampoCodArticulo value equals whatever Db.ToSql("1234")
    ''' returns. The table and key column come from the core's article configuration, so the query
    ''' follows whatever the core is set up for.
    ''' </summary>
    Public Function DR_Articulos(codArticulo As String, campos As String) As DataRow
        Dim sql As String = $"SELECT {campos} FROM {TablaArticulos} WHERE {CampoCodArticulo}={Db.ToSql(codArticulo)}"
        Return Db.GetDataRow(sql)
    End Function

    ''' <summary>
    ''' Opens the boxing screen, choosing between the automatic-palletising viewer and the plain
    ''' FEncajado form. With formPadre, the form becomes an MDI child and is shown modeless, so True
    ''' returns as soon as it opens. Without formPadre, ShowDialog blocks and True returns only
    ''' after the user closes the form. lineaForzada only reaches the automatic viewer. Any
    ''' exception, including one raised while building either form, is reported and turns into
    ''' False.
    ''' </summary>
    Public Function WinPantallaEncajado(Optional lineaForzada As String = "", Optional esPaletizadoAutomatico As Boolean = False,
                                        Optional formPadre As System.Windows.Forms.Form = Nothing) As Boolean
        Try
            ' A caller that already knows palletising is automatic skips the configuration lookup
            ' and the question entirely.
            If Not esPaletizadoAutomatico Then
                'Si el punto de decisión es una de las policres, consultamos por el paletizado automático
                Dim ptoDecision As String = _core.ParametroConfiguracion("PlcCajasPuntoId", False)
                ' Only values longer than three characters are inspected. "ARR01" gives the prefix
                ' "ARR" and triggers the question, while exactly "HAM" fails the length test and
                ' never asks. Nothing compares equal to "" in Visual Basic, so a missing parameter
                ' also skips the prompt.
                If ptoDecision <> "" AndAlso ptoDecision.Length > 3 Then
                    ' The prefix is uppercased, so "arr01" or "Ham2" match as well. Any other
                    ' prefix leaves esPaletizadoAutomatico False without asking.
                    Select Case ptoDecision.Substring(0, 3).ToUpper
                        Case "ARR", "HAM"
                            ' Only a Yes answer switches to the automatic viewer; No keeps the
                            ' manual FEncajado path.
                            If MsgBox("¿Está activado el paletizado automático?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then esPaletizadoAutomatico = True
                    End Select

                End If
            End If

            If esPaletizadoAutomatico Then
                ' The viewer receives this instance and the forced line, whereas FEncajado below
                ' receives only this instance.
                Dim frm As New FrmPaletizadoAutomaticoVisorEncajado(Me, lineaForzada)
                If formPadre Is Nothing Then
                    frm.ShowDialog()
                Else
                    ' Windows Forms accepts an MdiParent only if that form is an MDI container.
                    ' Otherwise the assignment throws, the Catch reports it, and the method
                    ' returns False without showing anything.
                    frm.MdiParent = formPadre
                    frm.Show()
                End If
            Else
                Dim frm As New FEncajado(Me)
                If formPadre Is Nothing Then
                    frm.ShowDialog()
                Else
                    frm.MdiParent = formPadre
                    frm.Show()
                End If
            End If

            ' True only means the chosen form was shown without an exception, not that the user
            ' completed anything in it.
            Return True
        Catch ex As Exception

            MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The article table name and the field names below are re-read from the core's article
    ''' settings on each access. DR_Articulos builds its query from TablaArticulos and
    ''' CampoCodArticulo, so both must be valid for the configured database.
    ''' </summary>
    Public ReadOnly Property TablaArticulos As String
        Get
            Return _core.Empresa.Articulos.Tabla
        End Get
    End Property

    Public ReadOnly Property CampoCodArticulo As String
        Get
            Return _core.Empresa.Articulos.CampoCodigo
        End Get
    End Property

    Public ReadOnly Property CampoNombreArticulo As String
        Get
            Return _core.Empresa.Articulos.CampoNombre
        End Get
    End Property

    Public ReadOnly Property CampoArtGen As String
        Get
            Return _core.Empresa.Articulos.CampoArtGen
        End Get
    End Property

    Public ReadOnly Property CampoFamilia As String
        Get
            Return _core.Empresa.Articulos.CampoFamilia
        End Get
    End Property


    ''' <summary>
    ''' Every query and schema check in this class goes through the core's principal connection.
    ''' Because it is Protected Friend, it is not part of the public surface the other properties
    ''' offer.
    ''' </summary>
    Protected Friend ReadOnly Property Db As VALRITO.Data.IDb
        Get
            Return _core.Conexion.Db_Principal
        End Get
    End Property

    Public ReadOnly Property OrdenProdPt As StrTrazaCore.__Core.__Empresa.__Produccion.__OrdenProdPt
        Get
            Return _core.Empresa.Produccion.OP.Pt
        End Get
    End Property

    ''' <summary>
    ''' A missing core is rejected with a plain Exception before anything is stored, so every
    ''' constructed instance holds a core for the forwarding properties to use.
    ''' </summary>
    Public Sub New(core_ As StrTrazaCore.__Core)
        If core_ Is Nothing Then
            Throw New Exception("No se ha instanciado el core de StrTrazabilidad")
        End If
        Me._core = core_
    End Sub

    ''' <summary>
    ''' Makes sure the production schema matches the declarations below. It returns False when the
    ''' connection fails or when any step throws; otherwise the result follows Model.Check as
    ''' explained at the end. The messages that Check leaves are written into ListaLog when a list
    ''' is given. ListaLog may be Nothing: connection errors then go to a message box and check
    ''' messages are simply dropped.
    ''' </summary>
    Public Function DB_ComprobarEstructura(ListaLog As ListBox) As Boolean
        Try

            ' Db Is Nothing is tested first, so OrElse never calls Connect on a missing
            ' connection. A failed Connect is reported in the list if one is present, otherwise in
            ' a message box, and ends the method with False before any table is declared.
            If Db Is Nothing OrElse Not Db.Connect Then
                Dim sError As String = "No se ha podido conectar con la base de datos"
                If ListaLog IsNot Nothing Then ListaLog.Items.Add(sError) Else MsgBox(sError)
                Return False
            End If

            ' The model is bound to the same connection. Each AddTable call below passes
            ' Db.Database, an empty second argument, the table name and a comma-separated key
            ' list. Every name in that list is declared with True as the sixth AddColumn argument,
            ' and no other column is. Adding or removing a key column means changing both places
            ' together.
            Dim Model As New VALRITO.Data.Model.__DbModel(Db)

            ' t is reused for every table, and each With block configures the table that the
            ' preceding AddTable call returned.
            Dim t As VALRITO.Data.Model.__TableModelBase
#Region "Tablas"
            ' Most tables end with the same audit columns (the creating, cancelling and modifying
            ' user, each with its date) plus Observaciones. P_PuntosDecisionLin, P_InventarioCajas
            ' and UT_DibujoObjeto omit Observaciones. User names are limited to 20 characters in
            ' every table.
            t = Model.AddTable(Db.Database, "", "P_ArtBasico", "TipoBasico")
            With t
                .AddColumn("TipoBasico", "VARCHAR", 15, 0, 0, True)
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'ARTICULOS GENERICOS
            t = Model.AddTable(Db.Database, "", "P_ArtGenerico", "ArtGen")
            With t
                .AddColumn("ArtGen", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Nombre", "VARCHAR", 60)
                ' The trailing arguments name P_ArtBasico and its TipoBasico key, declared just
                ' above. DB_ComprobarRestricciones later binds the same pair with an explicit
                ' FOREIGN KEY statement.
                .AddColumn("TipoBasico", "VARCHAR", 15,,,,,,,, "P_ArtBasico", "TipoBasico")
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'PLANTILLAS PRODUCTIVAS DE PRODUCCION
            t = Model.AddTable(Db.Database, "", "P_Plantillas", "Plantilla")
            With t
                .AddColumn("Plantilla", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Nombre", "VARCHAR", 60)
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'PLANTILLAS PRODUCTIVAS DE PRODUCCION: FASES
            t = Model.AddTable(Db.Database, "", "P_PlantillaFases", "Plantilla,Fase")
            ' Phases are keyed by template plus phase code, so the same phase code may repeat
            ' across templates but only once within a template.
            With t
                .AddColumn("Plantilla", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Fase", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Nombre", "VARCHAR", 60)
                .AddColumn("Orden", "INT")
                .AddColumn("SoloEscanearMP", "BIT")
                ' Precision 8 and scale 2 allow at most 999999.99 with two decimals, so 0.2 or 8
                ' fit exactly but a coefficient such as 0.125 cannot be held exactly. The "1"
                ' follows the False key flag in the seventh position.
                .AddColumn("Coeficiente", "DECIMAL", Nothing, 8, 2, False, "1") 'coeficiente: para materia prima, el % de cobertura (dejar a 1 para que el 100% de las unidades previstas salgan del lote utilizado, o un 0.2 para que sólo esté el 20% de las unidades). Para producto terminado el efecto contrario (por ejemplo para definir que se emplean 8 unidades de producto terminado por cada caja, cuando en veces el encajado se hace del doble de cajas de las previstas
                .AddColumn("Familia", "VARCHAR", 3)
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'PLANTILLAS PRODUCTIVAS DE PRODUCCION: MATERIA PRIMA
            t = Model.AddTable(Db.Database, "", "P_PlantillaMp", "Plantilla,Fase,Linea")
            ' Keyed by template, phase and line number, so a phase lists its raw-material lines as
            ' 1, 2, 3, and a line number can repeat only under another phase or template.
            With t
                .AddColumn("Plantilla", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Fase", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Linea", "INT", Nothing, 0, 0, True)
                ' ArtGen names P_ArtGenerico, which is declared earlier in the list, just as
                ' P_ArtBasico precedes P_ArtGenerico.
                .AddColumn("ArtGen", "VARCHAR", 15,,,,,,,, "P_ArtGenerico", "ArtGen")
                .AddColumn("Nombre", "VARCHAR", 60)
                ' DECIMAL(10,4) keeps four decimals and six integer digits, at most 999999.9999,
                ' which applies to both the units and the kilograms of a line.
                .AddColumn("Unidades", "DECIMAL", Nothing, 10, 4)
                .AddColumn("Peso_kg", "DECIMAL", Nothing, 10, 4)
                .AddColumn("Orden", "INT")
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
                ' CodArticulo is 7 characters here and in the other template and order-line
                ' tables, while P_OrdenTrabajo, P_RecursosTiempos and P_PaletsAut declare a column
                ' of the same name with 15.
                .AddColumn("CodArticulo", "VARCHAR", 7)
                .AddColumn("Familia", "VARCHAR", 3)
            End With

            'PLANTILLAS PRODUCTIVAS DE PRODUCCION: PRODUCTO FINAL
            t = Model.AddTable(Db.Database, "", "P_PlantillaPt", "Plantilla,Fase,Linea")
            ' Mirrors P_PlantillaMp column for column, with the same three-part key and the same
            ' ArtGen reference; only the table name differs.
            With t
                .AddColumn("Plantilla", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Fase", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Linea", "INT", Nothing, 0, 0, True)
                .AddColumn("ArtGen", "VARCHAR", 15,,,,,,,, "P_ArtGenerico", "ArtGen")
                .AddColumn("Nombre", "VARCHAR", 60)
                .AddColumn("Unidades", "DECIMAL", Nothing, 10, 4)
                .AddColumn("Peso_kg", "DECIMAL", Nothing, 10, 4)
                .AddColumn("Orden", "INT")
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
                .AddColumn("CodArticulo", "VARCHAR", 7)
                .AddColumn("Familia", "VARCHAR", 3)
            End With

            'MAQUINAS: TIPOS DE MAQUINAS PRODUCTIVAS
            t = Model.AddTable(Db.Database, "", "P_TiposMaquinas", "TipoMaquina")
            With t
                .AddColumn("TipoMaquina", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Nombre", "VARCHAR", 60)
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'MAQUINAS: MAQUINAS PRODUCTIVAS
            t = Model.AddTable(Db.Database, "", "P_Maquinas", "Maquina")
            With t
                .AddColumn("Maquina", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Nombre", "VARCHAR", 60)
                ' TipoMaquina and LineaProduccion are plain 15-character texts, the same width as
                ' the keys of P_TiposMaquinas and P_LineasProduccion, and declare no reference to
                ' those tables.
                .AddColumn("TipoMaquina", "VARCHAR", 15)
                .AddColumn("IP", "VARCHAR", 25)
                .AddColumn("LineaProduccion", "VARCHAR", 15)
                .AddColumn("Orden", "INT")
                .AddColumn("ArchivoDatos", "VARCHAR", 255)
                .AddColumn("Marca", "VARCHAR", 25)
                .AddColumn("Modelo", "VARCHAR", 25)
                .AddColumn("FechaCompra", "DATETIME")
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'PISTAS O PUNTOS DE DECISION
            t = Model.AddTable(Db.Database, "", "P_PuntosDecision", "CodPunto")
            ' Each decision point carries a default integer PLC destination, while its
            ' per-destination mapping lives in P_PuntosDecisionLin below.
            With t
                .AddColumn("CodPunto", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Nombre", "VARCHAR", 60)
                .AddColumn("DestinoPlcDefecto", "INT")
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'PUNTOS DE DECISION: DESTINOS
            t = Model.AddTable(Db.Database, "", "P_PuntosDecisionLin", "CodPunto,DestinoFinal")
            ' One row per decision point and final-destination code, each with its own integer
            ' DestinoPlc and a 30-character description.
            With t
                .AddColumn("CodPunto", "VARCHAR", 15, 0, 0, True)
                .AddColumn("DestinoFinal", "VARCHAR", 15, 0, 0, True)
                .AddColumn("DestinoPlc", "INT")
                .AddColumn("Descripcion", "VARCHAR", 30)
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
            End With

            'CAJAS TRAZABLES
            t = Model.AddTable(Db.Database, "", "P_InventarioCajas", "IdCaja")
            ' IdCaja is the 20-character key. IdTorre, PosTorre and CajasTorre describe the box's
            ' tower, Usos is an integer counter, and UltimoPuntoDecision uses the 15-character
            ' width of P_PuntosDecision.CodPunto.
            With t
                .AddColumn("IdCaja", "VARCHAR", 20, 0, 0, True)
                .AddColumn("TipoCaja", "VARCHAR", 12)
                .AddColumn("IdTorre", "VARCHAR", 20)
                .AddColumn("PosTorre", "INT")
                .AddColumn("CajasTorre", "INT")
                ' IdElemento is 13 characters, the same width as the Id column of P_PaletsAut.
                .AddColumn("IdElemento", "VARCHAR", 13)
                .AddColumn("FechaAsignacion", "DATETIME")
                .AddColumn("Usos", "INT")
                .AddColumn("DestinoFinal", "VARCHAR", 15)
                .AddColumn("UltimoPuntoDecision", "VARCHAR", 15)
                .AddColumn("FechaPuntoDecision", "DATETIME")
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
            End With

            'TIPOS DE ORDENES
            t = Model.AddTable(Db.Database, "", "P_TiposOrdenes", "TipoOrden")
            With t
                .AddColumn("TipoOrden", "VARCHAR", 10, 0, 0, True)
                .AddColumn("Nombre", "VARCHAR", 60)
                ' Tipo is a single character; WinPantallaNuevaDespiece, WinPantallaNuevaOrdenCorte
                ' and WinPantallaNuevaOrdenTrabucado filter order types on 'D', 'C' and 'T'
                ' respectively.
                .AddColumn("Tipo", "VARCHAR", 1)
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'RECURSOS: TIEMPOS
            t = Model.AddTable(Db.Database, "", "P_RecursosTiempos", "Recursos,CodArticulo")
            ' Keyed by resource and article, so one article can have several rows, one per
            ' resource. Recursos is 15 characters here but 10 in P_OrdenProdPt.
            With t
                .AddColumn("Recursos", "VARCHAR", 15, 0, 0, True)
                .AddColumn("CodArticulo", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Nombre", "VARCHAR", 60)
                ' DECIMAL(8,4) holds at most 9999.9999 kilograms per minute.
                .AddColumn("kg_Minuto", "DECIMAL", Nothing, 8, 4)
                .AddColumn("Personas", "INT")
                .AddColumn("Optimo", "BIT")
                .AddColumn("Orden", "INT")
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'LINEAS DE PRODUCCION 
            t = Model.AddTable(Db.Database, "", "P_LineasProduccion", "LineaProduccion")
            With t
                .AddColumn("LineaProduccion", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Nombre", "VARCHAR", 60)
                .AddColumn("ZonaProd", "VARCHAR", 15) ' La columna ZonaProd está nombrada así por errores de cuando se creó y se quedó en desarrollo sin pasar a producción
                ' DECIMAL(5,2) holds at most 999.99, so a percentage such as 85.50 fits with two
                ' decimals.
                .AddColumn("Porc_OEE", "DECIMAL", Nothing, 5, 2)
                .AddColumn("TipoLinea", "VARCHAR", 15)
                .AddColumn("LineaRobotPaletizado", "INT")
                .AddColumn("Orden", "INT")
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
                .AddColumn("HoraComienzo", "TIME")
                .AddColumn("MinutosCambioRef", "INT")
            End With

            'DIBUJOS DE LINEAS DE PRODUCCION
            t = Model.AddTable(Db.Database, "", "UT_DibujoObjeto", "Id")
            With t
                ' Declared with True in both the sixth and the ninth positions. That pattern
                ' appears only on the single INT keys Id, IdLote, IdEncolado, IdCriterio, IdPalet
                ' and IdLinea, never on the INT Linea or Detalle parts of composite keys.
                .AddColumn("Id", "INT", Nothing, 0, 0, True,,, True)
                .AddColumn("TipoElemento", "VARCHAR", 15)
                .AddColumn("Elemento", "VARCHAR", 15)
                .AddColumn("Tipo", "VARCHAR", 1)
                ' DECIMAL(7,2) gives coordinates and increments up to 99999.99 with two decimals.
                .AddColumn("X", "DECIMAL",, 7, 2)
                .AddColumn("Y", "DECIMAL",, 7, 2)
                .AddColumn("IncX", "DECIMAL",, 7, 2)
                .AddColumn("IncY", "DECIMAL",, 7, 2)
                .AddColumn("Pluma", "INT")
                .AddColumn("Grosor", "INT")
                .AddColumn("Brocha", "INT")
                .AddColumn("Fuente", "VARCHAR", 50)
                .AddColumn("AlturaFuente", "INT")
                .AddColumn("Texto", "VARCHAR", 200)
                .AddColumn("ToolTip", "VARCHAR", 200)
                .AddColumn("Coordenadas", "VARCHAR", 200)
                ' Orden is text of up to 200 characters here, unlike the INT Orden of the other
                ' tables, so ordering by it compares strings and puts "10" before "9".
                .AddColumn("Orden", "VARCHAR", 200)
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
            End With


            ' "ZonaPadre": es para agrupar varias zonas de producción bajo una principal, por ejemplo "Fabrica" y bajo fábrica cortes, embolsado, envasado, paletizado...
            t = Model.AddTable(Db.Database, "", "P_ZonasProduccion", "ZonaProd")
            With t
                .AddColumn("ZonaProd", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Nombre", "VARCHAR", 60)
                .AddColumn("Orden", "INT")
                ' ZonaPadre has the same 15-character width as the ZonaProd key, so a parent is
                ' named by another row's key; no reference is declared.
                .AddColumn("ZonaPadre", "VARCHAR", 15)
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'TURNOS DE PRODUCCION 
            t = Model.AddTable(Db.Database, "", "P_TurnosProduccion", "TurnoProd")
            With t
                .AddColumn("TurnoProd", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Nombre", "VARCHAR", 60)
                .AddColumn("ZonaProd", "VARCHAR", 15)
                .AddColumn("Orden", "INT")
                ' Duracion_h is DECIMAL(5,2), for example 8.00 or 7.50 hours. Each shift can
                ' record up to five breaks, each a start TIME with a length in whole minutes.
                .AddColumn("Duracion_h", "DECIMAL", Nothing, 5, 2)
                .AddColumn("HoraInicio", "TIME")
                .AddColumn("HoraFin", "TIME")
                .AddColumn("HoraDescanso1", "TIME")
                .AddColumn("DuracionDescanso1_min", "INT")
                .AddColumn("HoraDescanso2", "TIME")
                .AddColumn("DuracionDescanso2_min", "INT")
                .AddColumn("HoraDescanso3", "TIME")
                .AddColumn("DuracionDescanso3_min", "INT")
                .AddColumn("HoraDescanso4", "TIME")
                .AddColumn("DuracionDescanso4_min", "INT")
                .AddColumn("HoraDescanso5", "TIME")
                .AddColumn("DuracionDescanso5_min", "INT")
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'ORDENES DE TRABAJO
            t = Model.AddTable(Db.Database, "", "P_OrdenTrabajo", "OrdenTrabajo")
            With t
                ' A work order carries its production order in OrdenProd, planned and actual
                ' kilograms of raw material and finished product, and PorcRendimiento as
                ' DECIMAL(6,2), at most 9999.99.
                .AddColumn("OrdenTrabajo", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Nombre", "VARCHAR", 60)
                .AddColumn("Estado", "VARCHAR", 20)
                .AddColumn("CodArticulo", "VARCHAR", 15)
                .AddColumn("Fecha", "DATETIME")
                .AddColumn("LineaProduccion", "VARCHAR", 15)
                .AddColumn("Orden", "INT")
                .AddColumn("DuracionPrevista_min", "INT")
                .AddColumn("FechaPrevActivacion", "DATETIME")
                .AddColumn("FechaActivacion", "DATETIME")
                .AddColumn("FechaFin", "DATETIME")
                .AddColumn("OrdenProd", "VARCHAR", 15)
                .AddColumn("FechaCalculo", "DATETIME")
                ' DECIMAL(12,2) holds up to 9999999999.99 kilograms with two decimals, the same
                ' width used for these totals in P_OrdenProd and P_Lotes.
                .AddColumn("kgMpPlan", "DECIMAL", Nothing, 12, 2)
                .AddColumn("kgPtPlan", "DECIMAL", Nothing, 12, 2)
                .AddColumn("kgMP", "DECIMAL", Nothing, 12, 2)
                .AddColumn("kgPT", "DECIMAL", Nothing, 12, 2)
                .AddColumn("PorcRendimiento", "DECIMAL", Nothing, 6, 2)
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'ORDENES DE PRODUCCION
            t = Model.AddTable(Db.Database, "", "P_OrdenProd", "OrdenProd")
            With t
                .AddColumn("OrdenProd", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Nombre", "VARCHAR", 60)
                ' For Plantilla and TipoOrden the trailing arguments add a third name, Nombre,
                ' after the referenced table and its key.
                .AddColumn("Plantilla", "VARCHAR", 15,,,,,,,, "P_Plantillas", "Plantilla", "Nombre")
                .AddColumn("TipoOrden", "VARCHAR", 10,,,,,,,, "P_TiposOrdenes", "TipoOrden", "Nombre")
                .AddColumn("Fecha", "DATETIME")
                .AddColumn("ZonaProd", "VARCHAR", 15)
                .AddColumn("TurnoProd", "VARCHAR", 15)
                .AddColumn("Proceso", "VARCHAR", 15) 'Sacrificio, Despiece, Envasado
                .AddColumn("Halal", "BIT")
                .AddColumn("FechaDeclaracionLote", "DATETIME")
                .AddColumn("FechaCierre", "DATETIME")
                .AddColumn("UsuarioCierre", "VARCHAR", 20)
                .AddColumn("FechaCalculo", "DATETIME")
                .AddColumn("kgMpPlan", "DECIMAL", Nothing, 12, 2)
                .AddColumn("kgPtPlan", "DECIMAL", Nothing, 12, 2)
                .AddColumn("kgMP", "DECIMAL", Nothing, 12, 2)
                .AddColumn("kgPT", "DECIMAL", Nothing, 12, 2)
                .AddColumn("PorcRendimiento", "DECIMAL", Nothing, 6, 2)
                .AddColumn("Estado", "VARCHAR", 20)
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'TIPOS DE LOTES 
            t = Model.AddTable(Db.Database, "", "P_LotesTipos", "TipoLote")
            With t
                .AddColumn("TipoLote", "VARCHAR", 10, 0, 0, True)
                .AddColumn("Nombre", "VARCHAR", 30)
                .AddColumn("Plantilla", "VARCHAR", 50)
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'LOTES 
            t = Model.AddTable(Db.Database, "", "P_Lotes", "IdLote")
            With t
                ' IdLote is the INT key. Lote is a separate 15-character code with no uniqueness
                ' declared here, so the same Lote text may appear on several rows.
                .AddColumn("IdLote", "INT", Nothing, 0, 0, True,,, True)
                .AddColumn("Lote", "VARCHAR", 15)
                .AddColumn("TipoLote", "VARCHAR", 10)
                .AddColumn("Fecha", "DATETIME")

                .AddColumn("Testigo", "VARCHAR", 7)

                .AddColumn("CodArtFinal", "VARCHAR", 7) 'Pues el que sea 

                .AddColumn("PaisOri", "VARCHAR", 3) 'Origen se rellena en la recepción 

                .AddColumn("PaisCri", "VARCHAR", 3)

                .AddColumn("PaisMat", "VARCHAR", 3) 'Se rellena con el pais de origen y se puede modificar en la produccióni
                .AddColumn("NrsMat", "VARCHAR", 20) 'Obligatorio en el despiece
                .AddColumn("FechaMat", "DATETIME") 'Obligatorio en el despiece
                .AddColumn("LoteMat", "VARCHAR", 15) 'Obligatorio en el despiece

                .AddColumn("PaisDes", "VARCHAR", 3) 'Obligatorio en el despiece
                .AddColumn("NrsDes", "VARCHAR", 20) 'Obligatorio en el despiece
                .AddColumn("FechaDes", "DATETIME") 'Obligatorio en el despiece
                .AddColumn("LoteDes", "VARCHAR", 15) 'Obligatorio en el despiece

                .AddColumn("IdOri", "VARCHAR", 20) 'Identifica el Id donde se ha hecho el lote

                .AddColumn("OrdenProd", "VARCHAR", 15) 'Orden de produccion que lo ha creado
                .AddColumn("OrdenTrabajo", "VARCHAR", 15) 'Orden trabajo que lo ha creado

                'Zona, se saca de la OP
                .AddColumn("ZonaProd", "VARCHAR", 15) 'Zona productiva que lo ha creado
                'Linea, se saca de la OT
                .AddColumn("LineaProduccion", "VARCHAR", 15) 'Linea productiva que lo ha creado
                'Turno, se saca de la OP 
                'En las cajas también va el turno, pues ahí, turno del día y de cuantuar se ENVIA QUIZÁ NO LO TENGA
                .AddColumn("TurnoProd", "VARCHAR", 15) 'Turno productivo que lo ha creado

                .AddColumn("Halal", "BIT")

                .AddColumn("FechaCalculo", "DATETIME")
                .AddColumn("kgMP", "DECIMAL", Nothing, 12, 2)
                .AddColumn("kgPT", "DECIMAL", Nothing, 12, 2)
                .AddColumn("PorcRendimiento", "DECIMAL", Nothing, 6, 2) 'Porcentaje rendimiento

                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With


            'LOTES ENCOLADOS
            t = Model.AddTable(Db.Database, "", "P_LotesEncolados", "IdEncolado")
            With t
                ' IdLote here is a plain INT matching the type of P_Lotes.IdLote, with no
                ' reference declared.
                .AddColumn("IdEncolado", "INT", Nothing, 0, 0, True,,, True)
                .AddColumn("Encolado", "VARCHAR", 15)
                .AddColumn("Nombre", "VARCHAR", 50)
                .AddColumn("IdLote", "INT")
                .AddColumn("LineaProdFinal", "VARCHAR", 15) 'Linea de producción de la Orden de Produccion
                .AddColumn("Tarifa", "VARCHAR", 15) 'Aquí estara si se llama Expres o Cliente VIP
                .AddColumn("PVP", "Decimal", Nothing, 12, 4) 'Se meterá con la orden de Cliente y solo Informará cuando éste sea paletizado. 
                .AddColumn("FechaEnvasado", "DATETIME")
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'CRITERIOS PARA CONCATENAR LOS LOTES
            t = Model.AddTable(Db.Database, "", "P_LotesCriterios", "IdCriterio")
            With t
                .AddColumn("IdCriterio", "INT", Nothing, 0, 0, True,,, True)
                .AddColumn("Criterio", "VARCHAR", 15)
                .AddColumn("Nombre", "VARCHAR", 50)
                ' CamposIguales is limited to 255 characters, while both conditions are unbounded
                ' TEXT.
                .AddColumn("CamposIguales", "VARCHAR", 255)
                .AddColumn("CondicionMantenerLote", "TEXT")
                .AddColumn("CondicionCambiarLote", "TEXT")
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With



            'OP FASES
            t = Model.AddTable(Db.Database, "", "P_OrdenProdFases", "OrdenProd,Plantilla,Fase")
            ' Has the shape of P_PlantillaFases with OrdenProd added in front of the key, so each
            ' order keeps its own rows per template phase. Coeficiente here has no "1" in the
            ' seventh position.
            With t
                .AddColumn("OrdenProd", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Plantilla", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Fase", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Nombre", "VARCHAR", 60)
                .AddColumn("Orden", "INT")
                .AddColumn("SoloEscanearMP", "BIT")
                .AddColumn("Coeficiente", "DECIMAL", Nothing, 8, 2)
                .AddColumn("Familia", "VARCHAR", 3)
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'OP LINEAS MATERIA PRIMA
            t = Model.AddTable(Db.Database, "", "P_OrdenProdMp", "OrdenProd,Plantilla,Fase,Linea,Detalle")
            With t
                .AddColumn("OrdenProd", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Plantilla", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Fase", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Linea", "INT", Nothing, 0, 0, True)
                .AddColumn("Detalle", "INT", Nothing, 0, 0, True)
                .AddColumn("ArtGen", "VARCHAR", 15)
                .AddColumn("Nombre", "VARCHAR", 60)
                .AddColumn("CodArticulo", "VARCHAR", 7)
                .AddColumn("Familia", "VARCHAR", 3)
                .AddColumn("Unidades", "DECIMAL", Nothing, 10, 4)
                .AddColumn("Peso_kg", "DECIMAL", Nothing, 10, 4)
                .AddColumn("Orden", "INT")
                .AddColumn("Destino", "VARCHAR", 10)
                .AddColumn("CodPedido", "VARCHAR", 15)
                .AddColumn("LineaPedido", "INT")
                .AddColumn("Cliente", "VARCHAR", 12)
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")


                ' Lote, the two countries and the slaughter date follow the audit columns.
                ' PaisOrigen and PaisCrianza are 2 characters here, while P_Lotes uses 3 for
                ' PaisOri and PaisCri.
                .AddColumn("Lote", "VARCHAR", 15)
                .AddColumn("PaisOrigen", "VARCHAR", 2)
                .AddColumn("PaisCrianza", "VARCHAR", 2)
                .AddColumn("FechaSacrificio", "DATETIME")

            End With

            'ORDENACION DE ENCAJADO
            t = Model.AddTable(Db.Database, "", "P_Ordenacion", "Id")
            ' Only Id is the key, so nothing here prevents two rows with the same customer type,
            ' customer, centre and article.
            With t
                .AddColumn("Id", "INT", Nothing, 0, 0, True,,, True)
                .AddColumn("TipoCliente", "VARCHAR", 2)
                .AddColumn("Cliente", "VARCHAR", 12)
                .AddColumn("Centro", "VARCHAR", 12)
                .AddColumn("CodArticulo", "VARCHAR", 7)
                .AddColumn("Orden", "INT")
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'OP LINEAS DE PT
            t = Model.AddTable(Db.Database, "", "P_OrdenProdPt", "OrdenProd,Plantilla,Fase,Linea,Detalle")
            ' Same five-part key as P_OrdenProdMp. Quantities come in four groups: the base
            ' Unidades/Cajas/Pales/Peso_kg, then the Prod, Prevision and Pedido variants. The
            ' Pales columns keep six decimals (DECIMAL(10,6), at most 9999.999999), so one box of
            ' a 48-box pallet, 1/48, is stored as 0.020833.
            With t
                .AddColumn("OrdenProd", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Plantilla", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Fase", "VARCHAR", 15, 0, 0, True)
                .AddColumn("Linea", "INT", Nothing, 0, 0, True)
                .AddColumn("Detalle", "INT", Nothing, 0, 0, True)
                ' CAMPOS PARA LA PRODUCCION A CLIENTES, TRASLADOS A PLANTAS, TRANSFORMADOS....etc.
                .AddColumn("Origen", "VARCHAR", 10) 'Clte, plan, ttra ...
                .AddColumn("ArtGen", "VARCHAR", 15)
                .AddColumn("Nombre", "VARCHAR", 60)
                .AddColumn("CodArticulo", "VARCHAR", 7)
                .AddColumn("Familia", "VARCHAR", 3)
                .AddColumn("Unidades", "DECIMAL", Nothing, 10, 4)
                .AddColumn("Cajas", "DECIMAL", Nothing, 10, 4)
                .AddColumn("Pales", "DECIMAL", Nothing, 10, 6)
                .AddColumn("Peso_kg", "DECIMAL", Nothing, 10, 4)
                .AddColumn("UnidadesProd", "DECIMAL", Nothing, 10, 4)
                .AddColumn("CajasProd", "DECIMAL", Nothing, 10, 4)
                .AddColumn("PalesProd", "DECIMAL", Nothing, 10, 6)
                .AddColumn("kgProd", "DECIMAL", Nothing, 10, 4)
                .AddColumn("UdPrevision", "DECIMAL", Nothing, 10, 4)
                .AddColumn("CajasPrevision", "DECIMAL", Nothing, 10, 4)
                .AddColumn("PalesPrevision", "DECIMAL", Nothing, 10, 6)
                .AddColumn("kgPrevision", "DECIMAL", Nothing, 10, 4)
                .AddColumn("UdPedido", "DECIMAL", Nothing, 10, 4)
                .AddColumn("CajasPedido", "DECIMAL", Nothing, 10, 4)
                .AddColumn("PalesPedido", "DECIMAL", Nothing, 10, 6)
                .AddColumn("kgPedido", "DECIMAL", Nothing, 10, 4)
                .AddColumn("Orden", "INT")
                .AddColumn("Destino", "VARCHAR", 10)
                .AddColumn("CodPedido", "VARCHAR", 15)
                .AddColumn("LineaPedido", "INT")
                .AddColumn("FechaEntrega", "DATETIME")
                .AddColumn("TipoCliente", "VARCHAR", 2)
                .AddColumn("Cliente", "VARCHAR", 12)
                .AddColumn("Centro", "VARCHAR", 12)
                ' OrdenTrabajo and Linea_OT tie the line to a work order. Recursos is 10
                ' characters here, against 15 in P_RecursosTiempos.
                .AddColumn("OrdenTrabajo", "VARCHAR", 15)
                .AddColumn("Linea_OT", "INT")
                .AddColumn("LineaProduccion", "VARCHAR", 15)
                .AddColumn("Recursos", "VARCHAR", 10)
                .AddColumn("Personas", "INT")
                .AddColumn("kg_Minuto", "DECIMAL", Nothing, 8, 4)
                .AddColumn("HoraPrevista", "TIME")
                .AddColumn("FechaPrevista", "DATETIME")
                .AddColumn("Estado", "VARCHAR", 20)
                .AddColumn("FechaGeneracionPalets", "DATETIME")
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'PALETS AUTOMATICOS
            t = Model.AddTable(Db.Database, "", "P_PaletsAut", "IdPalet")
            With t
                ' IdPalet is the INT key. IdGeneracion and IdPareja are plain INTs of the same
                ' type, and CajasRecibeDePareja counts boxes as an INT.
                .AddColumn("IdPalet", "INT", Nothing, 0, 0, True,,, True)
                ' 18 characters is the length of a GS1 SSCC, the serial shipping container code.
                .AddColumn("SSCC", "VARCHAR", 18)
                .AddColumn("OrdenProd", "VARCHAR", 15)
                .AddColumn("FechaProd", "DATETIME")
                .AddColumn("OrdenTrabajo", "VARCHAR", 15)
                .AddColumn("LineaProduccion", "VARCHAR", 15)
                .AddColumn("LineaProduccionPlan", "VARCHAR", 15)
                .AddColumn("Estado", "VARCHAR", 12)
                .AddColumn("IdGeneracion", "INT")
                .AddColumn("IdPareja", "INT")
                .AddColumn("CodArticulo", "VARCHAR", 15)
                .AddColumn("NombreArticulo", "VARCHAR", 50)
                .AddColumn("CodPedido", "VARCHAR", 15)
                .AddColumn("LineaPedido", "INT")
                .AddColumn("TipoCliente", "VARCHAR", 2)
                .AddColumn("FechaEntrega", "DATETIME")
                .AddColumn("Cliente", "VARCHAR", 12)
                .AddColumn("Centro", "VARCHAR", 12)
                .AddColumn("Plataforma", "VARCHAR", 50)
                .AddColumn("TipoPalet", "VARCHAR", 12)
                .AddColumn("TipoCaja", "VARCHAR", 12)
                .AddColumn("UdCaja", "INT")
                .AddColumn("CajasPalet", "INT")
                .AddColumn("CajasTorre", "INT")
                .AddColumn("UnidadesPrevistas", "INT")
                .AddColumn("NumCajasPrevistas", "INT")
                .AddColumn("NumCajasLeidas", "INT")
                ' The planned, read and final box counts are separate INT columns, so each stage
                ' keeps its own figure alongside CajasFaltan and CajasVacias.
                .AddColumn("NumCajasFinales", "INT")
                .AddColumn("FechaInicioPalet", "DATETIME")
                .AddColumn("FechaFinLecturas", "DATETIME")
                .AddColumn("FechaFinPalet", "DATETIME")
                .AddColumn("Id", "VARCHAR", 13)
                .AddColumn("CajasFaltan", "INT")
                .AddColumn("CajasVacias", "INT")
                .AddColumn("Orden", "INT")
                .AddColumn("Picos", "BIT")
                .AddColumn("CajasIncompletas", "BIT")
                .AddColumn("CajasRecibeDePareja", "INT")
                .AddColumn("FechaActPlani", "DATETIME")
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With

            'PALETS AUTOMATICOS
            t = Model.AddTable(Db.Database, "", "P_PaletsAutLin", "IdLinea")
            With t
                .AddColumn("IdLinea", "INT", Nothing, 0, 0, True,,, True)
                ' IdPalet is a plain INT matching P_PaletsAut.IdPalet, with no reference declared.
                ' Each line holds a Datamatrix text of up to 120 characters, up to three
                ' 30-character box ids and NumCajas.
                .AddColumn("IdPalet", "INT")
                .AddColumn("Datamatrix", "VARCHAR", 120)
                .AddColumn("IdCaja1", "VARCHAR", 30)
                .AddColumn("IdCaja2", "VARCHAR", 30)
                .AddColumn("IdCaja3", "VARCHAR", 30)
                .AddColumn("NumCajas", "INT")
                .AddColumn("Lote", "VARCHAR", 15)
                .AddColumn("FechaEnvasado", "DATETIME")
                .AddColumn("Orden", "INT")
                .AddColumn("UsuarioCrea", "VARCHAR", 20)
                .AddColumn("FechaCrea", "DATETIME")
                .AddColumn("UsuarioAnulacion", "VARCHAR", 20)
                .AddColumn("FechaAnulacion", "DATETIME")
                .AddColumn("UsuarioModifica", "VARCHAR", 20)
                .AddColumn("FechaModifica", "DATETIME")
                .AddColumn("Observaciones", "TEXT")
            End With
#End Region 'FIN DE TABLAS


            ' sErrores starts with one empty element. After Model.Check, whatever lines the array
            ' holds are appended to ListaLog when a list is given.
            Dim sErrores() As String = {""}
            ' When Check returns True, the messages are logged and the result comes from
            ' DB_ComprobarRestricciones, which returns True even if its ALTER TABLE fails. When
            ' Check returns False, the method returns True at once, without logging sErrores or
            ' running the constraint step.
            If Model.Check(sErrores) Then
                If ListaLog IsNot Nothing Then SW.Form.Control.List.AgregarLineas(ListaLog, sErrores)
                Return DB_ComprobarRestricciones()
            Else
                Return True
            End If

        Catch ex As Exception

            ' Any exception while declaring or checking the model is reported and gives False;
            ' ListaLog receives nothing in that case.
            MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the same modal-or-MDI choice as WinPantallaEncajado: Nothing for frmPadre gives a
    ''' blocking dialog, while a parent gives a modeless MDI child and an immediate True.
    ''' </summary>
    Public Function WinPantallaPlanMateriaPrima(frmPadre As System.Windows.Forms.Form) As Boolean
        Try

            Dim frm As New FrmPlanMateriaPrima(Me)
            If frmPadre Is Nothing Then
                frm.ShowDialog()
            Else
                ' The same MDI-container requirement applies here: a parent that is not an MDI
                ' container makes the assignment throw, which ends in False.
                frm.MdiParent = frmPadre
                frm.Show()
            End If
            Return True
        Catch ex As Exception

            MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Always modal, so it returns after the weighing form closes. An empty sscc is passed through
    ''' unchanged, and the third constructor argument is always False.
    ''' </summary>
    Public Function WinPantallaPesajePalets(Optional sscc As String = "") As Boolean
        Try

            Dim frm As New FPesajePalets(Me, sscc, False)
            frm.ShowDialog()
            Return True
        Catch ex As Exception

            MostrarError(ex, "")
            Return False
        End Try
    End Function

    Public Function WinPantallaPaletizadoAutomatico() As Boolean
        Try
            ' A new FrmFormularioTab is created on every call and is not Nothing, so the
            ' palletising form is attached to it as an MDI child and shown inside it.
            Dim FrmPadre As New StrTrazaCore.FrmFormularioTab
            Dim frm As New FrmPaletizadoAutomatico(Me)
            If FrmPadre Is Nothing Then
                frm.ShowDialog()
            Else
                frm.MdiParent = FrmPadre
                frm.Show()
            End If
            ' ShowDialog on the container blocks here, so the caller regains control and gets True
            ' only after the whole tab window has been closed.
            FrmPadre.ShowDialog()
            Return True
        Catch ex As Exception

            MostrarError(ex, "")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Starts a new despiece order. It reads the non-cancelled order types with Tipo='D' ordered by
    ''' code, and stops with a message and False if there are none. Otherwise it passes a TipoOrden
    ''' filter to OrdenesProd.WinPantallaNuevo. Whether one or several types match, the filter uses
    ''' the first row's first column: with types D01 and D02 the filter becomes TipoOrden= followed
    ''' by Db.ToSql("D01").
    ''' </summary>
    Public Function WinPantallaNuevaDespiece() As Boolean
        Try


            ' The brace tokens are passed as written in the filter and ordering arguments; only
            ' the literal Tipo='D' distinguishes this method from the corte and trabucado ones.
            Dim dt As DataTable = OrdenesProd.TiposOrden.DataTable(, "{OmitirAnulados} AND Tipo='D'", "{CampoCodigo}", False)
            ' A Nothing result and an empty table are handled alike: a message and False, without
            ' opening anything.
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                MsgBox("No hay tipos de órdenes de despiece")
                Return False
            End If
            Dim filtroTipoOrden As String = ""
            If dt.Rows.Count = 1 Then
                ' The first column of the first row is taken as the order-type code, so this
                ' relies on DataTable returning the code as column 0.
                Dim tipoOrden As String = dt.Rows(0)(0).ToString
                filtroTipoOrden = $"TipoOrden={Db.ToSql(tipoOrden)}"
            Else
                Dim tipoOrden As String = dt.Rows(0)(0).ToString
                filtroTipoOrden = $"TipoOrden={Db.ToSql(tipoOrden)}"
            End If

            ' Only the fifth argument is supplied, the first is Nothing and the others keep their
            ' defaults. True is returned once WinPantallaNuevo returns, whatever it did.
            OrdenesProd.WinPantallaNuevo(Nothing, , , , filtroTipoOrden)
            Return True
        Catch ex As Exception

            MostrarError(ex, "")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Same flow as WinPantallaNuevaDespiece, for order types with Tipo='C' and with its own
    ''' message when none exist.
    ''' </summary>
    Public Function WinPantallaNuevaOrdenCorte() As Boolean
        Try


            Dim dt As DataTable = OrdenesProd.TiposOrden.DataTable(, "{OmitirAnulados} AND Tipo='C'", "{CampoCodigo}", False)
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                MsgBox("No hay tipos de órdenes de corte")
                Return False
            End If
            Dim filtroTipoOrden As String = ""
            If dt.Rows.Count = 1 Then
                ' As in the despiece case, the first returned code becomes the filter whether one
                ' or several corte types match.
                Dim tipoOrden As String = dt.Rows(0)(0).ToString
                filtroTipoOrden = $"TipoOrden={Db.ToSql(tipoOrden)}"
            Else
                Dim tipoOrden As String = dt.Rows(0)(0).ToString
                filtroTipoOrden = $"TipoOrden={Db.ToSql(tipoOrden)}"
            End If

            OrdenesProd.WinPantallaNuevo(Nothing, , , , filtroTipoOrden)
            Return True
        Catch ex As Exception

            MostrarError(ex, "")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Same flow as WinPantallaNuevaDespiece, for order types with Tipo='T' and with its own
    ''' message when none exist.
    ''' </summary>
    Public Function WinPantallaNuevaOrdenTrabucado() As Boolean
        Try


            Dim dt As DataTable = OrdenesProd.TiposOrden.DataTable(, "{OmitirAnulados} AND Tipo='T'", "{CampoCodigo}", False)
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                MsgBox("No hay tipos de órdenes de trabucado")
                Return False
            End If
            Dim filtroTipoOrden As String = ""
            If dt.Rows.Count = 1 Then
                Dim tipoOrden As String = dt.Rows(0)(0).ToString
                filtroTipoOrden = $"TipoOrden={Db.ToSql(tipoOrden)}"
            Else
                Dim tipoOrden As String = dt.Rows(0)(0).ToString
                filtroTipoOrden = $"TipoOrden={Db.ToSql(tipoOrden)}"
            End If

            OrdenesProd.WinPantallaNuevo(Nothing, , , , filtroTipoOrden)
            Return True
        Catch ex As Exception

            MostrarError(ex, "")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Opens the decision-point form modally. True only means it opened and closed without an
    ''' exception.
    ''' </summary>
    Public Function IniciarPuntosDeDecision() As Boolean
        Try

            Dim frm As New XF_PuntosDecision(Me)
            frm.ShowDialog()
            Return True
        Catch ex As Exception

            MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds the single foreign key from P_ArtGenerico.TipoBasico to P_ArtBasico.TipoBasico by raw
    ''' SQL. DB_ComprobarEstructura calls it after the model check, so both tables are declared by
    ''' then.
    ''' </summary>
    Private Function DB_ComprobarRestricciones() As Boolean
        Try

            ' The constraint name is fixed, so once a run has created it, later runs try to add a
            ' constraint that already exists. The inner Try swallows that and any other failure of
            ' Execute.
            Dim sql As String = "ALTER TABLE P_ArtGenerico ADD CONSTRAINT FK_P_ArtGenerico_TipoBasico FOREIGN KEY (TipoBasico) REFERENCES P_ArtBasico(TipoBasico)"
            Try
                Db.Execute(sql, False)

            Catch ex As Exception

            End Try

            ' Reached whether or not the ALTER TABLE succeeded, so True does not confirm that the
            ' constraint exists.
            Return True
        Catch ex As Exception


            ' Unlike the other methods of this class, this Catch reports nothing through
            ' MostrarError and simply returns False.
            Return False
        End Try
    End Function
End Class
