' Saves a pallet weighing entered on the form. Grabar validates the counts, production line,
' customer, platform, article and order, computes the theoretical tare and reconciles the scale
' weight with the theoretical gross weight. It then saves through one of two paths: GrabarSSCC
' when a pallet code is held in _sscc, or GrabarID to create or update a single element. After
' that it prints the label through SacarEtiqueta and clears the form. ProcesarId loads a scanned
' code before saving, and RellenarId sets _id, which Grabar and GrabarID later read to decide
' between updating and creating.
Imports VALRITO
Imports VALRITO.Data
Imports VALRITO.Sys
Imports VALRITO.Util
Imports SL.Datos
Imports StrExtensiones
Imports StrTrazaApi
Imports StrTrazaCore
Imports StrTrazaCore.__Core.__Empresa
Imports StrTrazaCore.__Core.__Empresa.Base
Imports StrTrazaCore.__Core.__Empresa.__ProduccionElementos
Imports StrTrazaCore.__Core.__Empresa.__Producto

Partial Public Class FPesajePalets
    Inherits System.Windows.Forms.Form

    '----------------------------
    ' DATOS PALET TEORICO
    '----------------------------

    Private Function Grabar() As Boolean
        Try

            ' A zero gross weight box triggers a scale read before validation; RescatarPeso is
            ' called again further down to obtain the weight value actually used.
            If TPesoBruto.Text.A_Double = 0 Then RescatarPeso()

            Dim np = CoNPalets.Text.A_Integer
            Dim cajas = CoNCajas.Text.A_Integer
            If cajas <= 0 Then
                _StrP.Core.Utilidades.W_Ko("Nº de cajas incorrecto: " & cajas)
                Return False
            End If

            Dim unidades = CoNUnidades.Text.A_Integer
            If unidades <= 0 Then
                _StrP.Core.Utilidades.W_Ko("Nº de unidades incorrecto")
                Return False
            End If

            ' Positive counts are not enough: the selected order pallet must also accept the
            ' entered number of units.
            If Not _Aux_SeleccionPaletDePedido.UnidadesCorrectas() Then
                _StrP.Core.Utilidades.W_Ko("Nº de unidades incorrecto")
                Return False
            End If

            Dim lineaProd = CoLineaProduccion.Text.VCad
            If lineaProd = "" Then
                _StrP.Core.Utilidades.W_Ko("Línea de producción no indicada")
                Return False
            End If

            Dim codCliente = CoCliente.Text.VCad
            If codCliente = "" Then
                _StrP.Core.Utilidades.W_Ko("Cliente incorrecto")
                Return False
            End If

            Dim plataforma = CoCentro.Text.VCad
            If plataforma = "" Then
                _StrP.Core.Utilidades.W_Ko("Indique la plataforma")
                Return False
            End If

            Dim articulo = _Aux_SeleccionPaletDePedido.Articulo
            If articulo.codArticulo = "" Then
                _StrP.Core.Utilidades.W_Ko("Artículo incorrecto")
                Return False
            End If

            Dim lotes As String()
            Dim ids As Integer()
            Dim cnts As Integer()
            Dim msgErr As String = String.Empty
            ' CalcularArrayLotes spreads the boxes and units over the lots listed in
            ' ListLotesPalet and fills lotes, ids and cnts; an error message returned here is only
            ' logged and does not stop the save.
            _StrP.Core.Empresa.Produccion.Lotes.LotesUI.CalcularArrayLotes(ListLotesPalet, cajas, unidades, lotes, ids, cnts, articulo.udCaja, msgErr)
            If Not String.IsNullOrWhiteSpace(msgErr) Then
                RegistrarLog(msgErr, False)
            End If

            ' Kept in a field because GrabarID compares it with the tare computed by the logistics
            ' object and refuses to save if they differ.
            _taraTeorica = _producto.CalculaTara(articulo, np, cajas, unidades)
            CoTara.Text = Format(_taraTeorica, _StrP.Core.WeightFormat)

            Dim pb = TPesoBruto.Text.A_Decimal
            Dim pesoReal = RescatarPeso()

            ' When the scale returns zero but the operator typed a gross weight, the typed weight
            ' is used and shown back in the weight format.
            If pesoReal = 0 And pb > 0 Then
                pesoReal = pb
                TPesoBruto.Text = Format(pb, _StrP.Core.WeightFormat)
            End If

            'Comprobar que peso introducido es similar a teórico
            Dim pesoBrutoTeorico = LPesoBrutoTeorico.Text.A_Double

            Dim contConfirmaciones = 0
            Dim peso As String
            ' peso is the value pre-filled in the input box: for a single box it is the
            ' theoretical net text with spaces removed, otherwise the real weight with up to two
            ' decimals.
            If cajas = 1 Then
                peso = LTaraNetoTeorico.Text.Replace(" ", "")
            Else
                peso = Format(pesoReal, "0.##")
            End If
            ' The theoretical net weight (gross minus tare) is the divisor of the tolerance check
            ' below, so zero is rejected here.
            If pesoBrutoTeorico - _taraTeorica = 0 Then
                MsgBox("El peso neto teórico no puede ser cero")
                Return False
            End If

            Do
                ' Accepted when the difference is within 10% of the theoretical net weight, and
                ' for a single box also within 0.2 absolute. Example: theoretical gross 520, tare
                ' 20, real 540 gives 20/500 = 0.04, accepted for several boxes. With one box,
                ' gross 5.0, tare 0.5 and real 5.3, the 0.3 gap exceeds 0.2 and is rejected.
                If (cajas <> 1 OrElse Math.Abs(pesoBrutoTeorico - pesoReal) <= 0.2) AndAlso (Math.Abs(pesoBrutoTeorico - pesoReal) / (pesoBrutoTeorico - _taraTeorica) <= 0.1) Then
                    'El peso introducido está dentro del margen de error aceptable
                    Exit Do
                Else
                    ' The first mismatch goes straight to the input box; the "are you sure"
                    ' question only appears after at least one re-entry, and answering yes accepts
                    ' the weight even outside tolerance.
                    If contConfirmaciones > 0 Then
                        If MsgBox("¿Está seguro de que el peso '" & peso & "' es correcto." & " No cuadra con el teórico: " & LPesoBrutoTeorico.Text, vbQuestion + vbYesNo) = vbYes Then

                            Exit Do
                        End If
                    End If

                    Dim mens As String
                    mens = "Indique peso:" & vbCrLf & "Teórico: " & LPesoBrutoTeorico.Text & " Báscula: " & Format(TPesoBruto.Text.A_Double, "0.##")
                    ' Accepting re-runs the loop check with the value taken from peso; cancelling
                    ' aborts the whole save.
                    Dim ret = SW.Util.StrInputBox(mens, peso)
                    If ret Then
                        contConfirmaciones += 1
                        pesoReal = peso.A_Decimal
                    Else
                        SW.Util.DarMensaje("Pesaje CANCELADO")
                        Return False
                    End If

                End If
            Loop

            ' The gross weight must exceed the theoretical tare so that the stored net weight is
            ' positive.
            If pesoReal <= _taraTeorica Then
                _StrP.Core.Utilidades.W_Ko("Peso incorrecto. ¡Es menor que la tara teórica!")
                Return False
            End If

            ' Production date defaults to now. A delivery date on a different day replaces it, and
            ' a visible production date label overrides both.
            Dim fechaProd = Now

            If IsDate(TFechaEntrega.Text) Then
                If Format(Now, "d") <> Format(CDate(TFechaEntrega.Text), "d") Then
                    fechaProd = TFechaEntrega.Text
                End If
            End If
            If LFechaProduccion.Visible AndAlso IsDate(LFechaProduccion.Text) Then
                fechaProd = LFechaProduccion.Text

            End If

            Dim codPedido = CoPedido.Text.VCad
            If codPedido = "" Then
                _StrP.Core.Utilidades.W_Ko("Indique el pedido")
                Return False
            End If

            'Si no se selecciona un SSCC ya creado se crea uno
            Dim lote = ""
            ' A lot is passed on only when exactly one lot was computed; with several lots it
            ' stays empty.
            If lotes.Length = 1 Then
                lote = lotes(0).ToString
            End If
            Dim id As String

            ' A non-empty _sscc means a pallet code was loaded, so the whole pallet is updated
            ' instead of a single element.
            If _sscc <> "" Then
                id = GrabarSSCC(codPedido, codCliente, pesoReal)
            Else
                id = GrabarID(articulo, codPedido, codCliente, fechaProd, lineaProd, pesoReal, np, cajas, unidades, lote)
            End If

            ' An empty id means the sub-save refused to continue; the reason has already been
            ' shown to the user.
            If id = "" Then
                Return False
            End If


            _ultimoId = id

            SacarEtiqueta(id)

            ' When an existing element was loaded and the save produced a different id, the old
            ' element is deleted so only the new record remains.
            If _id <> "" And _id <> id Then
                _StrP.Core.Empresa.ProduccionElementos.BorrarElemento(_id, False, "")
            End If
            ' Only the single-element path with labelling asks the operator to replace the
            ' physical label.
            If _sscc = "" AndAlso Not _noEtiquetar Then
                _StrP.Core.Utilidades.W_Ok("DESTRUYA LA ETIQUETA ANTERIOR Y COLOQUE LA NUEVA", 1000)
            End If

            'Vaciamos datos     
            Vaciar()
            ' Form reset for the next pallet, with the pallet count defaulting to one.
            TId.Text = ""
            CoNPalets.Text = "1"
            CoNCajas.Text = ""
            CoLineaProduccion.EditValue = ""
            CoNUnidades.Text = ""

            CoArticulo.Text = ""
            CoPedido.Text = ""
            CoCentro.Text = ""
            ListLotesPalet.Items.Clear()

            ColocaPesoTeorico()

            TId.Focus()
            ' Partial weighings, which are not labelled, close the form once saved.
            If _noEtiquetar Then
                Me.Close()
            End If

            Grabar = True

        Catch ex As Exception
            ' Any exception is shown to the user and the save is reported as failed.
            SW.Util.MostrarError(ex)
            Grabar = False
        End Try

    End Function

    ''' <summary>
    ''' Puede solo actualizar el pesobruto
    ''' </summary>
    Private Function GrabarID(articulo As DefArticulo, codPedido As String, codCliente As String, fechaProduccion As Date, lineaProd As String,
                              pesoBruto As Decimal, numPalets As Integer, cajas As Integer, unidades As Integer, lote As String) As String

        ' These locals stay empty unless an existing element (_id) is being edited, in which case
        ' they are loaded from its stored row.
        Dim codArticulo = articulo.codArticulo
        Dim palet = ""
        Dim partida = ""
        Dim loteActual = ""
        Dim fechaEnvasado As Date
        Dim opOrigen = ""
        Dim otOrigen = ""

        If _id <> "" Then
            Dim dr = _StrP.Core.Empresa.ProduccionElementos.GetRow_1D(_id)
            'Busco datos
            Dim values = dr?.GetValues("PartidaT,Fecha_Prod,Cod_Palet,FechaEnvasado,OpOrigen,OtOrigen")
            ' Field order follows the column list requested just above: partida, production date,
            ' pallet, packing date, origin order, origin work.
            partida = values(0).ToString
            If IsDate(values(1)) Then
                'Si existe, se mantiene la fechaProduccion antigua respetando las producciones nocturnas
                fechaProduccion = CDate(values(1))
            End If

            palet = values(2).ToString

            If IsDate(values(3)) Then
                fechaEnvasado = CDate(values(3))
            Else
                ' Without a stored packing date the production date is used, so the lot-change
                ' comparison below always has a value.
                fechaEnvasado = fechaProduccion 'para la siguiente comprobacion
            End If

            loteActual = lote
            opOrigen = values(4).ToString
            otOrigen = values(5).ToString

            'Comprobar Fecha/lote envasado modificado
            '-----------------------------------------------
            If IsDate(_fechaEnvasadoLoteCambiado) AndAlso _fechaEnvasadoLoteCambiado <> Nothing AndAlso _fechaEnvasadoLoteCambiado <> fechaEnvasado Then
                ' A lot changed to one with a different packing date is refused, and an audit
                ' entry records the element, lot, user, delivery date, customer, platform and
                ' order.
                _StrP.Core.Utilidades.W_Info($"ATENCIÓN: EL NUEVO LOTE TIENE FECHA ENVASADO {Format(_fechaEnvasadoLoteCambiado, "d")}{vbCrLf}ES DISTINTA FECHA AL LOTE ANTERIOR.", 0)
                _StrP.Core.Utilidades.W_Ko("NO PERMITIMOS CONTINUAR")
                Dim msg = $"FPesajePalets:NO PERMITIMOS CONTINUAR.id {LID.Text}, Lote cambiado={loteActual} con fecha envadado {Format(_fechaEnvasadoLoteCambiado, "d")} "
                msg = msg + $", USUARIO={_StrP.Core.Authentication?.User?.UserCode}"
                msg = msg + $", FechaEntrega={TFechaEntrega.EditValue}, Cliente={CoCliente.Text}, Plataforma={CoCentro.Text}, Pedido={CoPedido.Text}"
                _StrP.Core.InsertNewAuditLog("ELEM_RECEPCION", LID.Text, "Actualizar", 90, msg)
                Return ""
            End If
            '-----------------------------------------------
        End If

        ' sscc keeps the element's original pallet code before palet may be replaced, so the audit
        ' entry can name the old pallet.
        Dim sscc = palet

        If _sscc = "" Then
            'El palet SSCC se crea con el sistema, no se lee con la pistola
            If _noEtiquetar Then
                'Pesaje parcial: no se crea palet           
            Else
                'Si no se ha leído palet con pistola SSCC o DUN14 se pone el SSCC dado
                If palet.Length = 11 Then
                    ' An 11-character pallet code is turned into its definitive pallet; otherwise
                    ' a new SSCC is generated for the order. Either way _hayCambios marks the
                    ' element for a full update.
                    palet = _StrP.Core.Empresa.ProduccionElementos.DimePaletDefinitivo(palet)
                Else
                    palet = _StrP.Core.Empresa.ProduccionAgrupaciones.DimeNuevoSSCC(False, codPedido)
                End If

                _hayCambios = True

            End If
        End If

        If sscc <> "" Then
            ' Builds a summary of the element's previous article, net weight, boxes, count and
            ' lot, which is stored with the new SSCC in the audit log.
            Dim strSelect = "SELECT COD_ARTICULO + '-Peso:'+ CAST(PESO_BRUTO-TARA AS VARCHAR)+' Cajas:'+ CAST(NUM_BULTOS AS VARCHAR) + ' Barquetas:'+ CAST(CONT_ET AS VARCHAR) + ' Lote:' + LoteOrigen FROM ELEM_RECEPCION WHERE ID=" & _id.SQL_EntreComillas("'")
            Dim historic = _StrP.Db.GetQueryValue_s(strSelect)

            _StrP.Core.InsertNewAuditLog("SSCC", sscc, "Actualizar", 30, "Nuevo SSCC: " & palet & "   Datos anteriores:" & historic)
        End If

        ' The lot is asked only when none was carried over and the save is not on the pallet path;
        ' a negative answer from PreguntarLote aborts.
        If loteActual = "" AndAlso _sscc = "" Then
            Dim controlarLoteFechaEntrada As Boolean = Me.ChComprobarExisteEncol.Checked
            If _producto.PreguntarLote(codArticulo, loteActual, fechaEnvasado, fechaProduccion, controlarLoteFechaEntrada) Then

            Else
                _StrP.Core.Utilidades.W_Ko("Lote/Fecha envasado incorrecta")
                Return ""
            End If
        End If

        ' campos and valores are parallel arrays matched by index, so any added field needs its
        ' value at the same position.
        Dim campos = New String() {"COD_PEDIDO_VENTA", "COD_CLIENTE", "COD_PALET", "PartidaT", "LineaProduccion", "OpOrigen", "OtOrigen"} 'nombres de los campos que añadminos al dr normal
        Dim valores = New Object() {codPedido, codCliente, palet, partida, lineaProd, opOrigen, otOrigen}             'valores

        ' Optional article data overwrites the logistics defaults only when set; udCaja and
        ' cajasPale are used as Boolean conditions, so a zero value leaves the default.
        Dim log = New __Logistica(_StrP.Core, __Produccion.__TiposRegistros.tiposRegistro.ProductoTerminado, codArticulo, pesoBruto, numPalets, cajas, True, unidades)
        If articulo.tipoPalet <> "" Then
            log.TipoPalet = articulo.tipoPalet
        End If
        log.NumeroPalets = numPalets
        If articulo.tipoCaja <> "" Then
            log.TipoCaja = articulo.tipoCaja
        End If
        If articulo.udCaja Then
            log.UnidadesCaja = articulo.udCaja
        End If
        If articulo.cajasPale Then
            log.CajasPalet = articulo.cajasPale
        End If
        If articulo.taraUd <> 0 Then
            log.TaraUnidad = articulo.taraUd
        End If

        If log Is Nothing Then
            Return ""
        End If

        ' The tare computed by the logistics object must equal the theoretical tare used in Grabar
        ' exactly; any mismatch is shown and the save stops.
        If log.Tara <> _taraTeorica Then
            MsgBox("Compruebe las taras:  " & vbCrLf & "TARA TEORICA: " & _taraTeorica.ToString & vbCrLf & "TARA LOGISTICA: " & log.Tara.ToString)
            Return ""
        End If

        ' An 11-character TId updates the existing element in place, writing full data only when
        ' _hayCambios is set and always writing the gross weight. Any other length creates a new
        ' finished-product element.
        If TId.Text.Length = 11 Then
            If _hayCambios Then
                'Si hay cambios hay que poner el pesobruto nuevo haciendo constar en el mensaje del historic el cambio realizado
                _StrP.Core.Empresa.ProduccionElementos.CV_Logistica(_id, log, campos, valores)

                _StrP.Core.Empresa.ProduccionElementos.Actualizar({_id}, campos, valores)
            End If
            If _StrP.Core.Empresa.ProduccionElementos.ActualizarPesoBruto(_id, pesoBruto) Then
                SW.Util.DarMensaje("Registro actualizado")
            End If
            GrabarID = _id
        Else
            ' Location comes from UbicacionEnfardado, falling back to UbicacionPT when that
            ' parameter is empty.
            Dim ubic = _StrP.Core.ParametroConfiguracion("UbicacionEnfardado")
            If ubic = "" Then
                ubic = _StrP.Core.ParametroConfiguracion("UbicacionPT")
            End If

            GrabarID = _StrP.Core.Empresa.ProduccionElementos.Nuevo_PT(log, fechaProduccion, fechaEnvasado, 0, loteActual, loteActual, ubic, "", campos, valores, "")
        End If
    End Function

    ''' <summary>
    ''' Moves every element of the loaded pallet to the new order and customer, then spreads the
    ''' weighed net weight over the rows of _dtElem in proportion to their boxes. Returns the pallet
    ''' code to label, or an empty string if no definitive pallet is found.
    ''' </summary>
    Private Function GrabarSSCC(codPedido As String, codCliente As String, pesoBruto As Decimal) As String
        If _sscc <> "" Then
            Dim palet As String

            Dim consultaUpdate = "UPDATE ELEM_RECEPCION SET COD_PEDIDO_VENTA=" & codPedido.SQL_EntreComillas("'")
            consultaUpdate &= ",COD_CLIENTE=" & codCliente.SQL_EntreComillas("'")
            ' An 11-character code is replaced by its definitive pallet in the same update; if
            ' none is found, nothing is written.
            If _sscc.Length = 11 Then
                palet = _StrP.Core.Empresa.ProduccionElementos.DimePaletDefinitivo(_sscc)
                If Not String.IsNullOrWhiteSpace(palet) Then
                    consultaUpdate &= $",COD_PALET={palet.SQL_EntreComillas("'")}"
                Else
                    _StrP.Core.Utilidades.W_Ko("Palet definitivo no encontrado: " & _sscc)
                    Return ""
                End If
            Else
                palet = _sscc
            End If
            ' Rows are matched by the code as read (_sscc) before the field is overwritten with
            ' the definitive pallet.
            consultaUpdate &= $" WHERE COD_PALET={_sscc.SQL_EntreComillas("'")}"

            _StrP.Core.Db.Execute(consultaUpdate)

            'Actualizar el sscc para pedido (sin la parte final de número cont)
            'Porque un palet se puede dividir
            _sscc = palet

            'Actualizar el peso a cada elemente con el mismo pesoneto (restando tara)
            Dim tara = 0D
            ' Example: gross 600, two rows each with tare 10 and 30 and 10 boxes. Total tare is 20
            ' and net 580, giving 14.5 per box, so the rows get 445 and 155 after rounding to the
            ' weight format.
            Dim numCajas As Integer = 0
            For Each dr As DataRow In _dtElem.Rows
                tara += _StrP.Db.GetValue_decimal(dr("TaraPalets"))
                numCajas += _StrP.Db.GetValue_int(dr("NumCajas"))
            Next

            Dim pesoProd = pesoBruto - tara
            ' With zero boxes the distribution is skipped, avoiding a division by zero, and the
            ' stored weights are left unchanged.
            If numCajas <> 0 Then
                Dim pesoUnit = pesoProd / numCajas

                For Each dr2 As DataRow In _dtElem.Rows
                    tara = _StrP.Db.GetValue_decimal(dr2("TaraPalets"))
                    Dim idPalet = dr2("Id").ToString
                    numCajas = _StrP.Db.GetValue_int(dr2("NumCajas"))
                    Dim pesoB = CDec(Format(numCajas * pesoUnit + tara, _StrP.Core.WeightFormat))
                    _StrP.Core.Empresa.ProduccionElementos.ActualizarPesoBruto(idPalet, pesoB)
                Next
            End If
        End If

        Return _sscc
    End Function


    ''' <summary>
    ''' Chooses the label by id length: 13 or 4 characters print a single-element label, while 18,
    ''' 20 or 11 print a grouped label for the current order. For other lengths nothing is sent and
    ''' the message reads "Etiqueta enviada". Partial weighings are only logged. Returns True unless
    ''' an exception occurs.
    ''' </summary>
    Private Function SacarEtiqueta(id As String) As Boolean
        Try

            If _noEtiquetar Then
                RegistrarLog("Este registro es parcial y no debe etiquetarse ID:" & id, False)
                Return True
            End If

            Dim et As Boolean
            If id.Length = 13 OrElse id.Length = 4 Then
                Dim codEtiqueta = StrEti.CodigoEtiqueta
                et = _StrP.Core.Empresa.ProduccionElementos.EnviarEtiqueta("", id, codEtiqueta, LInfoComEti)
            ElseIf id.Length = 18 OrElse id.Length = 20 OrElse id.Length = 11 Then
                Dim etiq = StrEtiMulti.CodigoEtiqueta
                Dim codPedido = CoPedido.Text.VCad
                et = _StrP.Core.Empresa.ProduccionAgrupaciones.SacarEtiquetaAgrupacion(id, codPedido, False, "", etiq, False)
            End If
            If et Then
                _StrP.Core.Utilidades.W_Ok("Etiqueta OK")
                RegistrarLog("Etiqueta OK. ID:" & id, False)
            Else
                RegistrarLog("Etiqueta enviada. ID:" & id, False)
                SW.Util.DarMensaje("Etiqueta enviada")
            End If

            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function


    Private Sub BGrabar_Click(ByVal sender As Object, e As EventArgs) Handles BGrabar.Click
        Grabar()
    End Sub

    ''' <summary>
    ''' Any edit of the id box clears the label showing the loaded id, which GrabarID uses in its
    ''' audit messages.
    ''' </summary>
    Private Sub TId_EditValueChanged(sender As Object, e As EventArgs) Handles TId.EditValueChanged
        LID.Text = ""
    End Sub

    Private Sub TId_KeyDown(sender As Object, ByVal e As KeyEventArgs) Handles TId.KeyDown
        Try
            ' Enter in the id box triggers loading of the typed or scanned code.
            If e.KeyCode = Keys.Enter Then
                ProcesarId(TId.Text)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears the form, reads the scale unless the weighing is partial, then dispatches by length.
    ''' Codes of 11, 18 or 20+ characters are pallets; 13 characters is a full element id. A
    ''' 4-character short id is resolved to a full id and processed again. An empty code returns
    ''' True, and unresolved codes or other lengths are logged as not found.
    ''' </summary>
    Private Function ProcesarId(id As String) As Boolean
        Try
            Vaciar()
            CoPedido.Text = ""
            CoCliente.Text = ""
            CoCentro.Text = ""

            CoArticulo.Text = ""

            RegistrarLog("Procesando ID:" & id, False)

            If Not _noEtiquetar Then 'En etiquetar no es necesario rescatar el peso ya que el id que buscamos no lo posee

                _StrP.Core.Utilidades.Basculas.BasculaActual.LeerPeso()

            End If

            Dim idReal = ""

            If id = "" Then Return True

            If Len(id) = 11 OrElse Len(id) = 18 OrElse Len(id) >= 20 Then
                Return RellenarSSCC(id)

            ElseIf Len(id) = 4 Then
                idReal = _StrP.Core.Empresa.ProduccionElementos.IdDadoIdCorto(id)

            ElseIf Len(id) = 13 Then
                Return RellenarId(id)

            End If

            If idReal = "" Then
                RegistrarLog("No encontrado:" & id, True)
                Return False
            End If

            Return ProcesarId(idReal)

        Catch ex As Exception
            RegistrarLog("ID:" & id & " " & ex.ToString, True)
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads one element for editing, accepting it only while its destination is "Almacen". The lot
    ''' is taken from LoteOrigen, or Lote2Origen when that is empty. The form is then filled with a
    ''' single lot that carries all the boxes.
    ''' </summary>
    Private Function RellenarId(id As String) As Boolean
        Dim dr = _StrP.Core.Empresa.ProduccionElementos.DataRow({id})
        If dr Is Nothing Then
            RegistrarLog("ID no encontrado:" & id, True)
            Return False
        End If

        Dim destino = dr("Destino").ToString
        If destino <> "Almacen" Then

            RegistrarLog("El registro no está en el almacén y no puede modificarse." & vbNewLine & " Destino actual: " & destino & "   " & dr("DestinoDetalle").ToString, True)
            TId.Focus()
            TId.SelectAll()
            Return False
        End If

        Dim tara = Extensiones.A_Double_O(dr("Tara"))
        Dim articulo = dr("COD_ARTICULO").ToString
        Dim codPedido = dr("COD_PEDIDO_VENTA").ToString
        Dim numLinea = _StrP.Core.Db.GetValue_int(dr("LIN_PEDIDO"))
        Dim lote = dr("LoteOrigen").ToString
        If lote = "" Then
            lote = dr("Lote2Origen").ToString
        End If

        Dim fechaProd As Date
        If IsDate(dr("FECHA_PROD")) Then
            fechaProd = CDate(dr("FECHA_PROD"))
        Else
            fechaProd = Nothing
        End If


        Dim numPalets = _StrP.Core.Db.GetValue_int(dr("NumPalets"))
        Dim numCajas = _StrP.Core.Db.GetValue_int(dr("NumCajas"))
        Dim numUnidades = _StrP.Core.Db.GetValue_int(dr("NumUnidades"))

        Dim lineaProd = dr("LineaProduccion").ToString

        ' _id and _numeroRegistros are set before RellenarDatos runs and are reset if it fails, so
        ' a failed load leaves no element selected.
        _id = id
        _numeroRegistros = 1

        If RellenarDatos(id, tara, {lote}, {numCajas}, fechaProd, codPedido, numLinea, articulo, numPalets, numCajas, numUnidades, lineaProd) Then
            RegistrarLog("Id leido correctamente " & id, False)

            Return True
        Else
            _id = ""    'ponemos estas propiedades a "" porque han sido asignadas al rellenrdatos() por eso no utilizamos el resultado false o true
            _numeroRegistros = 0
            Return False
        End If

    End Function


End Class
