Imports StrMaestroDX
Imports VALRITO.Data
Imports VALRITO.Types

Partial Public Class __Core

    Partial Public Class __Empresa

        Partial Public Class __Produccion

            ''' <summary>The product lines of the production orders (P_OrdenProdPt), found by OrdenProd,Plantilla,Fase,Linea,Detalle.</summary>
            Partial Public Class __OrdenProdPt
                Inherits __MaestroCore

                ''' <summary>The states of a line, in the order they are reached (a lower one is less advanced).</summary>
                Public Enum Estados
                    Inicio
                    Pendiente
                    OT_GENERADA
                    OT_EnProduccion
                    Finalizada
                    TERMINADO_ROTO
                End Enum

                Public Sub New(Core As __Core)
                    MyBase.New(Core, "P_OrdenProdPt", "OPT", "OrdenProd,Plantilla,Fase,Linea,Detalle", "Nombre", "Producto de las órdenes")
                    CampoOrden = "Orden"
                End Sub

                ''' <summary>The state of its stored name (any case); an unknown name is Inicio.</summary>
                Public Shared Function __DimeEstadoDadoNombre(Nombre As String) As Estados
                    Dim e As Estados
                    If [Enum].TryParse(If(Nombre, "").Trim(), True, e) Then Return e
                    Return Estados.Inicio
                End Function

                ''' <summary>
                ''' A new line (Filtro: the values it starts with) starts Pendiente, as the order's other new lines do, and saved with
                ''' no name takes its article's, as the lines from orders have it.
                ''' </summary>
                Public Overrides Function WinPantallaNuevo(Optional ByRef NuevoId As Integer = -1, Optional ByRef CodigoNuevo As String = "", Optional Tabs() As String = Nothing,
                                                           Optional CamposTab() As String = Nothing, Optional Filtro As String = "") As DialogResult
                    Dim r = MyBase.WinPantallaNuevo(NuevoId, CodigoNuevo, Tabs, CamposTab, If(Filtro = "", "", Filtro & " AND ") & "Estado=" & Db.ToSql(Estados.Pendiente.ToString()))
                    If r = DialogResult.OK AndAlso ValorCampo_s(CodigoNuevo, "Nombre") = "" Then
                        Actualizar(CodigoNuevo, {"Nombre"}, {_core.Empresa.Articulos.DimeNombre(ValorCampo_s(CodigoNuevo, "CodArticulo"))})
                    End If
                    Return r
                End Function

            End Class

            ''' <summary>The lots (P_Lotes), the lot labels queued to the labellers, and the rules that change a line's lot.</summary>
            Partial Public Class __Lotes
                Inherits __MaestroCore

                Public Sub New(Core As __Core)
                    MyBase.New(Core, "P_Lotes", "L", "IdLote", "Lote", "Lotes", True, "IdLote")
                    LotesEncolados = New __LotesEncolados(Core)
                    LotesUI = New __LotesUI(Core)
                    CriteriosCambioLote = New __CriteriosCambioLote(Core)
                End Sub

                Public ReadOnly Property LotesEncolados As __LotesEncolados
                Public ReadOnly Property LotesUI As __LotesUI
                Public ReadOnly Property CriteriosCambioLote As __CriteriosCambioLote

                ''' <summary>A column of the lot IdLote.</summary>
                Public Function DimeValor(IdLote As Object, Campo As String) As Object
                    Return ValorCampo(IdLote, Campo)
                End Function

                ''' <summary>The id of the lot with this number (the latest one), "" when there is none.</summary>
                Public Function DimeIdLoteTrz(Lote As String) As String
                    Return DataRow_.GetValue_s(Db.GetQueryValueWithParameters("SELECT MAX(IdLote) FROM P_Lotes WHERE Lote=@p0", Lote))
                End Function

                ''' <summary>The current lot of the line for the work order (its latest one, "" when none); Fila gets its row.</summary>
                Public Function DimeLoteLinea(LoteOrigen As String, LineaProduccion As String, Optional ByRef Fila As DataRow = Nothing) As String
                    Fila = Db.GetDataTableWithParameters("SELECT * FROM P_Lotes WHERE LineaProduccion=@p0 AND COALESCE(OrdenTrabajo,'')=@p1 AND FechaAnulacion IS NULL ORDER BY IdLote DESC",
                                                         LineaProduccion, If(LoteOrigen, "")).Rows.Cast(Of DataRow)().FirstOrDefault()
                    Return If(Fila Is Nothing, "", DataRow_.GetValue_s(Fila("Lote")))
                End Function

                ''' <summary>The columns of a lot that its traceability data give.</summary>
                Friend Shared Function ValoresLote(Datos As DatosTrazabilidad) As Dictionary(Of String, Object)
                    Return New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {
                        {"CodArtFinal", Datos.CodArtFinal}, {"Halal", Datos.Halal}, {"PaisOri", Datos.PaisOrigen}, {"PaisCri", Datos.PaisCrianza},
                        {"PaisMat", Datos.PaisSacrificio}, {"NrsMat", Datos.NrsMatadero}, {"FechaMat", Datos.FechaMatanza}, {"PaisDes", Datos.PaisDespiece},
                        {"NrsDes", Datos.NrsDespiece}, {"FechaDes", Datos.FechaProd}, {"LoteDes", Datos.Lote}, {"IdMpCambioLote", Datos.IdMP}}
                End Function

                ''' <summary>
                ''' A new lot of the line for the order and work order, with the traceability data given: its number the last digit
                ''' of the year, the day of the year and the lot of the day (two digits). Lote and IdLote get it.
                ''' </summary>
                Public Function GenerarNuevoLote(Proceso As String, s1 As String, LineaProduccion As String, Datos As DatosTrazabilidad, OrdenProd As String, OrdenTrabajo As String,
                                                 s2 As String, ByRef Lote As String, ByRef IdLote As Integer) As Boolean
                    Dim hoy = Date.Today
                    Dim op = _core.Empresa.Produccion.OP.DataRow(OrdenProd)
                    Dim v = ValoresLote(Datos)
                    For Each k In v.Keys.ToList()
                        If TypeOf v(k) Is Date AndAlso CDate(v(k)) = Nothing Then v(k) = "NULL"
                    Next
                    v("Lote") = Right(hoy.Year.ToString(), 1) & SL.Datos.Fecha.DiaJuliano_s(hoy) & Format(_core.Empresa.Contadores.DimeNumero("Lotes", Format(hoy, "yyyyMMdd")), "00")
                    v("TipoLote") = Proceso
                    v("Fecha") = Date.Now
                    v("OrdenProd") = OrdenProd
                    v("OrdenTrabajo") = OrdenTrabajo
                    v("LineaProduccion") = LineaProduccion
                    v("ZonaProd") = If(op Is Nothing, _core.ZonaProd, DataRow_.GetValue_s(op("ZonaProd")))
                    v("TurnoProd") = If(op Is Nothing, "NULL", op("TurnoProd"))
                    Dim fila = Nuevo(v.Keys.ToArray(), v.Values.ToArray())
                    If fila Is Nothing Then Return False
                    Lote = DataRow_.GetValue_s(fila("Lote"))
                    IdLote = DataRow_.GetValue_int(fila("IdLote"))
                    Return True
                End Function

                Partial Public Class __LotesEncolados
                    Inherits __MaestroCore

                    Public Sub New(Core As __Core)
                        MyBase.New(Core, "P_LotesEncolados", "LE", "IdEncolado", "Nombre", "Lotes encolados", True, "IdEncolado")
                    End Sub

                    Public Function DimeValor(IdEncolado As Object, Campo As String) As Object
                        Return ValorCampo(IdEncolado, Campo)
                    End Function
                    Public Function DimeIdEncolado(Lote As String) As Integer
                        Return DataRow_.GetValue_int(Db.GetQueryValueWithParameters("SELECT MAX(IdEncolado) FROM P_LotesEncolados WHERE Nombre=@p0", Lote))
                    End Function
                End Class

                Public Class __LotesUI
                    Private ReadOnly _core As __Core
                    Public Sub New(Core As __Core)
                        _core = Core
                    End Sub

                    ''' <summary>
                    ''' The lots of the list ("lot xBoxes" each) with their boxes and units: in the list's order each takes its boxes (and
                    ''' their units, full boxes) up to those still left on the pallet, the last lot the boxes and units left; a lot left
                    ''' with no box drops out, but the first of a pallet of no boxes. Traza tells when the list's boxes are not the pallet's.
                    ''' </summary>
                    Public Function CalcularArrayLotes(Lista As DevExpress.XtraEditors.ListBoxControl, Cajas As Integer, Unidades As Integer, ByRef Lotes As String(),
                                                       ByRef CajasLote As Integer(), ByRef UnidadesLote As Integer(), UnidadesCaja As Integer, ByRef Traza As String) As Boolean
                        Dim items = Enumerable.Range(0, Lista.Items.Count).Select(Function(i) Lista.Items(i).ToString()).ToArray()
                        Lotes = items.Select(Function(t) SL.Datos.VCad(t, " x")).ToArray()
                        CajasLote = items.Select(Function(t) CInt(Val(t.Substring(Math.Max(0, t.LastIndexOf(" x") + 2))))).ToArray()
                        Traza = If(Lotes.Length = 0 OrElse CajasLote.Sum() = Cajas, "", "Las cajas de los lotes (" & CajasLote.Sum() & ") no son las del palet (" & Cajas & ")")
                        Dim leidos = Lotes, puestas = Repartir(CajasLote, Cajas)
                        Dim conCajas = Enumerable.Range(0, puestas.Length).Where(Function(i) puestas(i) > 0 OrElse (i = 0 AndAlso Cajas = 0)).ToArray()
                        Lotes = conCajas.Select(Function(i) leidos(i)).ToArray()
                        CajasLote = conCajas.Select(Function(i) puestas(i)).ToArray()
                        UnidadesLote = Repartir(CajasLote.Select(Function(c) c * UnidadesCaja).ToArray(), Unidades)
                        Return Traza = ""
                    End Function

                    ''' <summary>Each amount asked for, in order, at most what is still left of Total; the last takes the rest.</summary>
                    Private Shared Function Repartir(Pedidas As Integer(), Total As Integer) As Integer()
                        Dim r = CType(Pedidas.Clone(), Integer())
                        For i = 0 To r.Length - 1
                            r(i) = If(i = r.Length - 1, Total, Math.Min(r(i), Total))
                            Total -= r(i)
                        Next
                        Return r
                    End Function
                End Class

                ''' <summary>
                ''' The criteria that change the lot of a line (P_LotesCriterios): a new lot when the raw material differs from the
                ''' lot in a column of CamposIguales or the lot meets CondicionCambiarLote, unless it meets CondicionMantenerLote
                ''' (conditions in SQL on the lot's row).
                ''' </summary>
                Public Class __CriteriosCambioLote
                    Private ReadOnly _core As __Core
                    Public Sub New(Core As __Core)
                        _core = Core
                    End Sub

                    ''' <summary>Whether the raw material of Datos needs a new lot on the line for the work order LoteOrigen; Lote and Fila get the current one.</summary>
                    Public Function HayCambioLote(LoteOrigen As String, LineaProduccion As String, Datos As DatosTrazabilidad, ByRef Lote As String, ByRef Fila As DataRow) As Boolean
                        Lote = _core.Empresa.Produccion.Lotes.DimeLoteLinea(LoteOrigen, LineaProduccion, Fila)
                        If Fila Is Nothing Then Return True
                        Dim actual = Fila
                        Dim nuevo = __Lotes.ValoresLote(Datos)
                        Dim cumple = Function(c As String) c.Trim() <> "" AndAlso DataRow_.GetValue_int(_core.Db.GetQueryValueWithParameters(
                                         "SELECT COUNT(*) FROM P_Lotes WHERE IdLote=@p0 AND (" & c & ")", actual("IdLote"))) > 0
                        For Each c As DataRow In _core.Db.GetDataTable("SELECT CamposIguales, CondicionMantenerLote, CondicionCambiarLote FROM P_LotesCriterios WHERE FechaAnulacion IS NULL").Rows
                            Dim distinto = DataRow_.GetValue_s(c(0)).Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) x.Trim()).
                                Any(Function(k) Not Igual(actual(k), If(nuevo.ContainsKey(k), nuevo(k), Nothing)))
                            If (distinto OrElse cumple(DataRow_.GetValue_s(c(2)))) AndAlso Not cumple(DataRow_.GetValue_s(c(1))) Then Return True
                        Next
                        Return False
                    End Function

                    ''' <summary>A lot's value and the raw material's: no value, "" and an empty date are the same; dates by their day.</summary>
                    Private Shared Function Igual(a As Object, b As Object) As Boolean
                        If TypeOf b Is Date OrElse IsDate(a) Then Return If(IsDate(a), CDate(a).Date, Nothing) = If(IsDate(b), CDate(b).Date, Nothing)
                        If TypeOf b Is Boolean Then Return DataRow_.GetValue_bool(a) = CBool(b)
                        Return DataRow_.GetValue_s(a).Trim() = DataRow_.GetValue_s(b).Trim()
                    End Function
                End Class
            End Class

            ''' <summary>The pallets the robot palletiser makes (P_PaletsAut) and their lines.</summary>
            Partial Public Class __PaletsAut
                Inherits __MaestroCore

                Public Enum EstadosPalet
                    Preparando
                    SinPreparar
                    EnCalentamiento
                    Pendiente
                    Iniciado
                    Sacado_del_Palet
                    Cerrado
                    Provisional
                    Finalizado
                    FinalizadoSinPareja
                    Email
                    Exportado
                    Cancelado
                    EnProceso
                End Enum

                Public Enum ProcedimientoGeneracionPalets
                    PorArticulo
                    PorPedido
                    PorSegmentoPlanificacion
                End Enum

                Public Sub New(Core As __Core)
                    MyBase.New(Core, "P_PaletsAut", "PA", "IdPalet", "CodArticulo", "Palets automáticos", True, "IdPalet")
                    Lineas = New __MaestroCore(Core, "P_PaletsAutLin", "PAL", "IdLinea", "IdPalet", "Líneas de palets automáticos", True, "IdLinea")
                End Sub

                Public ReadOnly Property Lineas As __MaestroCore
                Public Property PlantillaSincroIniPalet As String = ""
                Public Property PlantillaSincroIncrPalet As String = ""
                Public Property PlantillaSincroFinPalet As String = ""

                Public Function DimeEstadoPalet(IdPalet As Integer) As EstadosPalet
                    Return DimeEstadoPalet(ValorCampo_s(IdPalet, "Estado"))
                End Function
                Public Function DimeEstadoPalet(Estado As String) As EstadosPalet
                    Dim e As EstadosPalet
                    If [Enum].TryParse(If(Estado, "").Trim(), True, e) Then Return e
                    Return EstadosPalet.Pendiente
                End Function
                Public Function CambiarEstadoPalet(IdPalet As Integer, Estado As EstadosPalet) As Boolean
                    Return Actualizar(IdPalet, {"Estado"}, {Estado.ToString()})
                End Function
            End Class

            ''' <summary>The production processes (P_Procesos) and the kind of transformation each does.</summary>
            Public Class __Procesos
                Inherits __MaestroCore
                Public Sub New(Core As __Core)
                    MyBase.New(Core, "P_Procesos", "PR", "Proceso", "Nombre", "Procesos")
                End Sub
                ''' <summary>The process chosen in a list ("" when none).</summary>
                Public Function SeleccionarProceso() As String
                    Return WinPantallaSeleccionarCodigo("{Codigo},{Nombre},TipoTransformacion", "Seleccione el proceso", False, "{OmitirAnulados}")
                End Function
            End Class

            ''' <summary>The machines of each line (P_Maquinas), with the address of those that have one.</summary>
            Public Class __Maquinas
                Inherits __MaestroCore
                Public Sub New(Core As __Core)
                    MyBase.New(Core, "P_Maquinas", "M", "Maquina", "Nombre", "Máquinas")
                End Sub
                ''' <summary>The first machine of the line of the type (its code); Nombre and Ip get its name and address. "" when there is none.</summary>
                Public Function DimeMaquina(LineaProduccion As String, TipoMaquina As String, Optional ByRef Nombre As String = "", Optional ByRef Ip As String = "") As String
                    Dim dr = Db.GetDataTableWithParameters("SELECT Maquina, Nombre, IP FROM P_Maquinas WHERE LineaProduccion=@p0 AND TipoMaquina=@p1 AND FechaAnulacion IS NULL ORDER BY Maquina",
                                                           LineaProduccion, TipoMaquina).Rows.Cast(Of DataRow)().FirstOrDefault()
                    If dr Is Nothing Then Return ""
                    Nombre = DataRow_.GetValue_s(dr("Nombre"))
                    Ip = DataRow_.GetValue_s(dr("IP"))
                    Return DataRow_.GetValue_s(dr("Maquina"))
                End Function
            End Class

            ''' <summary>The box and pallet types (TB_TIPOS_CAJA) and their number in the robot.</summary>
            Public Class __TiposCaja
                Inherits __MaestroCore
                Public Sub New(Core As __Core)
                    MyBase.New(Core, "TB_TIPOS_CAJA", "TC", "CODIGO", "NOMBRE", "Tipos de caja", False)
                End Sub
                Public Function DimeNumCajaRobot(TipoCaja As String) As Integer
                    Return ValorCampo_int(TipoCaja, "NumCajaRobot")
                End Function
                ''' <summary>The box type with this robot number ("" when none); CajasTorre gets its boxes per tower.</summary>
                Public Function DimeTipoCaja(NumCajaRobot As Integer, Optional s As String = "", Optional ByRef CajasTorre As Integer = 0) As String
                    Dim dr = get_Registro_C("NumCajaRobot=" & NumCajaRobot)
                    If dr Is Nothing Then Return ""
                    CajasTorre = DataRow_.GetValue_int(dr("CajasTorre"))
                    Return DataRow_.GetValue_s(dr("CODIGO"))
                End Function
            End Class

            ''' <summary>The ageing tubes (P_Tubos) and their reservations.</summary>
            Public Class __Tubos
                Inherits __MaestroCore
                Public Sub New(Core As __Core)
                    MyBase.New(Core, "P_Tubos", "TU", "Tubo", "Nombre", "Tubos")
                    TubosReservas = New __TubosReservas(Core)
                End Sub
                Public ReadOnly Property TubosReservas As __TubosReservas
                Public Function DimeId(CodTubo As String) As Integer
                    Return ValorCampo_int(CodTubo, "IdTubo")
                End Function
                Public Class __TubosReservas
                    Private ReadOnly _core As __Core
                    Public Sub New(Core As __Core)
                        _core = Core
                    End Sub
                    ''' <summary>Reserves the element for the tube (P_TubosReservas), replacing any reservation it had; False (and why, in Log) when there is no such element.</summary>
                    Public Function ForzarReserva(IdElemento As String, IdTubo As Integer, Log As SW.FListaMensajes) As Boolean
                        If Not _core.Empresa.ProduccionElementos.Existe(IdElemento) Then
                            Log?.NuevaLinea("No existe el elemento " & IdElemento)
                            Return False
                        End If
                        _core.Db.ExecuteWithParameters("DELETE FROM P_TubosReservas WHERE IdElemento=@p0", IdElemento)
                        Return _core.Db.ExecuteWithParameters("INSERT INTO P_TubosReservas (IdElemento, IdTubo, Fecha) VALUES (@p0, @p1, @p2)", IdElemento, IdTubo, Date.Now) > 0
                    End Function
                    ''' <summary>Takes the element's reservation away; False (and why, in Log) when it had none.</summary>
                    Public Function EliminarReserva(IdElemento As String, Log As SW.FListaMensajes) As Boolean
                        If _core.Db.ExecuteWithParameters("DELETE FROM P_TubosReservas WHERE IdElemento=@p0", IdElemento) > 0 Then Return True
                        Log?.NuevaLinea("El elemento " & IdElemento & " no tenía tubo reservado")
                        Return False
                    End Function
                End Class
            End Class

            ''' <summary>
            ''' The restrictions on what may enter a process (P_Restricciones): SQL conditions on the element that each must meet,
            ''' where {Key} takes the value of the line Key=value of the texts given (values as SQL literals).
            ''' </summary>
            Public Class __Restricciones
                Private ReadOnly _core As __Core
                Public Sub New(Core As __Core)
                    _core = Core
                End Sub

                ''' <summary>Whether the element Id meets every restriction of the type Tipo.</summary>
                Public Function ComprobarRestricciones(Tipo As String, Id As String, ByRef Ristras As String) As Boolean
                    Dim claves As New List(Of String), valores As New List(Of Object) From {Id}
                    For Each l In If(Ristras, "").Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                        Dim v = l
                        claves.Add(SL.Datos.VCad(v, "="))
                        valores.Add(If(v.StartsWith("'") AndAlso v.EndsWith("'") AndAlso v.Length > 1, v.Substring(1, v.Length - 2).Replace("''", "'"), v))
                    Next
                    For Each r As DataRow In _core.Db.GetDataTableWithParameters("SELECT Condicion FROM P_Restricciones WHERE Tipo=@p0", Tipo).Rows
                        Dim c = DataRow_.GetValue_s(r(0))
                        For i = 0 To claves.Count - 1
                            c = c.Replace("{" & claves(i) & "}", "@p" & (i + 1))
                        Next
                        If DataRow_.GetValue_int(_core.Db.GetQueryValueWithParameters("SELECT COUNT(*) FROM ELEM_RECEPCION WHERE ID=@p0 AND (" & c & ")", valores.ToArray())) = 0 Then Return False
                    Next
                    Return True
                End Function
            End Class

            ''' <summary>Reads GS1-128 codes (the boxes' labels).</summary>
            Partial Public Class __Ean128
                Private ReadOnly _core As __Core
                Public Sub New(Core As __Core)
                    _core = Core
                End Sub
            End Class

            Partial Public Class __EncajadoIdCaja
                Private ReadOnly _core As __Core
                Public Sub New(Core As __Core)
                    _core = Core
                End Sub
            End Class

        End Class

    End Class

End Class
