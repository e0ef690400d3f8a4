' Drives pallet creation for a production line's boxing screen in one of two modes, chosen by
' _lineaRobotPaletizado: closing a pallet by hand, or queuing a pallet to a palletizing robot
' through _plc. On start, IniciarOtInicial picks the work order, either from the pallet the PLC
' reports as current or from the line's active or planned production order. GeneraPalet collects a
' lot, box and unit counts and a location, then creates the pallet records through
' _producto.NuevoPaletCYE. For manual pallets, CambiarCantidades then moves the quantities through
' the shared _Pale_, _Ped_ and _OT_ produced/pending counters. For robot pallets, the records are
' locked to the robot and the screen stays locked until the robot run ends.
Imports DevExpress.XtraEditors
Imports StrDX
Imports StrTrazaCore
Imports StrTrazaCore.__Core
Imports SW
Imports StrTrazaCore.__Core.__Empresa
Imports StrTrazaCore.__Core.__Empresa.__Produccion
Imports StrTrazaCore.__Core.__Empresa.__Maestros
Imports StrExtensiones.Extensiones
Imports StrTrazaCore.__Core.__Empresa.__ProduccionAgrupaciones

Partial Public Class FEncajado
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Sets _OP and _OT when the screen starts. On a robot line it first tries to take them from
    ''' the pallet the PLC is working on. It falls back to the line's production orders when there
    ''' is no such pallet, the pallet cannot be resolved or its order is unusable. Returns False
    ''' only when an exception is caught.
    ''' </summary>
    Private Function IniciarOtInicial() As Boolean
        Try
            'SI TRABAJAMOS EN UN ROBOT
            'evento que comprueba que hay una OT activa
            Dim codPale As String
            If _lineaRobotPaletizado > 0 Then
                ' An empty code means the robot has no pallet in progress, so control falls
                ' through to the production-order lookup below.
                codPale = _plc.PaletActual
                If codPale <> "" Then
                    LPaletStr.Text = codPale
                    LPaletRobot.Text = codPale
                    LPaletRobot2.Text = codPale
                    Dim dtPale As DataTable = Nothing
                    ' The pallet code is resolved to an element id. An empty id means the PLC
                    ' reports a pallet that has no production record, so that pallet is cancelled
                    ' on the PLC.
                    Dim idPale As String = _StrP.Core.Empresa.ProduccionElementos.IdDadoPale(codPale, True, TipoAgrupaciones.Palet, dtPale)
                    If idPale = "" Then
                        RegistrarLog($"PALET NO ENCONTRADO:{codPale}", True, True)
                        _StrP.Core.Utilidades.W_Ko($"Palet no encontrado: {codPale}", 0, False)
                        _plc.CancelarPalet(codPale)
                    Else
                        _OP = _StrP.Core.Empresa.ProduccionElementos.ValorCampo_s({idPale}, "OpOrigen", False)
                        _OT = _StrP.Core.Empresa.ProduccionElementos.ValorCampo_s({idPale}, "OtOrigen", False)
                        Dim codPedido As String = _StrP.Core.Empresa.ProduccionElementos.ValorCampo_s({idPale}, "COD_PEDIDO_VENTA", False)
                        Dim linPedido As Integer = _StrP.Core.Empresa.ProduccionElementos.ValorCampo_s({idPale}, "LIN_PEDIDO", False).A_Integer(False)
                        ' A pallet with no origin OP, OT or sales order, or whose OT is already
                        ' finished, cannot continue. It is cancelled on the PLC, and _OP/_OT are
                        ' cleared so the lookup below chooses a fresh order.
                        If _OP = "" OrElse _OT = "" OrElse codPedido = "" OrElse _StrP.OrdenesTrabajo.DimeEstadoOrdenTrabajo(_OT) = EstadosOrdenesTrabajo.Finalizada Then
                            RegistrarLog($"OT ESTA FINALIZADA:{_OT}", True, True)
                            _plc.CancelarPalet(codPale)
                            RegistrarLog($"CANCELO PALET:{codPale}", True, True)
                            _OP = ""
                            _OT = ""
                        Else
                            _expedicion = _producto.Expedicion(codPedido, linPedido)
                            _ordenPedido = 0
                            RellenarOT(_OT, True)
                            ' The robot already has a pallet running, so the screen is locked the
                            ' same way GeneraPalet locks it after queuing a new one.
                            PermitirDatosRobot(True)
                        End If
                    End If
                End If
            End If
            Dim esOp_Activa As Boolean
            ' Reached on a manual line, or on a robot line when no usable pallet was found above.
            If _OP = "" Then
                ' Looks for an OP in Activa state first. Only if none is found does it look for
                ' one in state 1. esOp_Activa reports whether the returned OP is the active one.
                _OP = _StrP.OrdenesTrabajo.DimeOP_Activa(_LineaProd_Plan, esOp_Activa, EstadosOrdenesTrabajo.Activa)
                If _OP = "" Then 'SI NO HAY ACTIVAS, VBJOS EN PLANIFICACION
                    _OP = _StrP.OrdenesTrabajo.DimeOP_Activa(_LineaProd_Plan, esOp_Activa, 1) 'SI NO HAY ACTIVAS, VBJOS EN PLANIFICACION
                    If _OP = "" Then _StrP.Core.Utilidades.W_Ko("No hay ordenes de producción para la fecha actual", 0, False) : Close()
                End If
                If _OP <> "" Then
                    ' An already active OP cannot be swapped from this screen, so the change
                    ' button is hidden.
                    If esOp_Activa Then BCambiarOP.Visible = False
                    Text = $"ENCAJADO {My.Application.Info.Version} - ORDEN DE PRODUCCION:   {_OP}"
                    Dim codOT = _StrP.OrdenesTrabajo.DimeOT_Activa(_OP, _LineaProd_Plan)
                    ' When the OP has no active OT, the user is asked to pick one. CambiarOT
                    ' leaves its choice in _OT.
                    If codOT = "" Then
                        If CambiarOT() Then
                            codOT = _OT
                        Else
                            _StrP.Core.Utilidades.W_Ko("No hay O.T. activa", 0, False) : Close()
                        End If
                    End If
                    RellenarOT(codOT)
                End If
            End If
            Return True
        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function
    Private Function GenerarPalet() As Boolean
        ' Zero means a manual line: the button closes a pallet that has already been built. Any
        ' other value treats the line as robot-driven, and the button starts a pallet.
        If _lineaRobotPaletizado = 0 Then
            RegistrarLog($"Pulsamos CERRAR PALET (MANUAL)", False, False)
            Return GeneraPalet(True)
        Else
            RegistrarLog($"Pulsamos INICIAR PALET (AUTOMATICO)", False, False)
            Return GeneraPalet(False)
        End If
    End Function
    ''' <summary>
    ''' Sets TLote (and TFechaEnvase on the typed path) and returns True when a usable lot has been
    ''' chosen. Articles that generate their own lots on a line with a labeller choose from today's
    ''' queued lots. Every other case reads a lot code typed or scanned by the user.
    ''' </summary>
    Private Function PreguntarLote() As Boolean
        If _articulo.GenerarLotes AndAlso IpEtiquetadora <> "" Then
            ' The picker is shown only when no lot is set yet or the confirm-on-save option is
            ' checked. Otherwise the current lot is accepted as it is.
            If TLote.Text.Trim = "" OrElse ChConfirmarLoteAlGrabar.Checked Then
                If TLote.Text.Trim = "" Then DarMensaje("No hay lote")
                ' "Today" comes from the database server clock, not the local PC, and the lot
                ' query filters FechaEnvio to that single day.
                Dim hoy As String = Format(_StrP.Core.Db.GetServerDateTime, "dd/MM/yyyy")
                Dim sql As String = $"SELECT IdEncolado,Nombre LOTE FROM {_StrP.Core.Empresa.Produccion.Lotes.LotesEncolados.Tabla}" &
                    $" WHERE CodArticulo={_articulo.codArticulo.SQL_EntreComillas("'")}{_StrP.Core.Db.GetDateFilter("FechaEnvio", hoy, hoy, False, False)}" &
                    $" ORDER BY Nombre"

                Dim f As New FGridLista(FGridLista.Accion.SOLO_CONSULTA, _StrP.Core.Db, sql, "EncajadoSelLote", "Def", $"SELECCIONE LOTE DEL DIA {hoy}", False, "", "", "", XtraGridManager.TiposControles.Ninguno)
                If f.ShowDialog() = DialogResult.Cancel Then Return False
                Dim dr = f.z_DR_Actual
                If dr Is Nothing Then Return False
                Dim idEncolado As Integer = _StrP.Core.Db.GetValue_int(dr(0))
                ' The lot chosen in the grid is identified by the first column of the row
                ' (IdEncolado). Whether it is accepted depends on ColocaEncolado.
                Return ColocaEncolado(idEncolado)
            Else
                Return True
            End If
        Else
            Dim lote As String = TLote.Text.Trim
            ' Only a numeric current lot is offered as the default text. Anything else starts the
            ' prompt empty.
            If IsNumeric(lote) = False Then lote = ""
            Dim lot_digitalLink As VALRITO.Tools.__GS1DigitalLink
            Dim Clote_yam As __Yaml

            If StrInputBox("Lote // Datamatrix // QR:", lote, False, False, "", False, True, True, False, False) Then
                ' Scanned codes are reduced to a bare lot. A URL is parsed as a GS1 Digital Link,
                ' and text starting with "MID:" or "---" is parsed as YAML. In both cases the raw
                ' text is kept if parsing fails.
                If lote.ToUpper.StartsWith("HTTPS") Then   'es un QRUrl con Link
                    lot_digitalLink = New VALRITO.Tools.__GS1DigitalLink(lote)
                    If lot_digitalLink.IsProcessedSuccessfully Then lote = lot_digitalLink.Lote
                ElseIf lote.ToUpper.StartsWith("MID:") OrElse lote.StartsWith("---") Then  'es un OR yaml
                    Clote_yam = New __Yaml(lote)
                    If Clote_yam.ProcesadoCorrecto Then lote = Clote_yam.Lote
                Else
                    ' Otherwise everything after the first "#" is used: "ABC#12345 " becomes
                    ' "12345". A "#" at position 0 is left as typed, because the test is IndexOf >
                    ' 0.
                    If lote.IndexOf("#") > 0 Then lote = lote.Substring(lote.IndexOf("#") + 1).Trim
                End If

                TLote.Text = lote
                Dim dtz As DatosTrazabilidad = Nothing
                ' The lot must exist in SGI. Its packaging date is written as dd/MM/yyyy, which
                ' PreguntarLoteManual_Y_Compruebalo and GeneraPalet later read back.
                If _StrP.Core.SGI.DimeDatosLote(lote, 0, "", dtz) Then
                    TFechaEnvase.Text = Format(dtz.FechaEnv, "dd/MM/yyyy")
                    Return True
                Else
                    MsgBox($"El lote: '{lote}' NO ES CORRECTO")
                    lote = ""
                    TLote.Text = ""
                    Return False
                End If
            Else
                Return False
            End If
        End If

    End Function
    ''' <summary>
    ''' Sets the target for the next pallet (_Pale_total) from what is still pending on the order,
    ''' and copies it into _Pale_pte. Always returns True.
    ''' </summary>
    Private Function RellenaSiguientePale() As Boolean
        ' More than one full pallet still pending gives a full pallet. Example: 1200 pending units
        ' with udCaja 10 is 120 boxes; with cajasPale 50 the target becomes 1 pallet, 50 boxes and
        ' 500 units.
        If (_Ped_pte.unidades / _articulo.udCaja) > _articulo.cajasPale Then
            _Pale_total.pales = 1
            _Pale_total.cajas = _articulo.cajasPale
            _Pale_total.unidades = _articulo.cajasPale * _articulo.udCaja
        Else
            If _Ped_pte.pales > 1 Then
                _Pale_total.pales = 1
                ' Boxes here are units divided by units per box, so a partial last box gives a
                ' fractional count. GeneraPalet rounds it up with Math.Ceiling.
                _Pale_total.cajas = (_Ped_pte.unidades / _articulo.udCaja)
            Else
                _Pale_total.pales = _Ped_pte.pales
                _Pale_total.cajas = _Ped_pte.cajas
            End If
            _Pale_total.unidades = _Ped_pte.unidades
        End If
        ' On a robot line, the boxes and units last queued to the robot override the computed
        ' target, so the screen reflects what the robot is actually building.
        If _cajasPreparar <> 0 And _lineaRobotPaletizado > 0 Then
            _Pale_total.cajas = _cajasPreparar
            _Pale_total.unidades = _udsPreparar
        End If
        _Pale_pte.pales = _Pale_total.pales
        _Pale_pte.cajas = _Pale_total.cajas
        _Pale_pte.unidades = _Pale_total.unidades
        Return True
    End Function
    ''' <summary>
    ''' Asks for boxes and then units, returning the confirmed values through the ByRef arguments.
    ''' Units must fit the boxes with only the last box partial. Example: udCaja 12 and 5 boxes
    ''' accept 49 to 60 units. 55 units gives a warning that the last box holds 55-48=7.
    ''' </summary>
    Private Function PreguntarCajasUnidades(ByRef cajas As Integer, ByRef unidades As Integer) As Boolean
        Dim c As String = cajas.ToString
        Dim x As String = unidades.ToString
        If StrInputBox("Nº de CAJAS", c, True, False, "", False, False, True, False, False) Then
            Dim maxCajas As Integer = _StrP.Core.ParametroConfiguracion("RobotLimiteCajasP", False).A_Integer(False)
            RegistrarLog($"Cajas confirmadas por el usuario:{c}. Param RobotLimiteCajasP: {maxCajas} ", True, False)
            ' The upper box limit comes from configuration parameter RobotLimiteCajasP and applies
            ' on both manual and robot lines.
            If CInt(c) > maxCajas Then
                Dim msg As String = $"Cancelado....Cajas={c} > Límite = {maxCajas}"
                _StrP.Core.Utilidades.W_Ko(msg, 0, False)
                RegistrarLog(msg, True, True)
                Return False
            End If
            If CInt(c) <= 0 Then
                Dim msg As String = $"Cancelado....Cajas<=0: {c}"
                _StrP.Core.Utilidades.W_Ko(msg, 0, False)
                RegistrarLog(msg, True, True)
                Return False
            End If
            ' When the user changes the box count, the suggested units are recalculated as full
            ' boxes. Otherwise the caller's unit figure is kept as the default.
            If c.A_Integer(False) <> cajas Then
                ' cajas is written back before the units prompt, so a later cancel still leaves
                ' the caller's variable holding the new box count.
                cajas = c.A_Integer(False)
                x = Format(cajas * _articulo.udCaja)
            End If
            unidades = x
            If StrInputBox("Nº de BARQUETAS", x, True, False, "", False, False, True, False, False) Then
                unidades = x.A_Integer(False)
                RegistrarLog($"Barquetas confirmadas por el usuario:{x}", True, False)
                If unidades <= 0 Then
                    Dim msg As String = $"Cancelado....Uds<=0  {x}"
                    _StrP.Core.Utilidades.W_Ko(msg, 0, False)
                    RegistrarLog(msg, True, True)
                    Return False
                End If
                If unidades > (cajas * _articulo.udCaja) Then
                    Dim msg As String = $"Cancelado....No puede haber más de {cajas}x{_articulo.udCaja}={(cajas * _articulo.udCaja)} barquetas, y has indicado: {x}"
                    _StrP.Core.Utilidades.W_Ko(msg, 0, False)
                    RegistrarLog(msg, True, True)
                    Return False
                End If
                ' Units at or below (cajas-1)*udCaja would fit in one box fewer, so that count is
                ' rejected.
                If unidades <= (cajas - 1) * _articulo.udCaja Then
                    Dim msg As String = $"Cancelado....No puede haber menos de {cajas - 1}x{_articulo.udCaja}+1=" & ((cajas - 1) * _articulo.udCaja) + 1 & " barquetas, y has indicado: " & x
                    _StrP.Core.Utilidades.W_Ko(msg, 0, False)
                    RegistrarLog(msg, True, True)
                    Return False
                End If
                Dim titCaja As Integer = cajas * _articulo.udCaja
                If titCaja <> unidades Then
                    Dim msg As String = "ÚLTIMA CAJA INCOMPLETA"
                    msg &= vbCrLf & "-Cajas totales:" & cajas.ToString & $" (completas: {cajas - 1})"
                    msg &= vbCrLf & "-Barquetas en última caja: " & unidades - (_articulo.udCaja * (cajas - 1))
                    msg &= vbCrLf & vbCrLf & " ****  Haga click para confirmar que ha leído esto"
                    _StrP.Core.Utilidades.W_Ok(msg, 99999999)
                End If
                Return True
            Else
                DarMensaje("Cancelado")
                Return False
            End If
        Else
            DarMensaje("Cancelado")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Repeats the lot prompt until the lot's packaging date in SGI matches TFechaEnvase, or until
    ''' the user cancels. A rejected lot clears TLote before the next try.
    ''' </summary>
    Private Function PreguntarLoteManual_Y_Compruebalo() As Boolean
        While True
            If PreguntarLote() Then
                Dim lote As String = TLote.Text.Trim
                Dim fechaEnv As Date = Date.MinValue
                Dim fechaSgi As String = _StrP.Core.SGI.DimeFechaEnvasadoBiz(lote, _articulo.codArticulo, fechaEnv)
                If IsDate(fechaSgi) Then
                    ' The comparison is between two strings: SGI's date formatted with the short
                    ' date pattern, and the text PreguntarLote wrote as dd/MM/yyyy. A match
                    ' requires both to produce the same text.
                    If Format(CDate(fechaSgi), "d") = TFechaEnvase.Text Then
                        Return True
                    Else
                        MsgBox($"Lote incorrecto:{lote} Artículo: {_articulo.codArticulo} Fecha SGI:{fechaSgi}")
                    End If
                Else
                    MsgBox($"Lote no existe:{lote} Artículo: {_articulo.codArticulo}")
                End If
                TLote.Text = ""
            Else
                _StrP.Core.Utilidades.W_Ko("Cancelado", 0, False)
                Return False
            End If
        End While
    End Function
    ''' <summary>
    ''' Returns the stock location for new pallets. The line-specific parameter
    ''' UbicaLinea&lt;line&gt; is used first, then the general UbicacionPT. An empty result means
    ''' neither is set, and callers abort.
    ''' </summary>
    Private Function DimeUbicacion() As String
        Dim ubica As String
        ubica = _StrP.Core.ParametroConfiguracion("UbicaLinea" & LineaProd_Real, False)
        If ubica = "" Then
            ubica = _StrP.Core.ParametroConfiguracion("UbicacionPT", False)
            If ubica = "" Then
                _StrP.Core.Utilidades.W_Ko("No se ha definido el parámetro con la ubicación:" & "UbicaLinea" & LineaProd_Real, 0, False)
                Return ""
            End If
        End If
        Return ubica
    End Function
    'GENERA LA PARTE DE PRODUCCION COMPLETA
    Private Function GeneraPalet(esPaletManual As Boolean) As Boolean
        Try
            ' Lot lookup runs only on manual lines. A labeller line with self-generated lots asks
            ' for a lot only when none is set; other manual lines call BuscarLote.
            If _lineaRobotPaletizado <= 0 Then
                If IpEtiquetadora <> "" AndAlso _articulo.GenerarLotes Then
                    If TLote.Text = "" Then
                        If Not PreguntarLoteManual_Y_Compruebalo() Then Return False
                    End If
                Else
                    BuscarLote()
                End If
            End If
            'Preguntar lote SI: #No hay lote puesto
            '                   #Chk configuración "ConfirmarLoteAlGrabar" marcado
            Dim lote As String = TLote.Text.Trim
            If lote.Trim = "" OrElse ChConfirmarLoteAlGrabar.Checked Then
                If PreguntarLoteManual_Y_Compruebalo() Then
                    lote = TLote.Text.Trim
                Else
                    Return False
                End If
            End If
            ' The box and unit counts already produced on the pallet are used as defaults. When
            ' nothing has been counted yet, the pallet target from RellenaSiguientePale is used
            ' instead, with boxes rounded up.
            Dim cjs As Integer = Math.Ceiling(_Pale_prod.cajas)
            Dim uds = _Pale_prod.unidades
            If cjs = 0 Then
                cjs = Math.Ceiling(_Pale_total.cajas)
                uds = _Pale_total.unidades
            End If
            If PreguntarCajasUnidades(cjs, uds) Then
                _Pale_prod.cajas = cjs
                _Pale_prod.unidades = uds
                Dim ubica As String = DimeUbicacion()
                If ubica = "" Then Return False
                ' The bundling number is zero-padded to three digits, so "7" becomes "007".
                Dim nEnf As String = Format(TEnfardado.Text.A_Integer(False), "000")
                Dim fechaEnv As Date
                If IsDate(TFechaEnvase.Text) Then
                    fechaEnv = CDate(TFechaEnvase.Text)
                Else
                    MsgBox("No es correcta la fecha de envasado")
                    Return False
                End If

                'Crear nuevo Palet
                Dim sscc As String = ""
                Dim sscc18 As Boolean = _StrP.Core.AppData.AppParameters.GetParameterValue_bool("EncajadoSSCC18")
                ' A new SSCC is requested only for manual pallets when EncajadoSSCC18 is on. In
                ' every other case sscc stays empty when it is passed to NuevoPaletCYE and to the
                ' PLC.
                If esPaletManual AndAlso sscc18 Then sscc = _StrP.Core.Empresa.ProduccionAgrupaciones.DimeNuevoSSCC(False, _expedicion.codPedido)
                Dim lotes() As String = {lote.Trim}
                ' The whole pallet is recorded under a single lot that holds all of its boxes.
                Dim cjs_lote() As Integer = {cjs}
                Dim codsPales() As String = _producto.NuevoPaletCYE(LineaProd_Real, fechaEnv, _expedicion, _articulo, cjs, uds, _OP, _OT, lotes, cjs_lote, ubica, esPaletManual, nEnf, sscc, False, 0)
                If codsPales Is Nothing Then
                    Dim msg As String = "Error creando nuevo palet"
                    _StrP.Core.Utilidades.W_Ko(msg, 0, False)
                    RegistrarLog(msg, True, True)
                    Return False
                End If

                LPaletStr.Text = sscc
                If esPaletManual Then
                    ' Only manual pallets move quantities into the order and OT counters here.
                    ' Robot pallets skip this step.
                    CambiarCantidades()
                    Dim msg = "NUEVO PALET (manual): " & sscc
                    RegistrarLog(msg, True, False)
                    If sscc18 Then
                        ' The location is read again and applied to the new SSCC through
                        ' CambiarUbicacion. Any error text it returns is not checked.
                        Dim ubicaNueva As String = DimeUbicacion()
                        Dim errMsg As String = ""
                        _StrP.Core.Empresa.ProduccionElementos.CambiarUbicacion(sscc, ubicaNueva, False, errMsg, "", "")
                    End If

                    Return True
                End If


                'PALETIZACION ROBÓT
                Dim tpCaja = _articulo.tipoCaja
                ' The robot needs its own box-type number. If the box type has none, the user is
                ' prompted, and the loop exits only once a non-zero number is entered. The number
                ' is also saved to the box type so later pallets do not ask again.
                Dim nCajaRobot As Integer = _StrP.Core.Empresa.Produccion.TiposCaja.ValorCampo_int({tpCaja}, "NumCajaRobot")
                Do While nCajaRobot = 0
                    Dim x As String = ""
                    If StrInputBox($"Nº caja robot:{vbCrLf}TipoCaja:{tpCaja}", x, True, False, "", False, False, True, False, False) Then
                        nCajaRobot = x
                        If tpCaja <> "" Then
                            Dim errMsg As String = ""
                            _StrP.Core.Empresa.Produccion.TiposCaja.Actualizar({tpCaja}, {"NumCajaRobot"}, {nCajaRobot}, Nothing, errMsg, False, False, True)
                        End If
                    End If
                Loop
                RegistrarLog($"NUEVO PALET {sscc} CAJAS:{cjs.ToString} BARQUETAS:{uds.ToString} TIPO CAJA:{nCajaRobot} ART:{_articulo.codArticulo} LOTE:{TLote.Text.Trim}", True, False)
                _plc.EncolarPalet(sscc, cjs, nCajaRobot, _articulo.codArticulo, TLote.Text.Trim, 0)
                ' These values are stored so RellenaSiguientePale shows the queued quantities as
                ' the pallet target while the robot works.
                _cajasPreparar = cjs
                _udsPreparar = uds
                LPaleCajasProd.Text = "0"
                LPaleUdProd.Text = "0"
                RellenarOT(_OT)
                RegistrarLog($"PALET ENCOLADO EN ROBOT {sscc}", True, False)
                ' The first code goes through BloquearPaletEnviadoAlRobot, which first re-marks
                ' older robot locks. Its lock is set before the rest, so the remaining codes
                ' receive the same ROBOT_ lock afterwards without being re-marked.
                For Each x In codsPales
                    If x = codsPales(0) Then
                        BloquearPaletEnviadoAlRobot(x)
                    Else
                        _StrP.Core.Empresa.ProduccionElementos.Actualizar({x}, {"UsuBloqueo"}, {"ROBOT_" & _lineaRobotPaletizado.ToString})
                    End If
                Next
                Return PermitirDatosRobot(True)


            Else
                Return False
            End If
        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Makes id the pallet locked by this robot line. Elements produced in the last two days that
    ''' still carry this line's lock, for example "ROBOT_3", are re-marked "ERR_3" before id
    ''' receives "ROBOT_3". Returns False on exception.
    ''' </summary>
    Private Function BloquearPaletEnviadoAlRobot(id As String) As Boolean
        Try
            Dim usu_bloq As String = "ROBOT_" & _lineaRobotPaletizado.ToString
            Dim x As String = Replace(usu_bloq, "ROBOT", "ERR")
            _StrP.Core.Db.Execute("UPDATE ELEM_RECEPCION SET USUBLOQUEO=" & x.SQL_EntreComillas("'") & " WHERE FECHA_PROD>=GETDATE()-2 AND USUBLOQUEO=" & usu_bloq.SQL_EntreComillas("'"), False)
            Dim errMsg As String = ""
            Return _StrP.Core.Empresa.ProduccionElementos.Actualizar({id}, {"UsuBloqueo"}, {usu_bloq}, Nothing, errMsg, False, False, True)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Locks (True) or unlocks (False) the screen controls while the robot builds a pallet. With
    ''' the screen locked, only the robot-finish button is shown, and order panels, the close button
    ''' and the window control box are disabled. The return value is only False when
    ''' _lineaRobotPaletizado is 0 or an exception occurs.
    ''' </summary>
    Private Function PermitirDatosRobot(robotIniciado As Boolean) As Boolean
        Try
            Dim msg As String
            If robotIniciado Then
                msg = "Bloqueando pantalla"
            Else
                msg = "Desbloqueando pantalla"
            End If
            RegistrarLog(msg, True, False)
            If _lineaRobotPaletizado = 0 Then Return False
            BFinalizarRobot.Visible = robotIniciado
            BFinalizarPale.Visible = Not robotIniciado
            PanelOt.Enabled = Not robotIniciado
            PanelPedido.Enabled = Not robotIniciado
            PanelTopOrdenes.Enabled = Not robotIniciado
            BCerrar.Enabled = Not robotIniciado
            If robotIniciado Then
                ControlBox = False
            Else
                ControlBox = True
            End If
            Return True
        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds one pallet and the produced pallet's boxes and units to the order and OT produced
    ''' counters, and subtracts them from the pending counters. Example: a 50-box pallet moves
    ''' pending order boxes from 120 to 70. Each _Pale_prod field is reset only after it has been
    ''' added and subtracted.
    ''' </summary>
    Private Function CambiarCantidades() As Boolean
        '-----MODIFICAR CANTIDADES PALETIZADAS------
        _Ped_prod.pales += 1
        _Ped_pte.pales -= 1
        _OT_prod.pales += 1
        _OT_pte.pales -= 1

        _Pale_prod.pales = 0
        _Ped_prod.cajas += _Pale_prod.cajas
        _Ped_pte.cajas -= _Pale_prod.cajas
        _OT_prod.cajas += _Pale_prod.cajas
        _OT_pte.cajas -= _Pale_prod.cajas

        _Pale_prod.cajas = 0
        _Ped_prod.unidades += _Pale_prod.unidades
        _Ped_pte.unidades -= _Pale_prod.unidades
        _OT_prod.unidades += _Pale_prod.unidades
        _OT_pte.unidades -= _Pale_prod.unidades

        _Pale_prod.unidades = 0

        ' Both pending units and pending boxes must stay above zero for a next pallet target to be
        ' set. Otherwise the order line is treated as finished, and the user decides whether to
        ' move on.
        If _Ped_pte.unidades > 0 And _Ped_pte.cajas > 0 Then
            RellenaSiguientePale()
        Else
            _StrP.Core.Utilidades.W_Ok("PEDIDO FINALIZADO: " & _expedicion.codPedido & "-", 0)
            If MsgBox("¿PASO AL SIGUIENTE PEDIDO?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                FinalizarPedidoActual()
            Else
                MsgBox("OJO, EL PEDIDO YA ESTABA FINALIZADO!!" & vbCrLf & "COMPRUEBE BIEN LAS CANTIDADES")
            End If
        End If
        PintaCantidades()
        Return True
    End Function
    ''' <summary>
    ''' Marks the current order line in P_OrdenProdPT as finished. If the OT has another pending
    ''' order line, that line is loaded. If not, the OT is finished and the OP's next OT is
    ''' activated. Returns False only when the line cannot be identified or the update returns zero.
    ''' </summary>
    Private Function FinalizarPedidoActual() As Boolean
        Dim ids As String = _producto.DimeCondicionPT(_OP, _OT, _articulo, _expedicion, _LineaProd_Plan)
        Dim linPedido As Integer
        If ids = "" Then
            MsgBox("No encontrado el detalle de la orden actual. Proceso cancelado.")
            Return False
        End If
        ' The state is stored as the enum member's name, not its number.
        Dim condExt As String = $"UPDATE P_OrdenProdPT SET Estado='{__OrdenProdPt.Estados.Finalizada.ToString}'"
        condExt &= " WHERE " & ids

        If _StrP.Db.Execute(condExt, False) <> 0 Then
            ' This fills linPedido with the next pending line of the OT. An empty order code means
            ' none is left.
            Dim codpedido As String = _StrP.OrdenProdPt.DimePedidoOT_Activa(_OP, _OT, _LineaProd_Plan, _articulo.codArticulo, linPedido, "", "", "", 0)
            If codpedido = "" Then
                If _StrP.OrdenesTrabajo.CambiarEstado(_OT, EstadosOrdenesTrabajo.Finalizada, False, True) Then
                    VaciarOT()
                    Dim codOT_nx As String = ""
                    If _StrP.OrdenesTrabajo.ActivarSiguiente(_OP, _LineaProd_Plan, codOT_nx) Then
                        _OT = codOT_nx
                        RellenarOT(_OT, True)
                    Else
                        _StrP.Core.Utilidades.W_Ko("No hay más órdenes", 0, False)
                    End If
                Else

                    _StrP.Core.Utilidades.W_Ko($"Error finalizando la orden de trabajo {_OT}", 0, False)
                End If
            Else
                _expedicion = _producto.Expedicion(codpedido, linPedido)
                RellenarOT(_OT, True)
            End If
            Return True
        Else
            Return False
        End If

    End Function

End Class
