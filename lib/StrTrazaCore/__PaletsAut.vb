Imports VALRITO.Data
Imports VALRITO.Types

Partial Public Class __Core
    Partial Public Class __Empresa
        Partial Public Class __Produccion

            ''' <summary>
            ''' The automatic pallets: generated from the plan (Pendiente), filled with the towers the box reader registers
            ''' (Iniciado), their readings finished (Finalizado) by the reader, by hand or as a manual pallet that is also
            ''' labelled, cancelled (Cancelado, or FechaAnulacion).
            ''' </summary>
            Partial Public Class __PaletsAut

                ''' <summary>" AND Columna IN (@pN,...)" for the values of a ";" list, which go into Valores; "" for an empty list.</summary>
                Private Shared Function EnLista(Columna As String, Lista As String, Valores As List(Of Object)) As String
                    Dim v = If(Lista, "").Split(";"c).Select(Function(x) x.Trim()).Where(Function(x) x <> "").ToArray()
                    If v.Length = 0 Then Return ""
                    Dim r = " AND " & Columna & " IN (" & String.Join(",", v.Select(Function(x, i) "@p" & (Valores.Count + i))) & ")"
                    Valores.AddRange(v)
                    Return r
                End Function

                ''' <summary>
                ''' Makes the pallets of the product lines of the order (of the work order OrdenTrabajo and the lines Lineas when
                ''' given) that have none yet: per line, full pallets of the article's boxes per pallet and a peak (Picos) with the
                ''' rest (PorPedido); the peaks of one article on a line paired two by two when they fit on one pallet, the first
                ''' receiving the boxes of the second (PorArticulo); or one pallet per product line as planned
                ''' (PorSegmentoPlanificacion). A pallet with fewer than MinimoCajas boxes or MinimoTorres towers, or whose last
                ''' box is not full, is marked CajasIncompletas (prepared by hand). How many pallets were made.
                ''' </summary>
                Public Function GenerarPalets(Modo As ProcedimientoGeneracionPalets, OrdenProd As String, OrdenTrabajo As String, Lineas As String,
                                              MinimoTorres As Integer, MinimoCajas As Integer) As Integer
                    Dim v As New List(Of Object) From {OrdenProd}
                    Dim sql = "SELECT PT.*, P.NOMBRE_CENTRO, OP.Fecha FechaOP FROM P_OrdenProdPt PT JOIN P_OrdenProd OP ON OP.OrdenProd=PT.OrdenProd" &
                              " LEFT JOIN TB_PEDIDOS P ON P.COD_PEDIDO=PT.CodPedido" &
                              " WHERE PT.OrdenProd=@p0 AND PT.FechaGeneracionPalets IS NULL AND PT.FechaAnulacion IS NULL" &
                              " AND COALESCE(PT.Estado,'') NOT IN ('Finalizada','TERMINADO_ROTO')"
                    If OrdenTrabajo <> "" Then sql &= " AND PT.OrdenTrabajo=@p1" : v.Add(OrdenTrabajo)
                    sql &= EnLista("PT.LineaProduccion", Lineas, v) & " ORDER BY PT.LineaProduccion, PT.FechaEntrega, PT.Orden"
                    Dim producto As New __Empresa.__Producto(_core, Nothing)
                    Dim generacion = DataRow_.GetValue_int(Db.GetQueryValueWithParameters("SELECT MAX(IdGeneracion) FROM P_PaletsAut")) + 1
                    Dim picos As New Dictionary(Of String, Integer)
                    Dim n = 0
                    For Each pt As DataRow In Db.GetDataTableWithParameters(sql, v.ToArray()).Rows
                        Dim cajas = CInt(Math.Ceiling(DataRow_.GetValue_decimal(pt("Cajas")) - DataRow_.GetValue_decimal(pt("CajasProd"))))
                        Dim uds = CInt(DataRow_.GetValue_decimal(pt("Unidades")) - DataRow_.GetValue_decimal(pt("UnidadesProd")))
                        If cajas <= 0 Then Continue For
                        Dim art = producto.Articulo(pt("CodArticulo").ToString(), pt("Cliente").ToString(), pt("Centro").ToString())
                        Dim porTorre = Math.Max(1, _core.Empresa.Produccion.TiposCaja.ValorCampo_int(art.tipoCaja, "CajasTorre"))
                        Dim porPalet = If(art.cajasPale > 0 AndAlso Modo <> ProcedimientoGeneracionPalets.PorSegmentoPlanificacion, art.cajasPale, cajas)
                        Do While cajas > 0
                            Dim c = Math.Min(cajas, porPalet), u = If(c = cajas, uds, c * art.udCaja)
                            Dim incompletas = c < MinimoCajas OrElse Math.Ceiling(c / porTorre) < MinimoTorres OrElse u < c * art.udCaja
                            Dim id = Nuevo({"SSCC", "OrdenProd", "FechaProd", "OrdenTrabajo", "LineaProduccion", "LineaProduccionPlan", "Estado", "IdGeneracion",
                                            "ProcGen", "CodArticulo", "NombreArticulo", "CodPedido", "LineaPedido", "TipoCliente", "FechaEntrega", "Cliente", "Centro",
                                            "Plataforma", "TipoPalet", "TipoCaja", "UdCaja", "CajasPalet", "CajasTorre", "UnidadesPrevistas", "NumCajasPrevistas",
                                            "NumCajasLeidas", "NumCajasFinales", "CajasFaltan", "CajasVacias", "Orden", "Picos", "CajasIncompletas", "CajasRecibeDePareja"},
                                           {_core.Empresa.ProduccionAgrupaciones.DimeNuevoSSCC(False, pt("CodPedido").ToString()), OrdenProd, pt("FechaOP"),
                                            pt("OrdenTrabajo"), pt("LineaProduccion"), pt("LineaProduccion"), EstadosPalet.Pendiente.ToString(), generacion, Modo.ToString(),
                                            art.codArticulo, art.nombre, pt("CodPedido"), pt("LineaPedido"), pt("TipoCliente"), pt("FechaEntrega"), pt("Cliente"),
                                            pt("Centro"), pt("NOMBRE_CENTRO"), art.tipoPalet, art.tipoCaja, art.udCaja, porPalet, porTorre, u, c, 0, 0, 0, 0, n + 1,
                                            c < porPalet, incompletas, 0})("IdPalet")
                            n += 1
                            If c < porPalet AndAlso Modo = ProcedimientoGeneracionPalets.PorArticulo Then Emparejar(picos, pt("LineaProduccion") & "|" & art.codArticulo, CInt(id), c, porPalet)
                            cajas -= c : uds -= u
                        Loop
                        Db.ExecuteWithParameters("UPDATE P_OrdenProdPt SET FechaGeneracionPalets=@p0 WHERE OrdenProd=@p1 AND Plantilla=@p2 AND Fase=@p3 AND Linea=@p4 AND Detalle=@p5",
                                                 Date.Now, pt("OrdenProd"), pt("Plantilla"), pt("Fase"), pt("Linea"), pt("Detalle"))
                    Next
                    Return n
                End Function

                ''' <summary>Pairs the peak IdPalet with the one waiting for its key when both fit on one pallet; else it waits for the next.</summary>
                Private Sub Emparejar(Picos As Dictionary(Of String, Integer), Clave As String, IdPalet As Integer, Cajas As Integer, PorPalet As Integer)
                    Dim otro As Integer
                    If Picos.TryGetValue(Clave, otro) AndAlso ValorCampo_int(otro, "NumCajasPrevistas") + Cajas <= PorPalet Then
                        Actualizar(otro, {"IdPareja", "CajasRecibeDePareja"}, {IdPalet, Cajas})
                        Actualizar(IdPalet, {"IdPareja", "CajasRecibeDePareja"}, {otro, -Cajas})
                        Picos.Remove(Clave)
                    Else
                        Picos(Clave) = IdPalet
                    End If
                End Sub

                ''' <summary>
                ''' The pallet a tower of the article goes on: of the order, on the line (else on one of Lineas), not cancelled and
                ''' not prepared by hand, pending (or also started, unless SoloPendientes; started ones first), by delivery day,
                ''' peaks first and their order. Nothing when there is none.
                ''' </summary>
                Public Function DimePalet(OrdenProd As String, CodArticulo As String, LineaProduccion As String, Lineas As String, SoloPendientes As Boolean) As DataRow
                    Dim v As New List(Of Object) From {OrdenProd, CodArticulo, EstadosPalet.Pendiente.ToString(), If(SoloPendientes, "", EstadosPalet.Iniciado.ToString())}
                    Dim sql = "SELECT IdPalet, LineaProduccion, CajasIncompletas FROM P_PaletsAut WHERE OrdenProd=@p0 AND CodArticulo=@p1 AND Estado IN (@p2,@p3)" &
                              " AND FechaAnulacion IS NULL AND COALESCE(CajasIncompletas,0)=0" & EnLista("LineaProduccion", If(LineaProduccion <> "", LineaProduccion, Lineas), v) &
                              " ORDER BY Estado, CAST(FechaEntrega AS DATE), Picos DESC, Orden"
                    Return Db.GetDataTableWithParameters(sql, v.ToArray()).Rows.Cast(Of DataRow)().FirstOrDefault()
                End Function

                ''' <summary>The boxes read on the pallets of the order (of the work order, line and article when given); Total gets the boxes planned.</summary>
                Public Function CajasLeidas(OrdenProd As String, OrdenTrabajo As String, LineaProduccion As String, CodArticulo As String, ByRef Total As Integer, Optional n As Integer = 0) As Integer
                    Dim v As New List(Of Object) From {OrdenProd}
                    Dim sql = "SELECT SUM(COALESCE(NumCajasLeidas,0)) Leidas, SUM(COALESCE(NumCajasPrevistas,0)) Previstas FROM P_PaletsAut WHERE OrdenProd=@p0 AND FechaAnulacion IS NULL" &
                              EnLista("OrdenTrabajo", OrdenTrabajo, v) & EnLista("LineaProduccion", LineaProduccion, v) & EnLista("CodArticulo", CodArticulo, v)
                    Dim dr = Db.GetDataTableWithParameters(sql, v.ToArray()).Rows(0)
                    Total = DataRow_.GetValue_int(dr("Previstas"))
                    Return DataRow_.GetValue_int(dr("Leidas"))
                End Function

                ''' <summary>
                ''' Registers a tower on the pallet: a line with its box codes, datamatrix and lot, the boxes read counted, the pallet
                ''' started; once it has its boxes (those it receives from its pair too) its readings are finished (Aviso says so).
                ''' False (Errores says why) when the pallet is not there, not pending or started, or the box is already on it.
                ''' </summary>
                Public Function IncrementarPalet(IdPalet As Integer, Datamatrix As String, IdCaja1 As String, IdCaja2 As String, IdCaja3 As String, Lote As String,
                                                 ByRef Aviso As String, ByRef Errores As String) As Boolean
                    Dim dr = DataRow(IdPalet)
                    If dr Is Nothing OrElse Not IsDBNull(dr("FechaAnulacion")) Then Errores = "Palet no encontrado: " & IdPalet : Return False
                    Dim estado = DimeEstadoPalet(dr("Estado").ToString())
                    If estado <> EstadosPalet.Pendiente AndAlso estado <> EstadosPalet.Iniciado Then Errores = $"El palet {IdPalet} está {estado}" : Return False
                    If IdCaja1 <> "" AndAlso DataRow_.GetValue_int(Db.GetQueryValueWithParameters(
                        "SELECT COUNT(*) FROM P_PaletsAutLin WHERE IdPalet=@p0 AND FechaAnulacion IS NULL AND @p1 IN (IdCaja1,IdCaja2,IdCaja3)", IdPalet, IdCaja1)) > 0 Then
                        Errores = $"La caja {IdCaja1} ya está en el palet {IdPalet}" : Return False
                    End If
                    Dim cajas = Math.Max(1, {IdCaja1, IdCaja2, IdCaja3}.Count(Function(c) Not String.IsNullOrWhiteSpace(c)))
                    Dim lineas = DataRow_.GetValue_int(Db.GetQueryValueWithParameters("SELECT COUNT(*) FROM P_PaletsAutLin WHERE IdPalet=@p0", IdPalet))
                    Me.Lineas.Nuevo({"IdPalet", "Datamatrix", "IdCaja1", "IdCaja2", "IdCaja3", "NumCajas", "Lote", "Orden"},
                                    {IdPalet, Datamatrix, IdCaja1, IdCaja2, IdCaja3, cajas, Lote, lineas + 1})
                    Dim leidas = DataRow_.GetValue_int(dr("NumCajasLeidas")) + cajas
                    Dim objetivo = DataRow_.GetValue_int(dr("NumCajasPrevistas")) + DataRow_.GetValue_int(dr("CajasRecibeDePareja"))
                    Dim inicio = If(IsDBNull(dr("FechaInicioPalet")), Date.Now, dr("FechaInicioPalet"))
                    If leidas < objetivo Then Return Actualizar(IdPalet, {"NumCajasLeidas", "Estado", "FechaInicioPalet"}, {leidas, EstadosPalet.Iniciado.ToString(), inicio})
                    Aviso = $"Palet {IdPalet} completo: {leidas} cajas"
                    Return Actualizar(IdPalet, {"NumCajasLeidas", "NumCajasFinales", "Estado", "FechaInicioPalet", "FechaFinLecturas"},
                                      {leidas, leidas, EstadosPalet.Finalizado.ToString(), inicio, Date.Now})
                End Function

                ''' <summary>
                ''' Finishes the readings of a started pallet with the boxes read, once the user agrees (else Cancelado); the boxes
                ''' still missing go on a new pallet, IdRestos (0 when none are missing).
                ''' </summary>
                Public Function FinalizarLecturasPaletIniciado(IdPalet As Integer, ByRef Cancelado As Boolean, ByRef IdRestos As Integer) As Boolean
                    Dim dr = DataRow(IdPalet)
                    If dr Is Nothing OrElse DimeEstadoPalet(dr("Estado").ToString()) <> EstadosPalet.Iniciado Then Return False
                    Dim leidas = DataRow_.GetValue_int(dr("NumCajasLeidas"))
                    Dim faltan = DataRow_.GetValue_int(dr("NumCajasPrevistas")) + DataRow_.GetValue_int(dr("CajasRecibeDePareja")) - leidas
                    If MessageBox.Show($"¿Finalizar el palet {IdPalet} con {leidas} cajas leídas?" & If(faltan > 0, $" Las {faltan} que faltan irán a un palet nuevo.", ""),
                                       Titulo, MessageBoxButtons.YesNo) <> DialogResult.Yes Then Cancelado = True : Return False
                    If Not Actualizar(IdPalet, {"NumCajasFinales", "Estado", "FechaFinLecturas"}, {leidas, EstadosPalet.Finalizado.ToString(), Date.Now}) Then Return False
                    IdRestos = 0
                    Return faltan <= 0 OrElse GenerarPaletGemelo(IdPalet, faltan, False, IdRestos)
                End Function

                ''' <summary>
                ''' Closes a pallet made by hand with its boxes, units, lot and expiry date; Etiquetar also makes it a pallet of the
                ''' production (ELEM_RECEPCION, under the pallet's SSCC, at the line's location) and prints its label.
                ''' </summary>
                Public Function FinalizarLecturasPalet(IdPalet As Integer, Etiquetar As Boolean, Cajas As Integer, Unidades As Integer, FechaCaducidad As Date,
                                                       Lote As String, Log As Object) As Boolean
                    Dim dr = DataRow(IdPalet)
                    If dr Is Nothing Then Return False
                    Dim ahora = Date.Now
                    If Not Actualizar(IdPalet, {"NumCajasLeidas", "NumCajasFinales", "Estado", "FechaInicioPalet", "FechaFinLecturas", "FechaFinPalet"},
                                      {Cajas, Cajas, EstadosPalet.Finalizado.ToString(), If(IsDBNull(dr("FechaInicioPalet")), ahora, dr("FechaInicioPalet")), ahora, ahora}) Then Return False
                    Lineas.Nuevo({"IdPalet", "NumCajas", "Lote", "Orden", "Observaciones"},
                                 {IdPalet, Cajas - DataRow_.GetValue_int(dr("NumCajasLeidas")), Lote, 0, "Palet manual"})
                    If Not Etiquetar Then Return True
                    Dim producto As New __Empresa.__Producto(_core, Nothing)
                    Dim art = producto.Articulo(dr("CodArticulo").ToString(), dr("Cliente").ToString(), dr("Centro").ToString())
                    Dim linea = dr("LineaProduccion").ToString()
                    Dim ubicacion = _core.ParametroConfiguracion("UbicaLinea" & linea, False)
                    If ubicacion = "" Then ubicacion = _core.ParametroConfiguracion("UbicacionPT", False)
                    Dim envasado = _core.Empresa.Produccion.Lotes.DimeDatosTrazabilidad(Lote).FechaEnv
                    Dim sscc = dr("SSCC").ToString()
                    Dim ids = producto.NuevoPaletCYE(linea, If(envasado = Date.MinValue, Date.Today, envasado), producto.Expedicion(dr("CodPedido").ToString(), DataRow_.GetValue_int(dr("LineaPedido"))),
                                                     art, Cajas, Unidades, dr("OrdenProd").ToString(), dr("OrdenTrabajo").ToString(), {Lote}, {Cajas}, ubicacion, True, "000", sscc, False, 0)
                    If FechaCaducidad > Date.MinValue Then _core.Empresa.ProduccionElementos.Actualizar(ids(0), {"FECHA_CAD"}, {FechaCaducidad})
                    Return True
                End Function

                ''' <summary>Finishes the pallet's work order when none of its pallets is still pending or started.</summary>
                Public Function FinalizarOT(IdPalet As Integer) As Boolean
                    Dim ot = ValorCampo_s(IdPalet, "OrdenTrabajo")
                    If ot = "" OrElse DataRow_.GetValue_int(Db.GetQueryValueWithParameters("SELECT COUNT(*) FROM P_PaletsAut WHERE OrdenTrabajo=@p0 AND FechaAnulacion IS NULL AND Estado IN (@p1,@p2)",
                                                                                         ot, EstadosPalet.Pendiente.ToString(), EstadosPalet.Iniciado.ToString())) > 0 Then Return False
                    Return _core.Empresa.Produccion.OP.Ot.CambiarEstado(ot, EstadosOrdenesTrabajo.Finalizada, False, True)
                End Function

                ''' <summary>A new pending peak pallet like IdPalet with Cajas boxes, its own SSCC and nothing read; IdNuevo gets it.</summary>
                Public Function GenerarPaletGemelo(IdPalet As Integer, Cajas As Integer, b As Boolean, ByRef IdNuevo As Integer) As Boolean
                    Dim fila = WinClonar_(IdPalet)
                    If fila Is Nothing Then Return False
                    IdNuevo = fila.Id
                    Return Actualizar(IdNuevo, {"SSCC", "Estado", "NumCajasPrevistas", "UnidadesPrevistas", "NumCajasLeidas", "NumCajasFinales", "Picos", "IdPareja",
                                                "CajasRecibeDePareja", "FechaInicioPalet", "FechaFinLecturas", "FechaFinPalet"},
                                      {_core.Empresa.ProduccionAgrupaciones.DimeNuevoSSCC(False, fila.GetValue_s("CodPedido")), EstadosPalet.Pendiente.ToString(), Cajas,
                                       Cajas * DataRow_.GetValue_int(fila.GetValues("UdCaja")(0)), 0, 0, True, "NULL", 0, "NULL", "NULL", "NULL"})
                End Function

                ''' <summary>A copy of the pallet (its row), Nothing when there is none.</summary>
                Public Function WinClonar_(IdPalet As Integer) As IRow
                    Dim dr = TryCast(Clonar(IdPalet.ToString(), ""), DataRow)
                    Return If(dr Is Nothing, Nothing, Table.GetRow(dr))
                End Function

                ''' <summary>The pallet paired with IdPalet (0 when none).</summary>
                Public Function DimePareja(IdPalet As Integer) As Integer
                    Return ValorCampo_int(IdPalet, "IdPareja")
                End Function

                ''' <summary>Moves the pending pallets of the rows (column IdPalet) to the line LineaProduccion (asked for when ""); False when none moved.</summary>
                Public Function CambiarLineaProduccion(Palets As DataTable, LineaProduccion As String) As Boolean
                    If Palets Is Nothing OrElse Palets.Rows.Count = 0 Then Return False
                    If LineaProduccion = "" Then LineaProduccion = _core.Empresa.ProduccionLineas.WinPantallaSeleccionarCodigo("{Nombre}", "Nueva línea de los palets", False, "{OmitirAnulados}")
                    If LineaProduccion = "" Then Return False
                    Dim n = 0
                    For Each r As DataRow In Palets.Rows
                        n += Db.ExecuteWithParameters("UPDATE P_PaletsAut SET LineaProduccion=@p0 WHERE IdPalet=@p1 AND Estado=@p2", LineaProduccion, r("IdPalet"), EstadosPalet.Pendiente.ToString())
                    Next
                    Return n > 0
                End Function

                Public Function CambiarLineaProduccion(IdPalet As Integer, LineaProduccion As String) As Boolean
                    Dim t As New DataTable()
                    t.Columns.Add("IdPalet", GetType(Integer))
                    t.Rows.Add(IdPalet)
                    Return CambiarLineaProduccion(t, LineaProduccion)
                End Function

            End Class

        End Class
    End Class
End Class
