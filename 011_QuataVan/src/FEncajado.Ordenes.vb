' Keeps the packing form in step with the active OT, its customer order and the lot being packed.
' RellenarOT is the central loader: it resolves the order held in _expedicion, runs the aggregate
' built by SqlSumaCantidades for the whole OT and then for the OT limited to that order, and
' stores the results in the _OT_* and _Ped_* fields. PintaCantidades turns those shared fields
' into label text, and VaciarOT zeroes them. ActivarNuevaOT, CambiarOT and CambiarPedido change
' the OT or the order and then reload through RellenarOT. BuscarLote and ColocaEncolado queue a
' lot and fill the lot, article and packing-date fields that CalcularPVPCentro checks before
' pricing.
Imports SW, SL, StrTrazaCore, StrMaestroDX, StrGeneradorArchivos, VALRITO, QuataVan.TrazaCore, StrExtensiones
Imports SW.Util
Imports SL.Datos
Imports SL.Sistema
Imports StrExtensiones.Extensiones
Imports VALRITO.Global_
Imports VALRITO.Log
Imports VALRITO.Types
Imports VALRITO.Data
Imports StrTrazaApi_FW

Partial Public Class FEncajado
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Returns the column list for a SELECT over P_OrdenProdPT aliased OPT, in this order: four
    ''' sums of totals, four of produced and four of pending, each as pallets, cases, units and kg.
    ''' Callers read the row by position, so columns 0-2, 4-6 and 8-10 hold pallets, cases and units
    ''' and columns 3, 7 and 11 hold kg. Reordering or inserting a column shifts every index used in
    ''' RellenarOT.
    ''' </summary>
    Private Function SqlSumaCantidades() As String

        Dim sPales As String = "CAST(SUM(OPT.Pales) As Decimal(12,4)) [Pales]"
        Dim sCajas As String = ",CAST(SUM(OPT.Cajas) As Decimal(12,2)) Cajas"
        Dim sUds As String = ",CAST(SUM(OPT.Unidades) As INT) Unidades"
        Dim sKg As String = ",CAST(SUM(OPT.Peso_kg) As Decimal(12,2)) Peso_kg"

        Dim sPalesProd As String = ",CAST(SUM(OPT.PalesProd) As Decimal(12,4)) [PalesProd]"
        Dim sCajasProd As String = ",CAST(SUM(OPT.CajasProd) As Decimal(12,2)) CajasProd"
        Dim sUdsProd As String = ",CAST(SUM(OPT.UnidadesProd) As Decimal(12,2)) UnidadesProd"
        Dim sKgProd As String = ",CAST(SUM(OPT.kgProd) As Decimal(12,2)) kgProd"

        ' Pending is total minus produced, taken per row before summing. COALESCE turns a missing
        ' produced figure into zero, so a row with Pales 3 and no PalesProd adds 3 to PalesPte
        ' instead of becoming NULL and being skipped by SUM.
        Dim sPalesPte As String = ",CAST(SUM(OPT.Pales-COALESCE(OPT.PalesProd,0)) As Decimal(12,4)) [PalesPte]"
        Dim sCajasPte As String = ",CAST(SUM(OPT.Cajas-COALESCE(OPT.CajasProd,0)) As Decimal(12,2)) CajasPte"
        Dim sUdsPte As String = ",CAST(SUM(OPT.Unidades-COALESCE(OPT.UnidadesProd,0)) As Decimal(12,2)) UnidadesPte"
        Dim sKgPte As String = ",CAST(SUM(OPT.Peso_kg-COALESCE(OPT.kgProd,0)) As Decimal(12,2)) kgPte"

        SqlSumaCantidades = sPales & sCajas & sUds & sKg _
                                    & sPalesProd & sCajasProd & sUdsProd & sKgProd _
                                    & sPalesPte & sCajasPte & sUdsPte & sKgPte

    End Function


    ''' <summary>
    ''' Loads OT ot for production order _OP and returns True on success. It returns False when no
    ''' line is selected (the form is also closed), when the OT is not found, or when any step
    ''' throws. IncorporarPosicion True forces a reload of the same OT.
    ''' </summary>
    Private Function RellenarOT(ByVal ot As String, Optional IncorporarPosicion As Boolean = False) As Boolean

        Dim iPedido As Integer
        RellenarOT = False
        Try

            ' Asking for the OT that is already active returns True without reloading anything,
            ' unless a new customer order is to be shown.
            If ot = _OT AndAlso IncorporarPosicion = False Then
                RellenarOT = True
                Exit Function
            End If

            ' A blank line aborts before any state is touched.
            Dim Linea As String = CoLinea.Text
            Linea = VCad(Linea)
            If Linea = "" Then
                _StrP.Core.Utilidades.W_Ko("No hay ninguna línea de producción seleccionada") : Me.Close() : Exit Function
            End If

            '' obtener datos nuevos...
            Dim dr As DataRow
            dr = _StrP.OrdenesTrabajo.DataRow(ot)
            If dr Is Nothing Then Exit Function

            ' With no order chosen, the previous OT's state is cleared and the active order is
            ' looked up below. When an order was set beforehand, as CambiarPedido does, both steps
            ' are skipped and that order is kept.
            If _expedicion.codPedido = "" Then VaciarOT()

            _OT = ot

            _StrP.OrdenProdPt.ComprobarOrden(_OP, _OT)

            If _expedicion.codPedido = "" Then

                Dim s_Nombre As String = "", s_Nombre2 As String = "", s_calle As String = ""
                ' An empty code from this lookup leaves _expedicion without an order, so the
                ' labels show SIN CLIENTE and the order totals copy the OT totals.
                Dim CodPedido As String = _StrP.OrdenProdPt.DimePedidoOT_Activa(_OP, _OT, "", "", iPedido, s_Nombre, s_Nombre2, s_calle, _ordenPedido)
                _expedicion = _producto.Expedicion(CodPedido, iPedido)
            End If

            ' Cambiar info de pantalla
            LOT.Text = _OT
            Dim dt As String = dr("CodArticulo").ToString()
            LCodArticulo.Text = Trim(dt)

            If _expedicion.codPedido = "" Then
                LPlataforma.Text = "SIN CLIENTE" : LNombrePlataforma.Text = "" : LFechaEntrega.Text = "SIN FECHA"
            Else
                LPlataforma.Text = _expedicion.codCliente & "-" & _expedicion.codCentro : LNombrePlataforma.Text = _expedicion.nombreCentro
                LFechaEntrega.Text = "F.entrega:" & Format(_expedicion.fechaEntrega, "dd/MM/yyyy HH:mm")
            End If

            '' REFRESCAR LINEAS. Obtener los nuevos datos para OT.....
            Dim sOt As String = " Select " & SqlSumaCantidades()

            ' NOLOCK reads without waiting on locks, so the sums may include uncommitted changes.
            sOt = sOt & " FROM P_OrdenProdPT OPT WITH(NOLOCK)"
            sOt = sOt & " WHERE OrdenProd= " & _StrP.Db.ToSql(_OP)
            sOt = sOt & " And OrdenTrabajo = " & _StrP.Db.ToSql(_OT)

            Dim dr1 As DataRow = _StrP.Db.GetDataRow(sOt)
            ' An aggregate without GROUP BY yields one row even when nothing matches, with all
            ' sums NULL. For that reason a missing row is treated as an error, and the SQL text
            ' goes into the message.
            If dr1 Is Nothing Then Throw New Exception("Error obteniendo cantidades: " & sOt)

            '' Cantidades Orden de Trabajo
            _OT_total.pales = _StrP.Db.GetValue_decimal(dr1(0)) : _OT_total.cajas = _StrP.Db.GetValue_decimal(dr1(1)) : _OT_total.unidades = _StrP.Db.GetValue_int(dr1(2))
            _OT_prod.pales = _StrP.Db.GetValue_decimal(dr1(4)) : _OT_prod.cajas = _StrP.Db.GetValue_decimal(dr1(5)) : _OT_prod.unidades = _StrP.Db.GetValue_int(dr1(6))
            _OT_pte.pales = _StrP.Db.GetValue_decimal(dr1(8)) : _OT_pte.cajas = _StrP.Db.GetValue_decimal(dr1(9)) : _OT_pte.unidades = _StrP.Db.GetValue_int(dr1(10))

            ' Zero pending units only raises a warning. Loading continues, so the form still shows
            ' the OT.
            If _OT_pte.unidades = 0 Then

                _StrP.Core.Utilidades.W_Ko("No hay unidades pendientes en esta O.T.")
                If Not _plc Is Nothing Then
                    Dim codPale As String = _plc.paletActual
                    If codPale <> "" Then
                    End If

                End If

            End If ' caso unidades_pendientes=0

            '' CANTIDADES PEDIDO
            If _expedicion.codPedido = "" Then
                ' Without a customer order, the order figures mirror the whole OT.
                _Ped_total.pales = _OT_total.pales : _Ped_total.cajas = _OT_total.cajas : _Ped_total.unidades = _OT_total.unidades
                _Ped_prod.pales = _OT_prod.pales : _Ped_prod.cajas = _OT_prod.cajas : _Ped_prod.unidades = _OT_prod.unidades
                _Ped_pte.pales = _OT_pte.pales : _Ped_pte.cajas = _OT_pte.cajas : _Ped_pte.unidades = _OT_pte.unidades
            Else

                ' Same aggregate as above with CodPedido added, so these totals cover only the
                ' rows of the selected order within the OT.
                sOt = " SELECT " & SqlSumaCantidades()
                sOt = sOt & " FROM P_OrdenProdPt OPT WITH(NOLOCK)"
                sOt = sOt & " WHERE OrdenProd=" & _StrP.Db.ToSql(_OP)
                sOt = sOt & " AND OrdenTrabajo=" & _StrP.Db.ToSql(_OT)
                sOt = sOt & " AND CodPedido=" & _StrP.Db.ToSql(_expedicion.codPedido)

                dr1 = _StrP.Db.GetDataRow(sOt)
                If dr1 Is Nothing Then Throw New Exception("Error obteniendo cantidades del pedido: " & sOt)

                _Ped_total.pales = _StrP.Db.GetValue_decimal(dr1(0)) : _Ped_total.cajas = _StrP.Db.GetValue_decimal(dr1(1)) : _Ped_total.unidades = _StrP.Db.GetValue_int(dr1(2))
                _Ped_prod.pales = _StrP.Db.GetValue_decimal(dr1(4)) : _Ped_prod.cajas = _StrP.Db.GetValue_decimal(dr1(5)) : _Ped_prod.unidades = _StrP.Db.GetValue_int(dr1(6))
                _Ped_pte.pales = _StrP.Db.GetValue_decimal(dr1(8)) : _Ped_pte.cajas = _StrP.Db.GetValue_decimal(dr1(9)) : _Ped_pte.unidades = _StrP.Db.GetValue_int(dr1(10))

            End If

            ' CONTINUACION DE EXPEDICION
            ' Obtener siguiente palet ///////////////////////////////////////////////////////////////////////////////////////////////
            ' Buscar si existe palet prod y cogerlo, sino buscarlo por código de palet
            RellenaSiguientePale()

            PintaCantidades()

            ' _HoraRefresco records when the data was loaded. Timer1 is started only when it is
            ' stopped, so repeated loads do not restart it.
            _HoraRefresco = Now
            LTiempo.Text = "Datos OK"
            If Timer1.Enabled = False Then
                Timer1.Enabled = True
                Timer1.Start()
            End If

            ' The colour-changed handlers are called directly with Nothing for sender and
            ' arguments, so they must not rely on either.
            LPaleCajasPte_BackColorChanged(Nothing, Nothing)
            LPaleCajasPte_ForeColorChanged(Nothing, Nothing)

            RellenarOT = True

        Catch ex As Exception
            MostrarError(ex)
            RellenarOT = False
        End Try

    End Function

    ''' <summary>
    ''' Resets the OT, order and pallet fields and labels to empty or zero, then repaints. The order
    ''' is reset by asking _producto for an expedition with an empty code and number 0, which
    ''' RellenarOT then reads as having no order.
    ''' </summary>
    Private Function VaciarOT() As Boolean
        Try
            _OT = "" : LOT.Text = "" : LOTsiguiente.Text = ""
            LCodArticulo.Text = "" : LCodArticuloSiguiente.Text = ""
            _expedicion = _producto.Expedicion("", 0)
            _ordenPedido = 0
            LPlataforma.Text = "" : LNombrePlataforma.Text = ""
            LPlataformaSiguiente.Text = "" : LNombrePlataformaSiguiente.Text = ""

            _OT_total.pales = 0 : _OT_total.cajas = 0 : _OT_total.unidades = 0
            _OT_prod.pales = 0 : _OT_prod.cajas = 0 : _OT_prod.unidades = 0
            _OT_pte.pales = 0 : _OT_pte.cajas = 0 : _OT_pte.unidades = 0

            _Ped_total.pales = 0 : _Ped_total.cajas = 0 : _Ped_total.unidades = 0
            _Ped_prod.pales = 0 : _Ped_prod.cajas = 0 : _Ped_prod.unidades = 0
            _Ped_pte.pales = 0 : _Ped_pte.cajas = 0 : _Ped_pte.unidades = 0

            _Pale_total.pales = 0 : _Pale_total.cajas = 0 : _Pale_total.unidades = 0
            _Pale_prod.pales = 0 : _Pale_prod.cajas = 0 : _Pale_prod.unidades = 0
            _Pale_pte.pales = 0 : _Pale_pte.cajas = 0 : _Pale_pte.unidades = 0

            PintaCantidades()

            Return True
        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes the OT, order and pallet figures to their labels with format 0.#, which drops a
    ''' trailing zero: 12 shows as 12 and 12.26 as 12.3. The pallet labels show produced over total,
    ''' so 1.5 of 4 appears as 1.5/4.
    ''' </summary>
    Private Function PintaCantidades() As Boolean

        ' OT
        LOtCajasTotal.Text = Format(_OT_total.cajas, "0.#")
        LOtUdTotal.Text = Format(_OT_total.unidades, "0.#")
        LOtCajasProd.Text = Format(_OT_prod.cajas, "0.#")
        LOtUdProd.Text = Format(_OT_prod.unidades, "0.#")
        LOtCajasPte.Text = Format(_OT_pte.cajas, "0.#")
        LOtUdPte.Text = Format(_OT_pte.unidades, "0.#")
        LOtPales.Text = Format(Format(_OT_prod.pales, "0.#") & "/" & Format(_OT_total.pales, "0.#"), "")

        '' PEDIDO
        LPedCajasTotal.Text = Format(_Ped_total.cajas, "0.#")
        LPedUdTotal.Text = Format(_Ped_total.unidades, "0.#")
        LPedCajasProd.Text = Format(_Ped_prod.cajas, "0.#")
        LPedUdProd.Text = Format(_Ped_prod.unidades, "0.#")
        LPedCajasPte.Text = Format(_Ped_pte.cajas, "0.#")
        LPedUdPte.Text = Format(_Ped_pte.unidades, "0.#")
        LPedPales.Text = Format(Format(_Ped_prod.pales, "0.#") & "/" & Format(_Ped_total.pales, "0.#"), "")

        ' Splits the order total into whole pallets, loose cases and loose units, using cases per
        ' pallet from LCajasPale and units per case from LUdsCaja. Example: 2.5 pallets, 40 cases
        ' per pallet, 100 cases, 6 units per case and 603 units give 2 pallets (80 cases), 100 -
        ' 80 = 20 cases and 603 - 100*6 = 3 units, shown as "2 palet + 20 cajas + 3 ud".
        Dim intPedidoPales As Integer = (Convert.ToInt32(Math.Floor(_Ped_total.pales)))
        Dim intPalePedCajas As Integer = intPedidoPales * DataRow_.GetValue_int(LCajasPale.Text)
        ' Total cases are read back from the label just written, so they carry its 0.# rounding
        ' before being floored.
        Dim intPedidoCajas As Integer = (Convert.ToInt32(Math.Floor(A_Decimal(LPedCajasTotal.Text))) - intPalePedCajas)
        Dim decPedidoPales As Decimal = _Ped_total.pales - intPedidoPales
        Dim sCajas As String = ""
        Dim intPedidoUnidades As Integer = _Ped_total.unidades - ((intPedidoCajas + intPalePedCajas) * DataRow_.GetValue_int(LUdsCaja.Text))

        ' With zero whole pallets, the text starts with " + ".
        If intPedidoPales > 0 Then
            sCajas &= String.Format("{0} palet", intPedidoPales)
        End If
        If intPedidoCajas > 0 Then
            sCajas &= " + " & intPedidoCajas & " cajas"
        End If
        ' Units left over that do not fill a case turn the pallet and breakdown labels cyan.
        ' Otherwise both labels take the title label's colour.
        If intPedidoUnidades > 0 Then
            sCajas &= " + " & intPedidoUnidades & " ud"
            LPedPales.BackColor = Color.Cyan
            LPedDegloseCajas.BackColor = Color.Cyan
        Else
            LPedPales.BackColor = LPedTituloPalets.BackColor
            LPedDegloseCajas.BackColor = LPedTituloPalets.BackColor
        End If
        LPedDegloseCajas.Text = sCajas

        '' PALET
        LPaleCajasTotal.Text = Format(_Pale_total.cajas, "0.#")
        LPaleUdTotal.Text = Format(_Pale_total.unidades, "0.#")
        ' Produced pallet figures are written only when _lineaRobotPaletizado is 0; otherwise
        ' these two labels are left unchanged here.
        If _lineaRobotPaletizado = 0 Then
            LPaleCajasProd.Text = Format(_Pale_prod.cajas, "0.#")
            LPaleUdProd.Text = Format(_Pale_prod.unidades, "0.#")
        End If

        Return True

    End Function

    ''' <summary>
    ''' Shows the price of the on-screen article for the order's customer and centre. The label is
    ''' blanked when there is no article, no customer, or TFechaEnvase does not hold a date.
    ''' Otherwise the tariff is resolved first, then the price for the day after the delivery date,
    ''' formatted with 2 to 4 decimals (1.5 as 1.50, 1.23456 as 1.2346). The packing date is only
    ''' checked and is not used for the price.
    ''' </summary>
    Private Function CalcularPVPCentro() As Boolean

        Try
            Dim codArt As String = LCodArticulo.Text
            If codArt = "" OrElse _expedicion.codCliente = "" OrElse IsDate(TFechaEnvase.Text) = False Then
                LPvpCentro.Text = ""
            Else
                Dim Fecha As Date = CDate(TFechaEnvase.Text)
                Dim tarifa As String = _StrP.Core.Empresa.Tarifas.DimeTarifa(False, _expedicion.tipoCliente, _expedicion.codCliente, _expedicion.codCentro, True)
                LPvpCentro.ToolTip = "Tarifa PVP: " & tarifa

                Dim fecha2 As Date = DateAdd(DateInterval.Day, 1, _expedicion.fechaEntrega)
                Dim pvp As Decimal = _StrP.Core.Empresa.Tarifas.DimePrecio(False, tarifa, codArt, 0, 0, "", Format(fecha2, "d"))
                LPvpCentro.Text = "PVP: " & Format(pvp, "0.00##")
            End If

            Return True

        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Switches the active OT. The current one is paused first, and only then is nuevaOT set to in
    ''' production, so a failed pause leaves the old OT untouched. An empty or unchanged nuevaOT
    ''' leaves at once with False. The result is True once both state changes succeed; the outcome
    ''' of RellenarOT does not affect it.
    ''' </summary>
    Private Function ActivarNuevaOT(nuevaOT As String) As Boolean
        Try
            Dim resultado As Boolean = False

            If nuevaOT = "" OrElse nuevaOT = _OT Then Exit Function

            ' Comprobar estado. Si está en fabricación y es distinta de la que tenemos activa. Cambiar la que teníamos a pausado
            If (_OT = "") OrElse _StrP.OrdenesTrabajo.CambiarEstado(_OT, StrTrazaCore.__Core.__Empresa.__Produccion.EstadosOrdenesTrabajo.Pausada) Then

                ' If the new OT's state change then fails, the form stays empty and the old OT
                ' remains paused.
                _OT = "" : VaciarOT()

                If _StrP.OrdenesTrabajo.CambiarEstado(nuevaOT, StrTrazaCore.__Core.__Empresa.__Produccion.EstadosOrdenesTrabajo.Fabricacion) Then

                    RellenarOT(nuevaOT)
                    resultado = True
                Else
                    _StrP.Core.Utilidades.W_Ko("Error cambiando estado de la orden de trabajo " & _OT)
                End If
            Else
                _StrP.Core.Utilidades.W_Ko("Error cambiando estado de la orden de trabajo " & _OT)
            End If

            Return resultado
        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Lets the operator pick a paused or in-production OT of the current production order and
    ''' activates it. When an OT is on screen, confirmation is asked first, and No returns False
    ''' with nothing changed.
    ''' </summary>
    Private Function CambiarOT() As Boolean

        Try

            ' Forzar antes la recogida de unidades de palet
            If LOT.Text <> "" Then
                If MsgBox("¿DESEA CAMBIAR DE ORDEN DE TRABAJO?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Return False
                End If
            End If

            Dim Campos As String = "OrdenTrabajo,Orden,Nombre,CodArticulo,Fecha,DuracionPrevista_min,Estado"
            Dim filtro As String = "OrdenProd=" & _StrP.Db.ToSql(_OP)
            filtro &= " AND (Estado='" & StrTrazaCore.__Core.__Empresa.__Produccion.EstadosOrdenesTrabajo.Pausada.ToString() & "' OR Estado='" & StrTrazaCore.__Core.__Empresa.__Produccion.EstadosOrdenesTrabajo.Fabricacion.ToString() & "')"
            ' {OmitirAnulados} is passed literally inside the filter text to
            ' WinPantallaSeleccionar.
            filtro = filtro & " AND {OmitirAnulados}"
            Dim OT As String = _StrP.OrdenesTrabajo.WinPantallaSeleccionar(Campos, "", False, filtro)

            ' An empty selection makes ActivarNuevaOT return False.
            Return ActivarNuevaOT(OT)

        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Moves to the next customer order of the current OT relative to _ordenPedido, or to the
    ''' previous one when anterior is True; verFinalizados is passed on to the lookup. On a hit it
    ''' replaces _expedicion and reloads with IncorporarPosicion True, which bypasses RellenarOT's
    ''' same-OT shortcut. Because codPedido is now set, RellenarOT keeps this order instead of
    ''' looking up the active one.
    ''' </summary>
    Private Function CambiarPedido(anterior As Boolean, verFinalizados As Boolean) As Boolean

        Try

            Dim p_Nombre As String = "", p_Nombre2 As String = "", p_calle As String = ""
            Dim iPed As Integer
            Dim dtPed As String
            Dim codPedido As String = _StrP.OrdenProdPt.DimePedidoOT_Siguiente(_OP, _OT, _ordenPedido, anterior, _LineaProd_Plan, dtPed, iPed, p_Nombre, p_Nombre2, p_calle, _ordenPedido, verFinalizados)

            If codPedido <> "" Then
                _expedicion = _producto.Expedicion(codPedido, iPed)
                RellenarOT(_OT, True) : Return True
            End If

            DarMensaje("No hay más!!") : Return False

        Catch ex As Exception
            MostrarError(ex) : Return False
        End Try

    End Function

    ''' <summary>
    ''' Queues a lot, falling back to PreguntarLote when IpEtiquetadora is blank. For articles that
    ''' generate lots, the lot field is locked, a testigo is chosen and a queue entry is created and
    ''' loaded through ColocaEncolado. For articles that do not generate lots, the lot field stays
    ''' editable and the result is False.
    ''' </summary>
    Private Function BuscarLote() As Boolean
        Try

            If Trim(IpEtiquetadora) <> "" Then

                TLote.Enabled = True

                If _articulo.GenerarLotes Then

                    TLote.Enabled = False

                    Dim testigo As String = ""
                    Dim mostrarPregunta As Boolean = False

                    ' When LPLU already holds this article, the operator only confirms, and
                    ' testigo stays empty on this path when it is passed to EncolarLote.
                    If LPLU.Text = _articulo.codArticulo Then
                        If MsgBox("¿Desea leer un nuevo testigo del artículo " & _articulo.codArticulo & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            mostrarPregunta = True
                        End If
                    Else
                        ' buscar últimos lotes activos de esta línea de producción
                        Dim filtro As String = "TESTIGO LIKE 'TL%' AND FechaAnulacion IS NULL AND CodArtFinal=" & SQL_EntreComillas(LCodArticulo.Text)
                        Dim sql As String = "SELECT IdLote,Lote,Testigo,Fecha,LineaProduccion FROM P_Lotes WITH(NOLOCK)" _
                                            & " WHERE " & filtro _
                                            & " AND Fecha>=GETDATE()-1" _
                                            & " ORDER BY LineaProduccion,IdLote Desc"
                        Dim idLote1 As String = __DB.__WPantalla_Seleccion(_StrP.Core.Db, sql, , , , , 1)

                        If IsNumeric(idLote1) Then
                            testigo = _StrP.Core.Empresa.Produccion.Lotes.DimeValor(CInt(idLote1), "Testigo")

                            If testigo <> "" Then
                                DarMensaje("Testigo: " & testigo)
                                mostrarPregunta = True
                            Else
                                _StrP.Core.Utilidades.W_Ko("No hay testigo para ese lote") : mostrarPregunta = False
                            End If
                        Else
                            mostrarPregunta = False
                        End If
                    End If

                    If mostrarPregunta Then

                        Dim idEncolado As Integer = 0

                        ' With EncolEquivalencia on, the lot is queued under the equivalent
                        ' article code for the company read from the configuration file; otherwise
                        ' it is queued under the article's own code. A returned id of zero means
                        ' nothing was queued.
                        If _StrP.Core.ParametroConfiguracion_bool("EncolEquivalencia") Then
                            Dim Cod_Equiv As String = ""
                            Cod_Equiv = DameEquivalencia(Archivo.Configuracion.LeerParametro("Empresa"), LCodArticulo.Text)
                            idEncolado = _StrP.Core.Empresa.Produccion.Lotes.LotesEncolados.EncolarLote(_LineaProd_Plan, LineaProd_Real, testigo, _expedicion.codPedido, Cod_Equiv)
                        Else
                            idEncolado = _StrP.Core.Empresa.Produccion.Lotes.LotesEncolados.EncolarLote(_LineaProd_Plan, LineaProd_Real, testigo, _expedicion.codPedido, _articulo.codArticulo)
                        End If

                        If idEncolado <> 0 Then
                            Return ColocaEncolado(idEncolado)
                        Else
                            DarMensaje("Encolado cancelado") : Return False
                        End If
                    Else
                        DarMensaje("Cancelado") : Return False
                    End If


                End If


            Else
                Return PreguntarLote()
            End If

            Return False

        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Fills the lot fields from queue entry idEncolado. It has no handler of its own, so an
    ''' exception, such as CDate failing on FechaEnvasado, reaches the Catch in BuscarLote.
    ''' </summary>
    Private Function ColocaEncolado(idEncolado As Integer) As Boolean
        Me.LEncoladoStr.Text = idEncolado.ToString

        ' Fields are blanked first so that a failed read does not leave the previous lot's values
        ' on screen.
        LPLU.Text = ""
        TLote.Text = ""	' Actualizar dato en StrTraza

        TFechaEnvase.Text = ""
        ' precargar datos de tabla de encolado
        Dim PVP As String = _StrP.Core.Empresa.Produccion.Lotes.LotesEncolados.DimeValor(idEncolado, "PVP")
        Dim idLote As Integer = _StrP.Core.Empresa.Produccion.Lotes.LotesEncolados.DimeValor(idEncolado, "IdLote")
        LIdLote.Text = idLote.ToString

        Dim sLote As String = ""
        ' LPLU gets the lot's final article. With EncolEquivalencia on, that code is mapped back
        ' through the inverse equivalence, matching the forward mapping used when queuing.
        If Not _StrP.Core.ParametroConfiguracion_bool("EncolEquivalencia") Then
            LPLU.Text = _StrP.Core.Empresa.Produccion.Lotes.DimeValor(idLote, "CodArtFinal")
        Else
            Dim CodFin As String = _StrP.Core.Empresa.Produccion.Lotes.DimeValor(idLote, "CodArtFinal")
            Dim Cod_Equiv As String = DameEquivalencia(Archivo.Configuracion.LeerParametro("Empresa"), LCodArticulo.Text)

            LPLU.Text = _StrP.Core.Conexion.Equivalencias.DimeEquivalenciaInversa("Articulos", Archivo.Configuracion.LeerParametro("Empresa"), CodFin, False)

        End If

        Dim cad As String = _StrP.Core.Empresa.Produccion.Lotes.LotesEncolados.DimeValor(idEncolado, "Nombre")
        ' The pattern matches 12 characters that begin with 000, since each ? stands for one
        ' character. Any other queue name is replaced by the lot's own Lote value.
        If Not cad Like "000?????????" Then cad = _StrP.Core.Empresa.Produccion.Lotes.DimeValor(idLote, "Lote")
        TLote.Text = cad
        Dim dato As Object = _StrP.Core.Empresa.Produccion.Lotes.LotesEncolados.DimeValor(idEncolado, "FechaEnvasado")
        ' Format d writes the short date, which is the form CalcularPVPCentro checks with IsDate.
        TFechaEnvase.Text = Format(CDate(dato), "d")

        Return True
    End Function

End Class
