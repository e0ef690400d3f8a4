' Drives a viewer form for automatic palletising: it connects to a box-counting PLC, receives each
' read of up to three box codes plus an optional Datamatrix, and assigns those boxes to a palet of
' the current production order. The PLC's NuevaCajaEnPID event goes through an async wrapper into
' Plc_NuevaCajaEnPIDAsync, which writes the read into the form controls. ProcesarDatosAsync then
' reads them back to validate the boxes, resolve the article and production line, pick or reassign
' a palet and increment it. The PLC is then told whether the box was accepted or rejected. Every
' log line is routed to the owning FrmPaletizadoAutomatico on its UI thread, and the simulate
' button feeds the same pipeline without a PLC.
Imports StrExtensiones.Extensiones
Imports DxFW
Imports VALRITO.Types
Imports StrTrazaCore.__Core.__Empresa.__Produccion

Public Class FrmPaletizadoAutomaticoVisor
    ''' <summary>
    ''' Has the same signature as the owner form's RegistrarLog, so that method can be wrapped and
    ''' passed to Control.Invoke.
    ''' </summary>
    Private Delegate Sub _frmRegistraLogDelegate(texto As String, mostrarKO As Boolean)

    ''' <summary>
    ''' Set only by ConectarPlc once a start succeeds, and cleared on a failed start; FormClosing
    ''' unsubscribes and closes it only when it is not Nothing.
    ''' </summary>
    Private _plc As EcmPlcBase.__StrPidCajas
    ''' <summary>
    ''' Owning form that receives every log line written by this viewer.
    ''' </summary>
    Private _frm As FrmPaletizadoAutomatico
    Private _StrP As __QuataVan
    Private _tipoPlc As StrTrazaCore.__Core.__PLC.TiposPLC
    ''' <summary>
    ''' Becomes True only when the PLC raises FormularioCargado; nothing here sets it back to False.
    ''' </summary>
    Private _plcIsActive As Boolean
    Private _op As String
    ''' <summary>
    ''' Semicolon-separated list of production lines, in the same form as the literal "C23;C24",
    ''' passed to palet lookups as the lines allowed when no specific label line is known.
    ''' </summary>
    Private ReadOnly _lineasProd As String
    Private _articulo As StrTrazaCore.__Core.__Empresa.__Producto.DefArticulo
    Private _producto As StrTrazaCore.__Core.__Empresa.__Producto
    ''' <summary>
    ''' Holds the dark-mode state applied at load, so the toggle button flips from what is actually
    ''' shown.
    ''' </summary>
    Private _modoOscuro As Boolean


    ''' <summary>
    ''' Set to True at the start of FormClosing so outside code can tell the viewer has been closed.
    ''' </summary>
    Public cerrado As Boolean
    Public Sub New(ByVal frm_ As FrmPaletizadoAutomatico, ByVal StrP_ As __QuataVan,
                   ByVal tipoPlc_ As StrTrazaCore.__Core.__PLC.TiposPLC, ByVal op_ As String, ByVal lineasProd_ As String)

        InitializeComponent()
        ' The owner form is stored first because every later log call, including the one at the
        ' end of this constructor, goes through it.
        _frm = frm_
        _StrP = StrP_
        ' One product helper is kept for the life of the form, and the article-field handlers use
        ' it to look up article data.
        _producto = New StrTrazaCore.__Core.__Empresa.__Producto(_StrP.Core, Nothing)
        _tipoPlc = tipoPlc_
        _op = op_
        _lineasProd = lineasProd_
        ' The caption joins PLC type, order and lines, for example "Simular OP123 C21;C22", and
        ' the same text goes into the start-up log entry.
        Me.Text = String.Format("{0} {1} {2}", _tipoPlc, _op, _lineasProd)
        Me.Invoke_frmRegistraLog(String.Format("Iniciado {0}", Me.Text), False)
    End Sub

    ''' <summary>
    ''' Logs through the owner form's RegistrarLog, marshalling to that form's thread when called
    ''' from another thread. Control.Invoke is synchronous, so the calling thread waits until the
    ''' log line has been written.
    ''' </summary>
    Private Sub Invoke_frmRegistraLog(texto As String, mostrarKO As Boolean)
        If _frm.InvokeRequired Then
            Dim del As New _frmRegistraLogDelegate(AddressOf _frm.RegistrarLog)
            _frm.Invoke(del, New Object() {texto, mostrarKO})
        Else
            _frm.RegistrarLog(texto, mostrarKO)
        End If
    End Sub


    ''' <summary>
    ''' In Simular mode no PLC is started, so the form stays enabled and reads only come from the
    ''' simulate button. Otherwise CargarPlc disables the form until the PLC signals it is ready.
    ''' </summary>
    Private Sub FrmPaletizadoAutomaticoVisor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Activa el modo oscuro si se indicó en la configuración de usuario.
            _modoOscuro = _StrP.Core.Utilidades.ActivarModoOscuro(Me, True)

            ' Recuperamos la geometría y estado del formulario
            SW.Form.Posicion.Recuperar(Me, "", True)

            ' Cleared before any read so the torre counters start from an empty line filter.
            LLinea.Text = ""
            If _tipoPlc = StrTrazaCore.__Core.__PLC.TiposPLC.Simular Then
            Else
                CargarPlc()
            End If
        Catch ex As Exception
            Invoke_frmRegistraLog(ex.ToString(), False)
        End Try
    End Sub

    ''' <summary>
    ''' Handlers are removed before closing the PLC so no box or ready event reaches a form that is
    ''' closing. The window geometry is saved afterwards, even when no PLC was ever started.
    ''' </summary>
    Private Sub FrmPaletizadoAutomaticoVisor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            cerrado = True
            If _plc IsNot Nothing Then
                RemoveHandler _plc.FormularioCargado, AddressOf Plc_FormularioCargado
                RemoveHandler _plc.NuevaCajaEnPID, AddressOf _Plc_NuevaCajaEnPIDAsync
                _plc.close()
            End If

            ' Guardamos la geometría y estado del formulario
            SW.Form.Posicion.Guardar(Me, "", True, Nothing, Nothing, Nothing)
        Catch ex As Exception
            Invoke_frmRegistraLog(ex.ToString(), False)
        End Try
    End Sub

    ''' <summary>
    ''' F11 is a keyboard shortcut for the same close path used by the close button.
    ''' </summary>
    Private Sub FrmPaletizadoAutomaticoVisor_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Dim iKeyCode = e.KeyCode
            Select Case iKeyCode
                Case Keys.F11
                    Cerrar()
            End Select

        Catch ex As Exception
            Invoke_frmRegistraLog(ex.ToString(), False)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the robot box number into a box type and the number of boxes per tower. DimeTipoCaja
    ''' returns the type, and iCajasTorre is read back after the call. A number of 0 resets both
    ''' fields so no stale type remains.
    ''' </summary>
    Private Sub TNumCajaRobot_EditValueChanged(sender As Object, e As EventArgs) Handles TNumCajaRobot.EditValueChanged
        Try
            Dim iNumCajaRobot = CStr(Control_.GetPropertyValue(TNumCajaRobot, "Text")).A_Integer(False)
            If iNumCajaRobot = 0 Then
                Control_.SetTextValue(LCajasTorre, "0")
                Control_.SetTextValue(TTipoCaja, "")
            Else
                Dim iCajasTorre = 0
                ' LCajasTorre is later used by the order handler as the divisor that turns box
                ' counts into towers.
                Control_.SetTextValue(TTipoCaja, _StrP.Core.Empresa.Produccion.TiposCaja.DimeTipoCaja(iNumCajaRobot, "", iCajasTorre))
                Control_.SetTextValue(LCajasTorre, iCajasTorre.ToString)
            End If
        Catch ex As Exception
            Invoke_frmRegistraLog(ex.ToString(), False)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the article, centre and customer fields, so the article data is looked up again
    ''' whenever any of the three changes.
    ''' </summary>
    Private Sub TCodArticulo_EditValueChanged(sender As Object, e As EventArgs) Handles TCodArticulo.EditValueChanged, TCentro.EditValueChanged, TCliente.EditValueChanged
        Try
            If _producto IsNot Nothing Then
                Dim iCodArticulo = CType(Control_.GetPropertyValue(TCodArticulo, "Text"), String)
                Dim iCliente = CType(Control_.GetPropertyValue(TCliente, "Text"), String)
                ' "..." is treated as no customer, and the same applies to the centre below, so
                ' the lookup gets an empty filter instead of the literal dots.
                If iCliente = "..." Then iCliente = ""
                Dim iCentro = CType(Control_.GetPropertyValue(TCentro, "Text"), String)
                If iCentro = "..." Then iCentro = ""
                ' The looked-up article replaces _articulo each time, and its name, units per box
                ' and boxes per palet are shown straight away.
                _articulo = _producto.Articulo(iCodArticulo, iCliente, iCentro)

                Control_.SetTextValue(TNombreArticulo, _articulo.nombre)
                Control_.SetTextValue(LUdsCaja, _articulo.udCaja.ToString)
                Control_.SetTextValue(LCajasPalet, _articulo.cajasPale.ToString)
            End If
        Catch ex As Exception
            Invoke_frmRegistraLog(ex.ToString(), False)
        End Try
    End Sub

    ''' <summary>
    ''' Recounts towers whenever the work order changes. CajasLeidas returns one count and
    ''' nPaletsLeidos is read back after the call as the second. When the boxes per tower are
    ''' unknown (0), the raw counts are shown with a "?" prefix.
    ''' </summary>
    Private Sub TOT_EditValueChanged(sender As Object, e As EventArgs) Handles TOT.EditValueChanged
        Try
            Dim nPaletsLeidos = 0
            Dim nPaletsActivos = _StrP.PaletsAut.CajasLeidas(_op, CStr(Control_.GetPropertyValue(TOT, "Text")), CStr(Control_.GetPropertyValue(LLinea, "Text")),
                                                                   "", nPaletsLeidos, 0)
            Dim iCajasTorre = CStr(Control_.GetPropertyValue(LCajasTorre, "Text")).A_Integer(False)

            If iCajasTorre = 0 Then
                Control_.SetTextValue(LTorresProducidas, $"? {nPaletsActivos}")
                Control_.SetTextValue(LTorresTotales, $"? {nPaletsLeidos}")
            Else
                ' VB's "/" divides as floating point, so Ceiling rounds partial towers up. For
                ' example, 7 boxes with 3 per tower gives Ceiling(2.33) = 3 towers.
                Control_.SetTextValue(LTorresProducidas, CInt(Math.Ceiling(nPaletsActivos / iCajasTorre)).ToString)
                Control_.SetTextValue(LTorresTotales, CInt(Math.Ceiling(nPaletsLeidos / iCajasTorre)).ToString)
            End If
        Catch ex As Exception
            Invoke_frmRegistraLog(ex.ToString(), False)
            ' On any failure both tower labels show "?" so no stale figures stay on screen.
            Control_.SetTextValue(LTorresProducidas, "?")
            Control_.SetTextValue(LTorresTotales, "?")
        End Try
    End Sub

    ''' <summary>
    ''' Disables the whole form and shows a starting message before connecting. The form is only
    ''' enabled again by Plc_FormularioCargado, so while the PLC never reports ready the form stays
    ''' disabled.
    ''' </summary>
    Private Function CargarPlc() As Boolean
        Control_.SetPropertyValue(Me, "Enabled", False)
        Control_.SetTextValue(LEstadoPlc, "Iniciando PLC EcmPlcBase...")
        Control_.Refresh(Me)
        Try
            Invoke_frmRegistraLog(String.Format("Iniciando PLC EcmPlcBase:{0}", _tipoPlc), False)
            ' No_hay means no PLC type was chosen. It is reported to the user and no connection is
            ' attempted.
            If _tipoPlc = StrTrazaCore.__Core.__PLC.TiposPLC.No_hay Then
                MsgBox(String.Format("Tipo de PLC incorrecto:{0}", _tipoPlc))
                Return False
            Else
                If ConectarPlc(_tipoPlc) Then
                    Return True
                Else
                    Return False
                End If
            End If

        Catch ex As Exception
            MsgBox("Error iniciando PLC")
            ' Cleared so FormClosing does not try to unsubscribe from or close a PLC whose start
            ' threw.
            _plc = Nothing
            Invoke_frmRegistraLog(ex.ToString(), False)
            Alerts.Show(ex)
            Return False
        End Try
    End Function


    Private Function ConectarPlc(tipoPlc As StrTrazaCore.__Core.__PLC.TiposPLC) As Boolean
        Try
            ' Starts the PLC for the resolved type and hands it the debug logger as its log
            ' writer.
            _plc = EcmPlcBase.__StrPidCajas.Start(StrTrazaCore.__Core.__PLC.__DimeTipoPlc(_tipoPlc), New EcmPlcBase.__EcmPlc.WriteStrLog(AddressOf VALRITO.Log.Logger.Debug), True, "")

            If _plc IsNot Nothing Then
                'Habilitar el resto de funcionalidades del formulario
                AddHandler _plc.FormularioCargado, AddressOf Plc_FormularioCargado
                AddHandler _plc.NuevaCajaEnPID, AddressOf _Plc_NuevaCajaEnPIDAsync

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Invoke_frmRegistraLog(ex.ToString(), False)
            Alerts.Show(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Raised by the PLC when it is ready. It marks the PLC active, enables the form that CargarPlc
    ''' disabled and shows the status in dark green.
    ''' </summary>
    Private Sub Plc_FormularioCargado(ByVal sender As Object, ByVal e As EventArgs)
        Try
            _plcIsActive = True
            Control_.SetTextValue(LEstadoPlc, "PLC Iniciado")
            Control_.SetPropertyValue(Me, "Enabled", True)
            Control_.SetPropertyValue(LEstadoPlc, "ForeColor", Color.DarkGreen)
            Invoke_frmRegistraLog(String.Format("PLC {0} Activo:  {1}", _tipoPlc, _plcIsActive), False)
        Catch ex As Exception
            Invoke_frmRegistraLog(ex.ToString(), False)
        End Try
    End Sub

    ''' <summary>
    ''' Lets an operator inject a read by hand. The first prompt simulates a read that includes a
    ''' Datamatrix, and the second simulates a read with only box codes, which resolves the article
    ''' through the box-code path.
    ''' </summary>
    Private Sub BSimularPLC_Click(sender As Object, e As EventArgs) Handles BSimularPLC.Click
        Try
            Dim iCodigo1 = ""
            Dim iCodigo2 = ""
            Dim iCodigo3 = ""
            Dim iDatamatrix = ""
            If MsgBox("Simular lectura Datamatrix", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then _
                SimularLecturaDatamatrix(iCodigo1, iCodigo2, iCodigo3, iDatamatrix)
            If MsgBox("Simular lectura idEncajadoCajas", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then _
                SimularLecturaidEncajadoCajas(iCodigo1, iCodigo2, iCodigo3)
        Catch ex As Exception
            Invoke_frmRegistraLog(ex.ToString(), False)
        End Try
    End Sub

    ''' <summary>
    ''' Because _modoOscuro starts from the value returned at load, the first click always switches
    ''' away from the state actually shown.
    ''' </summary>
    Private Sub BDarkSkin_Click(sender As Object, e As EventArgs) Handles BDarkSkin.Click
        ' El estado destino del modo oscuro es lo contrario de lo está actualmente.
        _modoOscuro = Not _modoOscuro

        ' Activamos o desactivel el modo oscuro
        _StrP.Core.Utilidades.ActivarModoOscuro(Me, _modoOscuro)
    End Sub
    Private Sub BCerrar_Click(sender As Object, e As EventArgs) Handles BCerrar.Click
        Cerrar()
    End Sub
    ''' <summary>
    ''' Shows an OK message and always returns True, so it can be passed to Task_.ExecuteTaskAsync
    ''' as a function taking a string.
    ''' </summary>
    Private Function DarMensajeOk_NonAsyncMethod_string(texto As String) As Boolean
        If Me.InvokeRequired Then
            _StrP.Core.Utilidades.W_Ok(String.Format("{0}", texto), 0)
        Else
            _StrP.Core.Utilidades.W_Ok(String.Format("{0}", texto), 0)
        End If
        Return True
    End Function
    ''' <summary>
    ''' Shows a KO message from the processing path and always returns True, matching the function
    ''' shape that Task_.ExecuteTaskAsync is given.
    ''' </summary>
    Private Function DarMensajeKo_NonAsyncMethod_string(texto As String) As Boolean
        If Me.InvokeRequired Then
            _StrP.Core.Utilidades.W_Ko(String.Format("{0}", texto), 0, False)
        Else
            _StrP.Core.Utilidades.W_Ko(String.Format("{0}", texto), 0, False)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Closing raises FormClosing, which releases the PLC and saves the window geometry.
    ''' </summary>
    Private Function Cerrar() As Boolean
        Try
            Me.Close()
            Return True
        Catch ex As Exception
            Invoke_frmRegistraLog(ex.ToString(), False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Normalises a label line code to the codes used for palet lines. Every "L" becomes "C", and
    ''' some codes are then remapped. For example, "L01" becomes "C01" and then "C22", while "L07"
    ''' becomes "C07" and is left as is. The bare codes "07", "77", "05" and "75" only match when no
    ''' "L" was present.
    ''' </summary>
    Private Sub LineaProduccionReplace(ByRef lineaEti As String)
        lineaEti = lineaEti.Replace("L", "C")
        Select Case lineaEti
            Case "C01" : lineaEti = "C22"
            Case "C02" : lineaEti = "C21"
            Case "C03" : lineaEti = "C24"
            Case "C04" : lineaEti = "C23"

            Case "07" : lineaEti = "C32"
            Case "77" : lineaEti = "C32"
            Case "05" : lineaEti = "C33"
            Case "75" : lineaEti = "C33"


        End Select
    End Sub

    ''' <summary>
    ''' Loads a palet row into the form fields. Writing the work order into TOT also fires its
    ''' change handler, which recounts the towers. A missing palet clears the order fields and
    ''' returns False, which makes the caller reject the box.
    ''' </summary>
    Private Function RellenaDatosPalet(idPalet As Integer) As Boolean
        Try
            Dim row = _StrP.PaletsAut.DataRow(idPalet)

            If row Is Nothing Then
                Invoke_frmRegistraLog(String.Format("{0} Palet no encontrado:{1}", _tipoPlc, idPalet), True)
                VaciarOT()
                Return False
            End If

            Control_.SetTextValue(TCodArticulo, row("CodArticulo").ToString)
            Control_.SetTextValue(TNombreArticulo, row("NombreArticulo").ToString)

            Control_.SetTextValue(TCliente, row("Cliente").ToString)
            Control_.SetTextValue(TCentro, row("Centro").ToString)
            Control_.SetTextValue(TNombreCentro, row("Plataforma").ToString)

            Control_.SetTextValue(TSSCC, row("SSCC").ToString)
            Control_.SetTextValue(TCodPedido, row("CodPedido").ToString)
            Control_.SetTextValue(TLinPedido, row("LineaPedido").ToString)

            Control_.SetTextValue(TOT, row("OrdenTrabajo").ToString)

            ' TipoCaja stored on the palet is compared with the type derived from the PLC's robot
            ' box number. A mismatch is only logged, and the palet is still accepted.
            Dim strNumCajaRobot_BBDD = row("TipoCaja").ToString
            ' Refreshing first lets the change handlers fired by the fields above update the
            ' screen before TTipoCaja is read for the comparison.
            Control_.Refresh(Me)

            If strNumCajaRobot_BBDD <> CStr(Control_.GetPropertyValue(TTipoCaja, "Text")) Then _
                Invoke_frmRegistraLog(String.Format("PLC:{0} Tipo de caja incorrecto: {1} (Debería ser:{2})",
                                _tipoPlc, CStr(Control_.GetPropertyValue(TTipoCaja, "Text")), strNumCajaRobot_BBDD), False)

            Return True
        Catch ex As Exception
            Invoke_frmRegistraLog(String.Format("{0} {1}", _tipoPlc, ex.ToString), False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the query for the best palet of the current order and article. lineaEti, when given,
    ''' takes priority over the list of allowed lines, and both may hold several values split by
    ''' ';'. Annulled palets and palets with incomplete boxes are excluded. soloPendientes limits
    ''' the match to Pendiente, otherwise EnProceso also qualifies.
    ''' </summary>
    Private Function DimePalet(codArticulo As String, lineaEti As String, lineasPosibles As String,
                               soloPendientes As Boolean) As DataRow
        Dim sql = $"SELECT IdPalet,LineaProduccion,CajasIncompletas FROM {_StrP.PaletsAut.Tabla}"
        sql &= $" WHERE OrdenProd={_op.SQL_EntreComillas("'")}"

        If lineaEti <> "" Then
            sql &= _StrP.Db.GetSqlFilter("", "LineaProduccion", lineaEti, VALRITO.Types.Type_.BasicDataTypes.isDataText, False, ";"c, " AND ")
        Else
            sql &= _StrP.Db.GetSqlFilter("", "LineaProduccion", lineasPosibles, VALRITO.Types.Type_.BasicDataTypes.isDataText, False, ";"c, " AND ")
        End If

        sql &= " AND FechaAnulacion IS NULL"
        sql &= $" AND CodArticulo={codArticulo.SQL_EntreComillas("'")}"
        If soloPendientes Then
            sql &= $" AND Estado={__PaletsAut.EstadosPalet.Pendiente.ToString.SQL_EntreComillas("'")}"
        Else
            sql &= $" AND Estado IN ({__PaletsAut.EstadosPalet.Pendiente.ToString.SQL_EntreComillas("'")},{__PaletsAut.EstadosPalet.EnProceso.ToString.SQL_EntreComillas("'")})"
        End If
        sql &= " AND COALESCE(CajasIncompletas,0)=0"
        ' When several palets match, this sets the priority: by state, then earliest delivery day
        ' ignoring the time, then higher Picos first, then Orden.
        sql &= " ORDER BY Estado,CAST(FechaEntrega AS DATE),Picos DESC,Orden"
        Return _StrP.Db.GetDataRow(sql)
    End Function


    ''' <summary>
    ''' Finds a palet for the article. It first tries the label's line, then any of this viewer's
    ''' lines. For C21/C22 or C23/C24 it then tries a pending palet from the paired lines and moves
    ''' it to the label's line. The chosen id comes back through idPalet.
    ''' </summary>
    Private Function ColocaLinea(datamatrix As String, codArticulo As String, Optional ByRef idPalet As Integer = 0, Optional lineaEti As String = "") As Boolean
        Dim row = _StrP.PaletsAut.DimePalet(_op, codArticulo, lineaEti, _lineasProd, False)

        If row Is Nothing Then
            ' With no specific line there is nothing left to try, and this also stops the retry
            ' below from recursing a second time.
            If lineaEti = "" Then Return False
            ' Retries across all of _lineasProd. On success the inner call has already set idPalet
            ' and LLinea.
            If ColocaLinea(datamatrix, codArticulo, idPalet, "") Then Return True
            Select Case lineaEti
                Case "C21", "C22"
                    '21 y 22 no tienen robots, entran solo en las líneas vacías de 
                    row = _StrP.PaletsAut.DimePalet(_op, codArticulo, "", "C23;C24", True)
                Case "C23", "C24"
                    row = _StrP.PaletsAut.DimePalet(_op, codArticulo, "", "C21;C22", True)
            End Select

            ' Only C21 to C24 have a fallback. Any other line whose lookups all failed ends here
            ' with row still Nothing.
            If row Is Nothing Then Return False
            Dim idPaletLibre = _StrP.Db.GetValue_int(row("IdPalet"))
            Dim sql = "UPDATE " & _StrP.PaletsAut.Tabla & " SET LineaProduccion=" & lineaEti.SQL_EntreComillas("'")
            ' The Estado='Pendiente' condition makes the move apply only if the palet is still
            ' pending. If it changed meanwhile, no rows are updated and the method returns False.
            sql = sql & " WHERE IdPalet=" & idPaletLibre.ToString & " AND Estado='Pendiente'"
            If _StrP.Db.Execute(sql, False) = 0 Then Return False
            Dim msg_ = String.Format("{0} Palet:{1} -> {2}", _tipoPlc, idPaletLibre, lineaEti)
            Invoke_frmRegistraLog(msg_, False)
            ' On this reassignment path LLinea is not updated, unlike the direct match below.
            idPalet = idPaletLibre
            Return True
        Else
            ' A palet flagged with incomplete boxes is never filled automatically. The operator
            ' gets a KO message asking for manual preparation.
            If _StrP.Db.GetValue_bool(row("CajasIncompletas")) Then
                Dim msg_ = "Palet " & row(0).ToString & " con cajas incompletas" & vbCrLf & "** PREPARACION MANUAL **"
                Invoke_frmRegistraLog(msg_, False)
                _StrP.Core.Utilidades.W_Ko(msg_, 0, False)
                Return False
            Else
                idPalet = _StrP.Db.GetValue_int(row(0))
                ' Column 1 is LineaProduccion, and the tower counts use it as the line filter.
                Control_.SetTextValue(LLinea, row(1).ToString)

                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Validates the box codes currently shown (trimmed) and returns them, the robot box type and
    ''' the box count by reference. nCajas is left at 0 unless every check passes.
    ''' </summary>
    Private Function ComprobarCajas(ByRef idCaja1 As String, ByRef idCaja2 As String, ByRef idCaja3 As String,
                                    ByRef tipoCajaPlc As Integer, ByRef nCajas As Integer) As Boolean
        nCajas = 0
        idCaja1 = CStr(Control_.GetPropertyValue(TIdCaja1, "Text")).Trim
        idCaja2 = CStr(Control_.GetPropertyValue(TIdCaja2, "Text")).Trim
        idCaja3 = CStr(Control_.GetPropertyValue(TIdCaja3, "Text")).Trim
        tipoCajaPlc = CStr(Control_.GetPropertyValue(TNumCajaRobot, "Text")).A_Integer(False)

        Invoke_frmRegistraLog(String.Format("{0} Comprobar cajas:{1} // {2} // {3}", _tipoPlc, idCaja1, idCaja2, idCaja3), False)

        ' The first box is required, so from here on n is at least 1 and the n <= 0 branch cannot
        ' be reached.
        If idCaja1 = "" Then Return False

        Dim n = 0
        If idCaja1 <> "" Then n = 1
        If idCaja2 <> "" Then n += 1
        If idCaja3 <> "" Then n += 1
        If n <= 0 Then
            Invoke_frmRegistraLog(String.Format("{0} Nº de cajas incorrecto", _tipoPlc), False)
            Return False
        ElseIf n = 1 Then
            'No validar
        ElseIf n = 2 Then
            ' Codes of the same read must have equal lengths. For example, "123456" with "1234567"
            ' is rejected.
            If Len(idCaja1) <> Len(idCaja2) Then
                Invoke_frmRegistraLog(String.Format("{0} Cajas incorrectas:{1} // {2}", _tipoPlc, idCaja1, idCaja2), True)
                Return False
            End If
        ElseIf n = 3 Then
            Invoke_frmRegistraLog(String.Format("{0} Cajas incorrectas:{1} // {2} // {3}", _tipoPlc, idCaja1, idCaja2, idCaja3), False)
            If Len(idCaja1) <> Len(idCaja2) OrElse Len(idCaja1) <> Len(idCaja3) Then
                Invoke_frmRegistraLog(String.Format("PLC:{0} Cajas incorrectas:{1} // {2} // {3}", _tipoPlc, idCaja1, idCaja2, idCaja3), True)
                Return False
            End If
        Else
            Invoke_frmRegistraLog(String.Format("{0} Nº de cajas incorrecto:{1} ID CAJA:{2} // {3} // {4}", _tipoPlc, n, idCaja1, idCaja2, idCaja3), True)
            Return False
        End If

        ' Codes starting with "7200" identify an E2 tower, which must hold exactly two boxes of
        ' type "064035". A first code shorter than four characters makes Substring throw, and the
        ' caller's Catch then rejects the read.
        If idCaja1.Substring(0, 4) = "7200" And idCaja3 <> "" Then
            Invoke_frmRegistraLog(String.Format("{0} No puede haber 3 cajas en E2: {1} // {2} // {3}", _tipoPlc, idCaja1, idCaja2, idCaja3), True)
            Return False
        End If

        If idCaja1.Substring(0, 4) = "7200" And (idCaja1 = "" Or idCaja2 = "") Then
            Invoke_frmRegistraLog(String.Format("{0} La torre E2 debería tener dos cajas: {1} // {2} // {3}", _tipoPlc, idCaja1, idCaja2, idCaja3), True)
            Return False
        End If

        Dim iTipoCaja = CStr(Control_.GetPropertyValue(TTipoCaja, "Text"))
        If idCaja1.Substring(0, 4) = "7200" And iTipoCaja <> "064035" Then
            Invoke_frmRegistraLog(String.Format("{0} La E2 debería tener la caja 064035 y tiene la:{1} Cajas:{2} // {3} // {4}", _tipoPlc, iTipoCaja, idCaja1, idCaja2, idCaja3), True)
            Return False
        End If
        ' nCajas is written only after all checks pass, so callers see 0 on any rejection.
        nCajas = n
        Return True
    End Function

    ''' <summary>
    ''' Clears every field filled by the previous read and then the order and article fields, so
    ''' values from an earlier box cannot leak into the next one.
    ''' </summary>
    Private Function BorrarDatosUltimaLectura() As Boolean
        Control_.SetTextValue(TDatamatrix, "")
        Control_.SetTextValue(TIdCaja1, "")
        Control_.SetTextValue(TIdCaja2, "")
        Control_.SetTextValue(TIdCaja3, "")
        Control_.SetTextValue(TFechaLectura, "")
        Control_.SetTextValue(TNumCajaRobot, "")
        Control_.SetPropertyValue(LUltimaLecturaArticuloOK, "Visible", False)
        Control_.SetTextValue(LLinea, "")
        Control_.SetTextValue(TNombreCentro, "")
        Control_.SetTextValue(TSSCC, "")
        Control_.SetTextValue(TCliente, "")
        Control_.SetTextValue(TCentro, "")
        Control_.SetTextValue(TCodPedido, "")
        Control_.SetTextValue(TLinPedido, "")

        Return VaciarOT()
    End Function

    ''' <summary>
    ''' Clearing TOT also fires its change handler, which recounts the towers for an empty order.
    ''' </summary>
    Private Function VaciarOT() As Boolean
        Try
            Control_.SetTextValue(TOT, "")
            Control_.SetTextValue(TCodArticulo, "")
            Control_.SetTextValue(TNombreArticulo, "")
            Control_.SetTextValue(LPvp, "")
            Control_.SetTextValue(LUdsCaja, "")
            Control_.SetTextValue(LCajasPalet, "")
            Control_.Refresh(Me)
            Return True
        Catch ex As Exception
            Invoke_frmRegistraLog(ex.ToString(), False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Async Sub entry point used as the PLC event handler. It runs the processing on a thread-pool
    ''' task and awaits it, and any exception is caught and logged here because an Async Sub has no
    ''' caller to return it to.
    ''' </summary>
    Private Async Sub _Plc_NuevaCajaEnPIDAsync(iTipoCaja As Integer, iCodigo1 As String, iCodigo2 As String, iCodigo3 As String, Optional iDatamatrix As String = "")
        Try
            Dim tarea = Task.Run(Async Function() Await Plc_NuevaCajaEnPIDAsync(iTipoCaja, iCodigo1, iCodigo2, iCodigo3, iDatamatrix))
            Await tarea
            Dim resultado = tarea.Result
            Invoke_frmRegistraLog(String.Format("Asynchronous operation completed, result:{0}", resultado), False)
        Catch ex As Exception
            Invoke_frmRegistraLog(String.Format("Asynchronous operation completed, exception:{0}", ex), False)
        End Try
    End Sub

    ''' <summary>
    ''' Handles one PLC read end to end: it clears the last read, writes the new values into the
    ''' controls, processes them and reports the outcome to the PLC. It returns False only when an
    ''' exception escapes; a rejected box still returns True.
    ''' </summary>
    Private Async Function Plc_NuevaCajaEnPIDAsync(iTipoCaja As Integer, iCodigo1 As String, iCodigo2 As String, iCodigo3 As String, Optional iDatamatrix As String = "") As Task(Of Boolean)
        Invoke_frmRegistraLog("-------------------------------------------------------------------------------------------------------------------------------------------------------", False)
        Dim msg_ = String.Format("NuevaCajaEnPID {0} CODIGOS=> [1]:{1} [2]:{2} [3]:{3} [Datamatrix]:{4} [TipoCaja]:{5}", _tipoPlc,
                                 iCodigo1.Trim, iCodigo2.Trim, iCodigo3.Trim, iDatamatrix.Trim, iTipoCaja)
        ' Runs before the new values are written, otherwise they would be wiped.
        BorrarDatosUltimaLectura()
        Invoke_frmRegistraLog(String.Format("{0}", msg_), False)

        Control_.SetTextValue(TFechaLectura, Format(Now, "G"))
        Control_.SetTextValue(TNumCajaRobot, iTipoCaja.ToString)

        ' ProcesarDatosAsync and ComprobarCajas read the Datamatrix and box codes back from these
        ' controls, so they must be set before processing starts.
        Control_.SetTextValue(TDatamatrix, iDatamatrix.Trim)
        Control_.SetTextValue(TIdCaja1, iCodigo1.Trim)
        Control_.SetTextValue(TIdCaja2, iCodigo2.Trim)
        Control_.SetTextValue(TIdCaja3, iCodigo3.Trim)

        Try
            If Await ProcesarDatosAsync(iCodigo1, iCodigo2, iCodigo3) Then
                ' The PLC is always identified by the first box code. The second argument is False
                ' for an accepted box and True for a rejected one.
                _plc?.CajaRegistradaOK(iCodigo1.Trim, False, "", False)
                Invoke_frmRegistraLog(String.Format("{0} Comunica al plc CajaRegistrada como OK. [Id]:{1}", _tipoPlc, iCodigo1.Trim), False)
            Else
                _plc?.CajaRegistradaOK(iCodigo1.Trim, True, "", False)
                Invoke_frmRegistraLog(String.Format("{0} Comunica al plc CajaRegistrada como RECHAZO. [Id]:{1}", _tipoPlc, iCodigo1.Trim), False)
            End If
            Return True
        Catch ex As Exception
            Invoke_frmRegistraLog(String.Format("{0} ERROR:{1}", _tipoPlc, ex), True)
            Return False
        Finally
            ' Runs on success, rejection or error, so the screen always shows the final state of
            ' this read.
            Control_.Refresh(Me)
        End Try
    End Function

    ''' <summary>
    ''' Clears the last read, shows a "sending request" message, and only then asks the PLC to read
    ''' the box under the PID again.
    ''' </summary>
    Private Async Sub BPlcReleer_Click(sender As Object, e As EventArgs) Handles BPlcReleer.Click
        Try
            BorrarDatosUltimaLectura()
            Invoke_frmRegistraLog("Enviando solicitud", False)
            Await Task_.ExecuteTaskAsync(AddressOf DarMensajeOk_NonAsyncMethod_string, "Enviando solicitud")
            _plc.ReLeerCajaPID()
        Catch ex As Exception
            Invoke_frmRegistraLog(ex.ToString(), False)
        End Try
    End Sub


    ''' <summary>
    ''' Prompts for a Datamatrix and up to three box codes. The robot box number is taken from the
    ''' first code, and the read goes through the same path as a real PLC event. Cancelling any
    ''' prompt stops the simulation.
    ''' </summary>
    Private Async Sub SimularLecturaDatamatrix(iCodigo1 As String, iCodigo2 As String, iCodigo3 As String, iDatamatrix As String)
        If Not SW.Util.StrInputBox("Datamatrix", iDatamatrix, False, False, "", False, False, False, False, False) Then
            SW.Util.DarMensaje("Cancelado")
        ElseIf Not SW.Util.StrInputBox("Caja 1", iCodigo1, False, False, "", False, False, False, False, False) Then
            SW.Util.DarMensaje("Cancelado")
        Else
            Dim iNumCajaRobot = _StrP.Core.Empresa.Produccion.TiposCaja.DimeNumCajaRobot(iCodigo1)
            If Not SW.Util.StrInputBox("Caja 2", iCodigo2, False, False, "", True, False, False, False, False) Then
                SW.Util.DarMensaje("Cancelado")
            ElseIf Not SW.Util.StrInputBox("Caja 3", iCodigo3, False, False, "", True, False, False, False, False) Then
                SW.Util.DarMensaje("Cancelado")
            Else
                Await Plc_NuevaCajaEnPIDAsync(iNumCajaRobot, iCodigo1, iCodigo2, iCodigo3, iDatamatrix)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as the Datamatrix simulation but with an empty Datamatrix. This forces
    ''' ProcesarDatosAsync to resolve the article from the box codes.
    ''' </summary>
    Private Async Sub SimularLecturaidEncajadoCajas(iCodigo1 As String, iCodigo2 As String, iCodigo3 As String)
        If Not SW.Util.StrInputBox("Caja 1", iCodigo1, False, False, "", False, False, False, False, False) Then
            SW.Util.DarMensaje("Cancelado")
        Else
            Dim iNumCajaRobot = _StrP.Core.Empresa.Produccion.TiposCaja.DimeNumCajaRobot(iCodigo1)
            If Not SW.Util.StrInputBox("Caja 2", iCodigo2, False, False, "", True, False, False, False, False) Then
                SW.Util.DarMensaje("Cancelado")
            ElseIf Not SW.Util.StrInputBox("Caja 3", iCodigo3, False, False, "", True, False, False, False, False) Then
                SW.Util.DarMensaje("Cancelado")
            Else
                Await Plc_NuevaCajaEnPIDAsync(iNumCajaRobot, iCodigo1, iCodigo2, iCodigo3, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decides how to identify the article. With no usable Datamatrix (blank or under 4 characters)
    ''' it looks up a glue/boxing record from the box codes; otherwise it checks the boxes and
    ''' decodes the Datamatrix as EAN128. It then finds a palet, shows it and increments it. It
    ''' returns True only when the increment succeeds.
    ''' </summary>
    Private Async Function ProcesarDatosAsync(iCodigo1 As String, iCodigo2 As String, iCodigo3 As String) As Task(Of Boolean)
        Try
            Dim iDatamatrix = CStr(Control_.GetPropertyValue(TDatamatrix, "Text"))
            Dim idEncoladoEncajadoIdCaja = 0
            If String.IsNullOrWhiteSpace(iDatamatrix) OrElse iDatamatrix.Length < 4 Then
                ' A result of 0 or less means the boxes are not registered, so the read is
                ' rejected at once.
                idEncoladoEncajadoIdCaja = _StrP.Core.Empresa.Produccion.EncajadoIdCaja.DimeEncolado(iCodigo1, iCodigo2, iCodigo3)
                If idEncoladoEncajadoIdCaja > 0 Then
                    Dim msg_ = String.Format("{0} Procesando datos:{1} // {2} // {3} idEncoladoEncajadoIdCaja:{4}",
                                             _tipoPlc, iCodigo1, iCodigo2, iCodigo3, idEncoladoEncajadoIdCaja)
                    Invoke_frmRegistraLog(msg_, False)
                Else
                    Return False
                End If
            End If

            Dim iIdCaja1 = iCodigo1
            Dim iIdCaja2 = iCodigo2
            Dim iIdCaja3 = iCodigo3
            Dim iNCajas = 0
            Dim iTipoCajaPlc As Integer

            ' Box checks run only on the Datamatrix path. On the record path the boxes came from
            ' the record lookup, and only an empty first code is rejected.
            If idEncoladoEncajadoIdCaja > 0 AndAlso iCodigo1 = "" Then Return False
            If Not (idEncoladoEncajadoIdCaja > 0) Then
                ' ComprobarCajas overwrites the three ids with the trimmed text of the form fields
                ' and sets the box count, which is why the counts in the log stay 0 on the record
                ' path.
                If Not ComprobarCajas(iIdCaja1, iIdCaja2, iIdCaja3, iTipoCajaPlc, iNCajas) Then Return False
            End If
            Invoke_frmRegistraLog(String.Format("{0} Procesando datos:{1} // {2} // {3} Datamatrix:{4} nCajas:{5}",
                                             _tipoPlc, iIdCaja1, iIdCaja2, iIdCaja3, iDatamatrix, iNCajas), False)

            Dim codArticulo = ""
            Dim nomArticulo = ""
            Dim lineaFinalEti As String = ""
            Dim strError As String = ""
            If idEncoladoEncajadoIdCaja > 0 Then
                ' On the record path the article code, name and final line are taken from the
                ' record instead of a label.
                Dim row = _StrP.Core.Empresa.Produccion.Lotes.LotesEncolados.DataRow(idEncoladoEncajadoIdCaja)
                If row Is Nothing Then Return False
                codArticulo = row("CodArticulo").ToString
                nomArticulo = row("Nombre").ToString
                lineaFinalEti = row("LineaProdFinal").ToString
            Else
                ' Decodes the Datamatrix, filling codArticulo, the article name and the final line
                ' by reference. A failed decode is logged, shown to the operator as KO and rejects
                ' the box.
                If Not _StrP.Core.Empresa.Produccion.Ean128.DimeDatos(iDatamatrix, "", "", codArticulo, nomArticulo, strError, "", "", 0D, 0.0, "",
                                                                      "", "", "", "", "", "", "", "", "", "", lineaFinalEti, "", "") Then
                    strError = $"{_tipoPlc} Error interpretando EAN128"
                    Invoke_frmRegistraLog(strError, True)
                    Await Task_.ExecuteTaskAsync(AddressOf DarMensajeKo_NonAsyncMethod_string, strError)
                    Return False
                End If
            End If

            If codArticulo <> "" Then
                'Solo comprobar el palet si hay artículo
                LineaProduccionReplace(lineaFinalEti)
                ' The article must exist in the article master and have a name. Otherwise the box
                ' is rejected before any palet is touched.
                Dim datosArticulo = _StrP.Core.Empresa.Articulos.GetRow_1D(codArticulo).GetValues("NOMBRE,DESTINO")
                If datosArticulo Is Nothing Then
                    Invoke_frmRegistraLog(String.Format("{0} Articulo no encontrado:{1}", _tipoPlc, codArticulo), True)
                    Return False
                End If
                Dim pvp As Decimal

                Dim nombreArtLP = datosArticulo(0).ToString
                Dim destino = datosArticulo(1).ToString
                If nombreArtLP = "" Then
                    Invoke_frmRegistraLog(String.Format("{0} Artículo incorrecto:{1}", _tipoPlc, codArticulo), True)
                    Return False
                End If

                Dim idPalet = 0
                ' Without a palet on any allowed line the box cannot be placed and is rejected.
                If Not ColocaLinea(iDatamatrix, codArticulo, idPalet, lineaFinalEti) Then
                    Invoke_frmRegistraLog(String.Format("{0} Ninguna línea preparando el artículo {1}", _tipoPlc, codArticulo), True)
                    Return False
                End If

                If Not RellenaDatosPalet(idPalet) Then Return False

                Dim strError2 = ""
                Dim strWarning As String = ""
                ' Adds the boxes to the palet. strWarning and strError2 are filled by reference,
                ' and a warning replaces the default success message in the log.
                If _StrP.PaletsAut.IncrementarPalet(idPalet, iDatamatrix, iIdCaja1, iIdCaja2, iIdCaja3, nomArticulo, strWarning, strError2) Then
                    If strWarning = "" Then strWarning = $"{_tipoPlc} Incremento correcto {idPalet} Datamatrix:{iDatamatrix} - Caja1:{iIdCaja1} - Caja2:{iIdCaja2} - Caja3:{iIdCaja3}"
                    Invoke_frmRegistraLog(strWarning, False)
                    ' On the record path every non-blank box id is registered as sent once the
                    ' palet has been incremented, in the order box 1, 2, 3.
                    If idEncoladoEncajadoIdCaja > 0 Then
                        Await _StrP.Core.Empresa.Produccion.EncajadoIdCaja.RegistrarEnvioAsync(iIdCaja1)
                        If Not String.IsNullOrWhiteSpace(iIdCaja2) Then Await _StrP.Core.Empresa.Produccion.EncajadoIdCaja.RegistrarEnvioAsync(iIdCaja2)
                        If Not String.IsNullOrWhiteSpace(iIdCaja3) Then Await _StrP.Core.Empresa.Produccion.EncajadoIdCaja.RegistrarEnvioAsync(iIdCaja3)
                    End If
                    Return True
                Else
                    Invoke_frmRegistraLog(String.Format("{0} Error incremento:{1} : {2}", _tipoPlc, idPalet, strError2), True)
                    Return False
                End If
            Else
                ' Reached when neither path produced an article code. The operator gets a KO
                ' message and the box is rejected.
                Dim msgSinArticulo = String.Format("{0} No se ha indicado el articulo", _tipoPlc)
                Invoke_frmRegistraLog(msgSinArticulo, True)
                Await Task_.ExecuteTaskAsync(AddressOf DarMensajeKo_NonAsyncMethod_string, msgSinArticulo)
                Return False
            End If
        Catch ex As Exception
            Invoke_frmRegistraLog(ex.ToString(), False)
            Return False
        End Try
    End Function


End Class
