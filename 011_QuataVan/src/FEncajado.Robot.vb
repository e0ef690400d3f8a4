' Runs the packing form's link with the palletizing robot's PLC and the operator's buttons. PLC
' events (state change, pallet started, boxes placed, box entering, pallet finished) reach the
' _plc handlers. Each handler logs the event and updates labels; entering boxes also get their lot
' worked out and tallied in ListLotesPalet through IncrementarCajasListaLotes. ConectarPLC creates
' _plc for a robot line and DesconectarPLC releases it, so every handler depends on that shared
' field being set between those two calls. Button handlers open dialogs, switch orders or work
' orders, and reload the views through RellenarOT or RellenarOOTT, while the lot box normalises
' scanned codes on Enter and reloads the packing date on each text change.
Imports DevExpress.XtraEditors
Imports StrDX
Imports StrMaestroDX
Imports StrTrazaCore.__Core
Imports VALRITO
Imports StrTrazaCore.__Core.__Empresa.__Produccion
Imports SW
Imports StrTrazaApi
Imports SL
Imports StrExtensiones
Imports StrTrazaCore
Imports EcmPlcBase
Imports VALRITO.Data
Imports VALRITO.Log
Imports DevExpress.Utils
Imports StrGeneradorArchivos
Imports VALRITO.Tools
Imports AppPLCsToSTR
Imports VALRITO.Types
Imports StrSGA.__Sga
Imports StrSGA.__Sga.__Preparaciones
Imports System.Globalization
Imports SL.Logs
Imports SL.Empresa.Produccion.Operarios

Partial Public Class FEncajado
    Inherits DevExpress.XtraEditors.XtraForm

#Region "PLC NET"

    ''' <summary>
    ''' Moves a quantity from the pending pallet totals to the produced ones and then redraws the
    ''' figures. For example, 2 boxes of 12 units add 2 boxes and 24 units to _Pale_prod and take
    ''' the same amounts off _Pale_pte. Nothing stops the pending totals from going below zero. Any
    ''' exception is shown to the operator and reported as False.
    ''' </summary>
    Private Function IncrementarCajasProducidas(ByVal nCajas As Integer, ByVal nUnidades As Integer) As Boolean
        Try

            _Pale_prod.unidades += nUnidades
            _Pale_prod.cajas += nCajas

            _Pale_pte.unidades -= nUnidades
            _Pale_pte.cajas -= nCajas

            PintaCantidades()

            Return True
        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

#End Region

#Region "Botones"
    ''' <summary>
    ''' Force-closes the current order after the operator confirms a prompt that names the platform
    ''' and the article. A successful close is written both to the local log and to the audit log,
    ''' together with the line and the planned line.
    ''' </summary>
    Private Sub BFinalizarPedido_Click(sender As Object, e As EventArgs) Handles BFinalizarPedido.Click
        Try
            Dim id_pedido = _expedicion.codPedido

            ' An empty order code means no order is loaded, so nothing is asked or closed.
            If id_pedido = "" Then
                MsgBox("No hay pedido")
                Exit Sub
            End If

            Dim plataforma = LNombrePlataforma.Text
            Dim articulo = _articulo.codArticulo
            Dim msg = $"¿Está seguro de que desea finalizar el pedido de {plataforma}{Chr(13) + Chr(10)}" _
                & $"Artículo:{articulo} - {LNombreArticulo.Text}"

            If MsgBox(msg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                If FinalizarPedidoActual() Then

                    RegistrarLog($"**** CERRADO PEDIDO FORZADO ****:{id_pedido}-{articulo}-{plataforma}", True, False)
                    _StrP.Core.InsertNewAuditLog("ENCAJADO", id_pedido, "FORZAR_CIERRE", 30, "Articulo:" & articulo & " - Linea:" & LNLineaFinal.Text & "  - LineaPlan:" & CoLinea.Text)
                    Util.DarMensaje("OK: PEDIDO CERRADO FORZADO")

                Else
                    MsgBox("Error finalizando pedido")
                End If

                ' Reloads the active work order whether the close succeeded or failed, so the
                ' screen shows the real state of the order.
                RellenarOT(_OT)
            End If
        Catch ex As Exception
            Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BParte_Click(sender As Object, e As EventArgs) Handles BParte.Click
        Try
            ' Opens the production report for the current production order and planned line as a
            ' modal dialog.
            Dim F As New FParteProduccion(_StrP, _OP, _LineaProd_Plan)
            F.ShowDialog()

        Catch ex As Exception
            Util.MostrarError(ex, "")
        End Try

    End Sub

    Private Sub BPedAnterior_Click(sender As Object, e As EventArgs) Handles BPedAnterior.Click
        ' Both arrow buttons call CambiarPedido; the first argument picks the direction and the
        ' checkbox decides whether finished orders are included.
        CambiarPedido(True, ChVerPedidosFinalizados.Checked)
    End Sub

    Private Sub BPedSiguiente_Click(sender As Object, e As EventArgs) Handles BPedSiguiente.Click
        CambiarPedido(False, ChVerPedidosFinalizados.Checked)
    End Sub

    Private Sub BInfo_Click(sender As Object, e As EventArgs) Handles BInfo.Click

        Try
            ' Shows the information dialog for the real production line, which can differ from the
            ' planned one.
            Dim F As New FrmInfoLinea(_StrP, LineaProd_Real)
            F.ShowDialog()
        Catch ex As Exception
            Util.MostrarError(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Applies the lot typed in TLote, but only after a small confirmation step. The prompt shows
    ''' the current seconds of the clock, and the search runs only when the operator types that same
    ''' number back. For example, at 10:15:07 the prompt asks for 7, and typing 7 goes ahead.
    ''' Cancelling the prompt or typing a different number does nothing, with no message.
    ''' </summary>
    Private Sub BBuscarLote_Click(sender As Object, e As EventArgs) Handles BBuscarLote.Click
        Try

            Dim ss As String = Format(Now, "ss")

            Dim strss As String = ""

            If StrInputBox($"Introduzca el nº {ss.A_Integer(False)} para continuar.", strss, True, False, "", False, False, True, False, False) Then
                If ss.A_Integer(False) = strss.A_Integer(False) Then
                    If BuscarLote() Then
                        Util.DarMensaje("Lote aplicado " + TLote.Text.Trim())
                    Else
                        Util.DarMensaje("Lote no encontrado")
                    End If
                End If
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BSplitHorizontal_Click(sender As Object, e As EventArgs) Handles BSplitHorizontal.Click

        Try
            ' Flips the split panel's orientation and then reloads the work order list so it is
            ' laid out again in the new arrangement.
            SplitC.Horizontal = Not SplitC.Horizontal
            RellenarOOTT()

        Catch ex As Exception
            MostrarError(ex, "")
        End Try

    End Sub

    Private Sub BVolver_Click(sender As Object, e As EventArgs) Handles BVolver.Click
        Try
            ' Goes back to the main tab; any error is ignored.
            XtraTabC.SelectedTabPageIndex = 0

        Catch ex As Exception

        End Try

    End Sub

    Private Sub BActivarOTSeleccionada_Click(sender As Object, e As EventArgs) Handles BActivarOTSeleccionada.Click
        Try

            ' Activates the work order selected in the grid, whose code is taken from the row's
            ' first column. No selected row or an empty code does nothing, and picking the work
            ' order that is already active only shows a message.
            Dim row = _gridOOTT.FilaActual()

            If row Is Nothing Then Exit Sub

            Dim ot = row.Item(0).ToString()

            If ot = "" Then Exit Sub

            If ot = _OT Then
                DarMensaje($"La {ot} ya estaba activada")
                Exit Sub
            End If

            If ActivarNuevaOT(ot) Then
                DarMensaje($"{ot} activada!")
                ' After a successful activation the form returns to the main tab so the operator
                ' sees the new work order.
                XtraTabC.SelectedTabPageIndex = 0
            Else
                MsgBox($"No pude activar la O.T.{ot}")
            End If

        Catch ex As Exception
            Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BVerDetalle_Click(sender As Object, e As EventArgs) Handles BVerDetalle.Click
        Try
            ' Hides or shows the detail panel. The orientation button is only visible while the
            ' panel is expanded, because it has no effect while the panel is collapsed.
            SplitC.Collapsed = Not SplitC.Collapsed
            BSplitHorizontal.Visible = Not SplitC.Collapsed

        Catch ex As Exception

        End Try

    End Sub

    Private Sub BFinalizarOT_Click(sender As Object, e As EventArgs) Handles BFinalizarOT.Click
        Try

            Dim row = _gridOOTT.FilaActual()

            If row Is Nothing Then Exit Sub

            Dim ot = row.Item(0).ToString()

            If ot = "" Then Exit Sub

            ' Marks the selected work order as FINALIZADA and reloads the list so it shows the new
            ' state. A failed change leaves the list as it was and only reports the error.
            If _StrP.OrdenesTrabajo.CambiarEstado(ot, __Core.__Empresa.__Produccion.EstadosOrdenesTrabajo.FINALIZADA, False, True) Then
                DarMensaje($"{ot} FINALIZADA!")
                RellenarOOTT()
            Else
                MsgBox($"No pude FINALIZAR la O.T.{ot}")
            End If

        Catch ex As Exception
            Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' A password typed after double-clicking the label reveals the button for reprinting labels.
    ''' The expected value changes with the current day, and a wrong entry does nothing, with no
    ''' message.
    ''' </summary>
    Private Sub LRepetirEtiquetas_DoubleClick(sender As Object, e As EventArgs) Handles LRepetirEtiquetas.DoubleClick
        Try

            Dim passw = ""

            If StrInputBox("Password STR", passw, False, False, "", False, False, False, True, False) Then
                If passw = "MANAGER" & (CInt(Format(Now, "dd")) + 1).ToString Then
                    BRepetirEtiqueta.Visible = True
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LabelControl20_DoubleClick(sender As Object, e As EventArgs) Handles LabelControl20.DoubleClick
        ' Double-clicking this label is the only way shown here to make the force-close order
        ' button visible.
        BFinalizarPedido.Visible = True
    End Sub

    Private Sub BRefrescar_Click(sender As Object, e As EventArgs) Handles BRefrescar.Click
        Try

            ' The refresh button reloads whatever the selected tab shows: index 0 reloads the
            ' active work order and index 1 the work order list. Any other tab does nothing.
            Select Case XtraTabC.SelectedTabPageIndex

                Case 0
                    RellenarOT(_OT)
                Case 1
                    RellenarOOTT()

            End Select

        Catch ex As Exception

        End Try
    End Sub

    Private Sub LEstadoRobot_Click(sender As Object, e As EventArgs) Handles LEstadoRobot.Click
        Try

            ' Reads the robot state from the PLC on demand, in addition to the updates pushed by
            ' the CambioEstado event.
            LEstadoRobot.Text = _plc.EstadoRobot.ToString

        Catch ex As Exception
            Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The finish button and three pallet labels all share one handler that forces the robot's
    ''' current pallet to close.
    ''' </summary>
    Private Sub LPaletRobot_Click(sender As Object, e As EventArgs) Handles BFinalizarRobot.Click, LPaletStr.Click, LPaletRobot.Click, LPaletRobot2.Click
        ForzarFinalizarPaletRobot()
    End Sub

    Private Sub LEncoladoStr_Click(sender As Object, e As EventArgs) Handles LLEncoladoStr.Click, LEncoladoStr.Click
        Try
            ' Opens the editor for the glued lot shown on screen. A value of zero stops here, so
            ' no editor opens when no glued lot is loaded.
            Dim idEncolado = LEncoladoStr.Text.A_Integer(False)

            If idEncolado = 0 Then Exit Sub

            _StrP.Core.Empresa.Produccion.Lotes.LotesEncolados.WinPantallaEditar(idEncolado, "", 0, False)

        Catch ex As Exception
            Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub LIdLote_Click(sender As Object, e As EventArgs) Handles LLote.Click, LIdLote.Click
        Try
            ' Opens the lot editor for the lot id shown on screen in the same way; zero means
            ' there is nothing to open.
            Dim idLote = LIdLote.Text.A_Integer(False)

            If idLote = 0 Then Exit Sub

            _StrP.Core.Empresa.Produccion.Lotes.WinPantallaEditar(idLote, "", 0, False)

        Catch ex As Exception
            Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BUltimoEncolado_Click(sender As Object, e As EventArgs) Handles BUltimoEncolado.Click
        ColocarUltimoEncoladoSTR()
    End Sub

    Private Sub Bkg_Click(sender As Object, e As EventArgs) Handles Bkg.Click
        ColocaCantidadesLote()
    End Sub

    Private Sub BCambioRollo_Click(sender As Object, e As EventArgs) Handles BCambioRollo.Click
        Try
            ' Both an empty label and "0" mean there is no glued lot on screen, and they are
            ' rejected before CInt is called.
            If String.IsNullOrWhiteSpace(LEncoladoStr.Text) Or LEncoladoStr.Text = "0" Then

                _StrP.Core.Utilidades.W_Ko("No tiene info de lote encolado en pantalla", 0, False)

                Exit Sub

            End If

            ' CInt throws on text that is not a number; that exception goes to the Catch and is
            ' reported through DarAlerta.
            Dim idencolado = CInt(LEncoladoStr.Text)
            If idencolado = 0 Then Exit Sub

            Dim soloLeidos As Boolean = True
            ' Aquí ponemos soloLeidos=True porque trabajamos con el importador de encolados directo sin QR y en SOLO LECTURA
            _StrP.Core.Empresa.Produccion.Lotes.LotesEncolados.ImprimirEncolado(idencolado, soloLeidos)

            _StrP.Core.Utilidades.W_Ok($"Impreso idEncolado {idencolado}", 0)
        Catch ex As Exception
            DarAlerta(ex)
        End Try
    End Sub

#End Region


    Private Sub TLote_KeyDown(sender As Object, e As KeyEventArgs) Handles TLote.KeyDown
        Try
            Select Case e.KeyCode

                ' On Enter, turns a scanned code into a plain lot. A GS1 digital link URL
                ' (starting with HTTPS) and a YAML label (starting with MID: or ---) are parsed,
                ' and if parsing fails the text is left as it is. Any other text keeps what
                ' follows the first '#' when a '#' is present after the first character, so
                ' "ABC#L123" becomes "L123".
                Case Keys.Enter

                    Dim lote = TLote.Text.Trim()

                    If lote.ToUpper().StartsWith("HTTPS") Then

                        Dim qr = New __GS1DigitalLink(lote)

                        If qr.IsProcessedSuccessfully Then

                            lote = qr.Lote

                        End If

                    ElseIf lote.ToUpper().StartsWith("MID:") OrElse lote.StartsWith("---") Then

                        Dim qr = New __Yaml(lote)

                        If qr.ProcesadoCorrecto Then

                            lote = qr.Lote

                        End If

                    Else

                        If lote.IndexOf("#") > 0 Then
                            lote = lote.Substring(lote.IndexOf("#") + 1)
                        End If

                    End If

                    ' Writing the result back into TLote raises TextChanged, which then reloads
                    ' the traceability data for the cleaned lot.
                    TLote.Text = lote

            End Select
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    Private Sub TLote_TextChanged(sender As Object, e As EventArgs) Handles TLote.TextChanged
        Try
            ' Clears the kg labels and the packing date first, so they never show values from the
            ' previous lot.
            LkgMP.Text = ""
            LkgPT.Text = ""

            Dim lote = TLote.Text.Trim()
            Dim dt As DatosTrazabilidad = Nothing
            dt = _StrP.Core.Empresa.Produccion.Lotes.DimeDatosTrazabilidad(lote)

            TFechaEnvase.Text = String.Empty
            ' The packing date is only shown when FechaEnv is later than the default date, which
            ' rules out lots that have no date recorded.
            If dt.FechaEnv > Nothing Then
                TFechaEnvase.Text = Format(dt.FechaEnv, "dd/MM/yyyy")
            End If

        Catch ex As Exception
            MostrarError(ex, "")

        End Try
    End Sub

    Private Sub _plc_CambioEstado(estado As __Paletizador.Estados) Handles _plc.CambioEstado
        Try

            ' Logs each robot state change and shows it. Errors are ignored so that a failed label
            ' update does not stop the PLC event handling.
            RegistrarLog($"CAMBIO ESTADO EN ROBOT:{estado}", False, False)

            LEstadoRobot.Text = estado.ToString

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Takes the box count that the robot reports as the pallet's produced total. Units are that
    ''' count times the units-per-box label, so 5 boxes at 12 units per box show 60. Errors are
    ''' ignored.
    ''' </summary>
    Private Sub _plc_CajasColocadas(palet As String, cajas As Integer) Handles _plc.CajasColocadas
        Try
            RegistrarLog($"CAJAS COLOCADAS EN ROBOT:{palet} cajas:{cajas}", False, False)

            LPaletRobot2.Text = palet

            ' The robot's pallet id is passed to ComprobarControlesDesactivados each time, both
            ' here and when a pallet starts.
            ComprobarControlesDesactivados(palet)

            LPaleCajasProd.Text = cajas.ToString
            LPaleUdProd.Text = Format(cajas * LUdsCaja.Text.A_Integer(False), "")

        Catch ex As Exception
        End Try


    End Sub

    Private Sub _plc_PaletIniciado(palet As String) Handles _plc.PaletIniciado
        Try
            RegistrarLog($"PALET INICIADO EN ROBOT:{palet}", False, False)

            ' A new pallet writes its id to both robot pallet labels, while the boxes-placed event
            ' only updates the second one.
            LPaletRobot.Text = palet
            LPaletRobot2.Text = palet

            ComprobarControlesDesactivados(palet)

            RegistrarLog($"PALET INICIADO EN STR:{palet}", False, False)

        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    Private Sub _plc_PaletFinalizado(palet As String, cajas As Integer) Handles _plc.PaletFinalizado
        RegistrarLog($"FINALIZADO PALET EN ROBOT:{palet} cajas:{cajas}", False, False)

        ' Hands the finished pallet and its final box count to FinalizarPaletStr. This handler has
        ' no Try, so any exception from that call goes to whoever raised the PLC event.
        FinalizarPaletStr(palet, cajas, False)

        RegistrarLog($"PALET FINALIZADO EN STR:{palet}   cajas:{cajas}", False, False)

    End Sub

    Private Sub _plc_FormularioCargado() Handles _plc.FormularioCargado
        ' The Static flag is kept for each form instance, so the initial work order is started
        ' only on the first FormularioCargado event and later events are ignored.
        Static otIniciada As Boolean
        If Not otIniciada Then
            otIniciada = True
            IniciarOtInicial()
        End If
    End Sub

#Region "Lectura Lotes/Cajas"

    Private Sub _plc_CajaEntrandoRobot(inputQr As String, nolectura As Boolean) Handles _plc.CajaEntrandoRobot
        Try

            ' Before the first box has been read, the fallback lot is whatever lot is typed in
            ' TLote.
            If String.IsNullOrWhiteSpace(_ultimoLote) Then
                _ultimoLote = TLote.Text
            End If

            Dim lote As String = String.Empty
            ' When the camera could not read the box, the box is counted against the last known
            ' lot, and the operator is warned three ways: a message, a 7-second alert and a log
            ' entry.
            If nolectura Then

                lote = _ultimoLote

                ' No se ha leído caja
                _StrP.Core.Utilidades.W_Ko($"Caja no leída por la cámara del ROBOT, se añade la caja al lote {_ultimoLote}", 0, False)
                DxFW.Alerts.Show("Cajas Robot", $"Caja no leída, se añade la caja al lote {_ultimoLote}", "", Nothing, Nothing, 7000, DevExpress.XtraBars.Alerter.AlertFormLocation.BottomRight, False, Nothing)
                RegistrarLog($"Caja no leída, se añade la caja al lote {_ultimoLote}", True, False)

            Else

                '3-MAYO-2019
                'No viene lote en el QR y hay que sacarlo de la info del QR POR ARTICULO
                Dim articulo = ""

                ' Reads the article and lot from the code with the EAN-128 parser. A different
                ' article is flagged to the operator, and a successful read also updates
                ' _ultimoLote so later unread boxes fall back to this lot.
                If _StrP.Core.Empresa.Produccion.Ean128.DimeDatos(inputQr, "", "", articulo, lote, "", "", "", 0D, 0.0, "", "", "", "", "", "", "", "", "", "", "", "", "", "") Then
                    If articulo <> "" AndAlso articulo <> LCodArticulo.Text Then

                        ' Estamos poniendo otro articulo
                        _StrP.Core.Utilidades.W_Ko($"La caja que acaba de entrar es del artículo:  {articulo}{ControlChars.NewLine}" _
                                                & $"y debería ser: {LCodArticulo.Text}", 0, False)
                        MsgBox("¡¡POR FAVOR, COMPRUEBE EL PALET, QUE SERÁ ERRONEO SEGURO!!")
                    End If

                    _ultimoLote = lote

                End If

            End If

            ' Works out the lot from the format of the raw code. For a GS1 digital link, the lot
            ' from the link replaces the one taken from the EAN-128 parser, and the expiry date is
            ' checked as yyMMdd.
            If inputQr.ToUpper().StartsWith("HTTPS") Then

                Dim qr = New __GS1DigitalLink(inputQr)

                If qr.IsProcessedSuccessfully Then

                    LQr.Text = ""

                    Dim txt As String = ""
                    txt = $"{qr.Cabecera}{ControlChars.NewLine}"
                    txt += $"Ean:{qr.Ean13}{ControlChars.NewLine}"
                    txt += $"Lote:{qr.Lote}{ControlChars.NewLine}"
                    Dim F = qr.FechaCaducidad
                    Dim FECHA As DateTime = Nothing
                    Dim r = DateTime.TryParseExact(F, "yyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, FECHA)

                    If r Then
                        Dim FC = DateTime.ParseExact(qr.FechaCaducidad, "yyMMdd", Nothing).ToString("dd/MM/yyyy")
                        txt += $"F Cad:{FC}{ControlChars.NewLine}"
                    Else
                        txt += $"F Cad:INCORRECTA{ControlChars.NewLine}"
                        _StrP.Core.Utilidades.W_Ko("Fecha caducidad INCORRECTA líeda por la cámara en el código QR.", 0, False)
                        RegistrarLog($"Fecha caducidad INCORRECTA líeda por la cámara en el código QR.", True, True)
                    End If

                    txt += $"R: {qr.R}{ControlChars.NewLine}"

                    LQr.Text = txt

                    ' The lot is the one parsed from the digital link.
                    lote = qr.Lote

                    LQr.Text = qr.Lote

                Else

                    ' For a code that is not a digital link and is at most 96 characters long,
                    ' fixed positions are read: 13 characters from offset 33 as the EAN and 12
                    ' characters from offset 50 as the lot. A code shorter than 62 characters
                    ' makes Substring throw, so the Catch alerts and that box is not tallied.
                    If Not inputQr.Length > 96 Then

                        RegistrarLog($"QR leído: {inputQr} ", True, False)

                        '10-08-2020
                        'Mete el EAN de diferentes maneras
                        'AHORA solo detecta el EAN-18
                        Dim nombreArticulo = _StrP.Core.Empresa.Articulos.DimeArticuloEan(inputQr.Substring(33, 13), "", "", False, False)

                        If nombreArticulo <> "" AndAlso nombreArticulo <> LCodArticulo.Text Then

                            ' Estamos poniendo otro articulo
                            _StrP.Core.Utilidades.W_Ko($"La caja que acaba de entrar es del artículo:  {nombreArticulo}{ControlChars.NewLine}" _
                                                       & $"y debería ser: {LCodArticulo.Text}", 0, False)
                            MsgBox("POR FAVOR, COMPRUEBE EL PALET, QUE SERÁ ERRONEO SEGURO!")

                        End If

                        Dim lote2 = inputQr.Substring(50, 12)

                        ' Looks up the glued lot by name. No row means the lot was never glued,
                        ' and a row whose article differs from the loaded one means the lot
                        ' belongs to another article; both warn the operator but still count the
                        ' box.
                        Dim qrsql = $"SELECT CodArticulo FROM P_LotesEncolados With(NOLOCK) WHERE Nombre={lote2.SQL_EntreComillas("'")}"

                        Dim rs = _StrP.Db.GetQueryValues(qrsql)

                        If rs Is Nothing Then
                            ' No hay nada encolado con este Lote
                            _StrP.Core.Utilidades.W_Ko($"Lote: {lote2} erróneo, no ha sido encolado!", 0, False)
                            MsgBox("POR FAVOR, COMPRUEBE EL PALET, QUE SERÁ ERRONEO SEGURO!!")

                        Else

                            If LCodArticulo.Text <> _StrP.Core.Db.GetValue_s(rs(0)) Then

                                _StrP.Core.Utilidades.W_Ko($"Lote {lote2} incorrecto.{ControlChars.NewLine} El lote NO es de la plu {LCodArticulo.Text}", 0, False)
                                MsgBox("POR FAVOR, COMPRUEBE EL PALET, QUE SERÁ ERRONEO SEGURO!!!")

                            End If

                        End If

                        lote = inputQr.Substring(50, 12)

                        LQr.Text = inputQr.Substring(50, 12)

                        RegistrarLog($"_plc_CajaEntrandoRobot Lote: {inputQr.Substring(50, 12)}.", True, False)

                    End If

                End If

            ElseIf inputQr.ToUpper().StartsWith("MID:") OrElse inputQr.StartsWith("---") Then

                ' For YAML labels only the raw text is shown, so the lot stays as the EAN-128
                ' parser set it.
                LQr.Text = inputQr

            End If

            ' Every box that reaches this point is tallied once, including unread ones and ones
            ' with a warning.
            IncrementarCajasListaLotes(lote)

        Catch ex As Exception
            DarAlerta(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Adds boxes for a lot to the pallet's lot list, where each entry looks like "LOT xN". A count
    ''' of zero or less is refused. An empty lot falls back to the TLote text, and then to "#". A
    ''' matching entry is rewritten with the new total; otherwise a new entry is added with
    ''' numCajas.
    ''' </summary>
    Private Function IncrementarCajasListaLotes(lote As String, Optional ByVal numCajas As Integer = 1) As Boolean
        Try
            If numCajas <= 0 Then Return False

            If String.IsNullOrWhiteSpace(lote) Then lote = TLote.Text.Trim()
            If String.IsNullOrWhiteSpace(lote) Then lote = "#"
            lote = lote.Trim()

            Dim count As Integer = ListLotesPalet.Items.Count
            For i As Integer = 0 To count - 1
                Dim l As String = ListLotesPalet.Items(i).ToString()
                Dim l2 As String = Datos.VCad(l, " x").Trim()

                If lote.ToUpper() = l2.ToUpper Then

                    If Number.IsNumeric(l) Then

                        Dim numC As Integer = CInt(l)

                        ListLotesPalet.Items(i) = $"{lote} x{numCajas + numC}"

                        Return True

                    End If

                End If
            Next

            ListLotesPalet.Items.Add($"{lote} x{numCajas}")

            Return True

        Catch ex As Exception
            DarAlerta(ex)
            Return False
        End Try
    End Function

#End Region

#Region "FUNCIONES PLC NET"

    Private Function ConectarPLC(ByVal lineaRobot As Integer) As Boolean
        Try

            ' Creates the paletizer object and starts the PLC connection for the given robot line;
            ' the event handlers above depend on this field being set.
            _plc = New __Paletizador()
            _plc.IniciarPLCNET(lineaRobot)

            If _plc IsNot Nothing Then
                Return True
            Else
                _plc = Nothing
                Return False
            End If

        Catch ex As Exception
            Util.MostrarError(ex, "")
            Return False
        End Try

    End Function

    Private Function DesconectarPLC() As Boolean
        Try

            ' With no PLC connected there is nothing to release, so this counts as a successful
            ' disconnect.
            If _plc Is Nothing Then Return True

            Dim palet_actual = _plc.PaletActual

            ' If a pallet is being built, closing needs confirmation. Declining returns False and
            ' leaves the PLC connected.
            If palet_actual <> "" Then
                If MsgBox($"El Palet {palet_actual} está en preparación. ¿Está seguro de que desea cerrar?",
                          MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    RegistrarLog($"FINALIZANDO PALETIZADO AUTOMATICO CON PALET EN CURSO {palet_actual}", True, False)
                Else
                    Return False
                End If
            End If

            RegistrarLog("DESCONECTAR PLC", True, False)

            Dim desconectado As Boolean
            If _plc.FinalizarPlcNet Then
                RegistrarLog("DESCONEXION PALETIZADO AUTOMATICO OK", False, False)
                desconectado = True
            Else
                desconectado = False
            End If

            ' The field is cleared whether or not FinalizarPlcNet succeeded, so a failed shutdown
            ' still leaves no PLC object, and the return value is what tells the caller the
            ' result.
            _plc = Nothing
            Return desconectado
        Catch ex As Exception
            Util.MostrarError(ex, "")
            Return False
        End Try

    End Function

#End Region


End Class
