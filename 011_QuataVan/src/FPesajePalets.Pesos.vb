' Loads a pallet into the weighing form from a scanned SSCC or an element ID, fills the screen
' fields, computes the theoretical tare and net weight of the chosen article, and colours how far
' the gross weight strays from that theory. RellenarSSCC queries the elements grouped under a
' pallet. A single row is handed to RellenarId; several rows are checked for consistency, summed
' and passed to RellenarDatos, which fills the controls, reads the weight and refreshes the detail
' grid. Edits to quantity fields set _hayCambios and call ColocaPesoTeorico, whose label changes
' reach ComprobarPesoBruto through TextChanged handlers. _sscc and _id decide which rows the grid
' shows and whether quantities can be edited, and _noEtiquetar switches the gross weight from the
' scale to the text box.
Imports System.Windows.Forms
Imports StrTrazaCore.__Core
Imports StrTrazaCore.__Core.__Empresa

Imports VALRITO.Data
Imports VALRITO.Forms
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports SW
Imports StrExtensiones.Extensiones
Imports StrDX.ClXtraEditors
Imports System.Drawing

Partial Public Class FPesajePalets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False on any rejection. An input of 20 or more characters must start with "00".
    ''' Those two characters are dropped and the next 18 are kept, so "00" plus 18 digits becomes
    ''' the 18-digit code. Shorter inputs are used unchanged.
    ''' </summary>
    Private Function RellenarSSCC(ByVal id As String) As Boolean
        If Len(id) >= 20 Then
            If id.Substring(0, 2) = "00" Then
                id = id.Substring(2)                  'quitamos los 00 
                id = id.Substring(0, 18)          'quitamos el control
            Else
                Me.RegistrarLog("Id/SSCC incorrecto:" & id, True)
                Return False
            End If
        End If

        ' The result is kept in the shared field _dtElem. Id must stay the first requested column,
        ' because the single-row branch reads it as Rows(0)(0).
        _dtElem = Me._StrP.Core.Empresa.
            ProduccionAgrupaciones.DimeElementos(id, __Empresa.__ProduccionAgrupaciones.TipoAgrupaciones.Palet, "",
                "Id,COD_ARTICULO,COD_PEDIDO_VENTA,LIN_PEDIDO,TipoPalet,TipoCaja,NumPalets,NumCajas,NumUnidades,LineaProduccion,LoteOrigen,Tara,FECHA_PROD,TaraPalets")

        If _dtElem Is Nothing OrElse _dtElem.Rows.Count = 0 Then
            Me.RegistrarLog("Id/SSCC incorrecto:" & id, True)
            Return False
        ElseIf _dtElem.Rows.Count = 1 Then
            Dim idElem As String = _dtElem.Rows(0)(0).ToString
            Me.RegistrarLog("SSCC:" & id & " -> ID:" & idElem)
            Return Me.RellenarId(idElem)
        Else
            ' _numeroRegistros keeps the row count, and both arrays get one slot per row: the lot
            ' and its box count.
            _numeroRegistros = _dtElem.Rows.Count
            Dim vLotes(_numeroRegistros - 1) As String
            Dim vCajasLote(_numeroRegistros - 1) As Integer
            Dim codArticulo As String = ""
            Dim codPedido As String = ""
            Dim linPedido As Integer = 0
            Dim lineaProduccion As String = ""
            Dim tipoCaja As String = ""

            Dim numPalets As Integer = 0
            Dim numCajas As Integer = 0
            Dim numUnidades As Integer = 0
            Dim tara As Double = 0

            ' Keeps its default (Nothing) value when rows disagree on the date or a date can't be
            ' parsed. RellenarDatos then hides the date labels.
            Dim fechaProduccion As Date
            For n As Integer = 0 To _numeroRegistros - 1
                Dim dr As DataRow = _dtElem.Rows(n)
                Dim codArticulo2 As String = dr("COD_ARTICULO").ToString
                Dim codPedido2 As String = dr("COD_PEDIDO_VENTA").ToString
                Dim linPedido2 As Integer = _StrP.Core.Db.GetValue_int(dr("LIN_PEDIDO"))
                Dim tipoCaja2 = dr("TipoCaja").ToString
                Dim numCajas2 As Integer = _StrP.Core.Db.GetValue_int(dr("NumCajas"))
                vLotes(n) = dr("LoteOrigen").ToString
                vCajasLote(n) = numCajas2
                Dim lineaProduccion2 = dr("LineaProduccion").ToString()
                Dim dFecha As Date
                If IsDate(dr("FECHA_PROD")) Then
                    ' Formatting with "d" and assigning back to a Date drops the time part, so
                    ' rows produced on the same day compare equal below.
                    dFecha = Format(CDate(dr("FECHA_PROD")), "d")
                Else
                    dFecha = Nothing
                End If

                ' The first row sets the reference values, and every later row is compared against
                ' them.
                If n = 0 Then
                    codArticulo = codArticulo2
                    codPedido = codPedido2
                    linPedido = linPedido2
                    tipoCaja = tipoCaja2
                    lineaProduccion = lineaProduccion2
                    fechaProduccion = dFecha
                Else
                    ' A second article, order or box type aborts the whole read and clears _sscc
                    ' and _numeroRegistros. A differing line or date only blanks that one field.
                    If codArticulo2 <> codArticulo Then
                        Me.RegistrarLog("El palet tiene varios articulos: " & id, True)
                        _sscc = ""
                        _numeroRegistros = 0
                        Return False
                    End If
                    If codPedido2 <> codPedido Then
                        Me.RegistrarLog("El palet tiene varios pedidos: " & id, True)
                        _sscc = ""
                        _numeroRegistros = 0
                        Return False
                    End If
                    If linPedido2 <> linPedido Then
                    End If
                    If tipoCaja2 <> tipoCaja Then
                        Me.RegistrarLog("El palet tiene varios tipos de caja: " & id, True)
                        _sscc = ""
                        _numeroRegistros = 0
                        Return False
                    End If
                    ' For example, rows on two different lines give an empty lineaProduccion, and
                    ' the line combo is then positioned on nothing.
                    If lineaProduccion2 <> lineaProduccion Then
                        lineaProduccion = ""
                    End If
                    If dFecha <> fechaProduccion Then
                        fechaProduccion = Nothing
                    End If
                End If
                ' Pallets, boxes, units and tare are summed over all rows, so the form shows the
                ' totals for the whole pallet.
                numPalets += _StrP.Core.Db.GetValue_int(dr("NumPalets"))
                numCajas += numCajas2
                numUnidades += _StrP.Core.Db.GetValue_int(dr("NumUnidades"))
                tara += dr("Tara").ToString.A_Double(False)
            Next

            ' Set before RellenarDatos, because RellenarGridDetalle inside it filters by COD_PALET
            ' whenever _sscc is not empty.
            _sscc = id
            ' "(Varios)" is shown in LID in place of a single element Id.
            If Me.RellenarDatos("(Varios)", tara, vLotes, vCajasLote, fechaProduccion, _
                                codPedido, linPedido, codArticulo, numPalets, numCajas, _
                                numUnidades, lineaProduccion) Then
                Me.RegistrarLog("SSCC leido correctamente " & id)
                ' Lets the user open one grouped element on its own through BModificarID_Click.
                BModificarID.Enabled = True

                'bloqueo _articulo
                CoArticulo.Enabled = False    'si ya va a cambiarse el desplegable del articulo 
                Return True
            Else
                ' Resets the pallet state so a failed load leaves no half-filled SSCC behind.
                _sscc = ""
                _numeroRegistros = 0
                Return False
            End If

        End If
    End Function

    'False--> ERROR
    Private Function RellenarDatos(ByVal id As String, ByVal tara As Double, ByVal lotes() As String, _
                                   ByVal cajasLotes() As Integer, ByVal fechaProd As Date, ByVal codPedido As String _
                                   , ByVal linPedido As Integer, ByVal codArticulo As String, ByVal numPalets As Integer _
                                   , ByVal numCajas As Integer, ByVal numUnidades As Integer, ByVal lineaProduccion As String) As Boolean

        ' Fills every control from values that are already resolved and always returns True. The
        ' multi-row SSCC path passes "(Varios)" as the id.
        LID.Text = id
        CoTara.Text = Format(tara, _StrP.Core.WeightFormat)

        ' Lots are appended without clearing the list first. Each entry has the form "lot xN", for
        ' example "L123 x40", which Co_EditValueChanged and BEditarLote_Click later rewrite.
        If lotes Is Nothing = False Then
            Dim i As Integer
            For i = 0 To lotes.GetUpperBound(0)
                ListLotesPalet.Items.Add(String.Format("{0} x{1}", lotes(i), cajasLotes(i)))
            Next
            ' Lot editing is offered only while TId is empty.
            If TId.Text = "" Then
                BEditarLote.Enabled = True
            Else
                BEditarLote.Enabled = False
            End If
        End If

        ' A Nothing date, from mixed or missing production dates, hides both date labels instead
        ' of showing a default date.
        If fechaProd = Nothing Then
            LFechaProduccion.Text = ""
            LLFechaProduccion.Visible = False
            LFechaProduccion.Visible = False
        Else
            LFechaProduccion.Text = Format(fechaProd, "G")
            LLFechaProduccion.Visible = True
            LFechaProduccion.Visible = True
        End If

        ' Outside _noEtiquetar, a count of zero is raised to 1 so the theoretical tare includes at
        ' least one pallet. In _noEtiquetar mode zero is kept.
        If _noEtiquetar Then
        Else
            If numPalets = 0 Then
                numPalets = 1
            End If
        End If
        CoNPalets.EditValue = numPalets
        CoNCajas.EditValue = numCajas
        ' A zero unit count leaves whatever CoNUnidades already holds.
        If numUnidades <> 0 Then CoNUnidades.EditValue = numUnidades
        ComboBoxEdit.Situar(CoArticulo, codArticulo)
        ComboBoxEdit.Situar(CoLineaProduccion, lineaProduccion)

        ' Looks up the delivery data of the order line. An empty codPedido in the result means
        ' nothing was found, and the order, centre and customer combos are cleared.
        Dim expedicion As __Producto.DefExpedicion = _producto.Expedicion(codPedido, linPedido)
        If expedicion.codPedido <> "" Then
            TFechaEntrega.Text = Format(expedicion.fechaEntrega)
            ComboBoxEdit.Situar(CoCliente, expedicion.codCliente)
            ComboBoxEdit.Situar(CoCentro, expedicion.codCentro)

            ComboBoxEdit.Situar(CoPedido, codPedido)
        Else
            TFechaEntrega.Text = ""
            ComboBoxEdit.Situar(CoPedido, "")
            ComboBoxEdit.Situar(CoCentro, "")
            ComboBoxEdit.Situar(CoCliente, "")
        End If

        ' The returned weight is discarded: the call is made to read the scale and to rerun
        ' ColocaPesoTeorico. _hayCambios is reset last because the assignments above fire change
        ' handlers that set it to True.
        RescatarPeso()
        RellenarGridDetalle()
        _hayCambios = False

        Return True
    End Function

    Private Sub BRepetirEtiqueta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BRepetirEtiqueta.Click

        ' Offers _ultimoId as the default answer. Printing happens only after the warning is
        ' confirmed and an ID is entered.
        Try
            Dim id As String = _ultimoId
            If MsgBox("Esta opción no debe usarse para etiquetar nuevos palets. Sólo debe utilizarse cuando ha habido un problema de impresión de la última etiqueta por falta de papel, o ribbon.", _
                      MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If SW.Util.StrInputBox("ID de la etiqueta a repetir:", id) Then
                    ' Lengths 11, 18 and 20 are treated as pallet codes and printed without an
                    ' existence check. Lengths 13 and 4 are element IDs and must pass
                    ' ProduccionElementos.Existe first.
                    If id.Length = 11 OrElse id.Length = 20 OrElse id.Length = 18 Then
                        Dim palet As String = id
                        Me.RegistrarLog("Repitiendo etiqueta PALET:" & palet)
                        Me.SacarEtiqueta(palet)
                        MsgBox("Asegurese de que no existen dos palets con la misma etiqueta")
                    ElseIf id.Length = 13 OrElse id.Length = 4 Then
                        If _StrP.Core.Empresa.ProduccionElementos.Existe(id) Then
                            Me.RegistrarLog("Repitiendo etiqueta ID:" & id)
                            Me.SacarEtiqueta(id)
                            MsgBox("Asegurese de que no existen dos palets con la misma etiqueta")
                        Else
                            Me.RegistrarLog("ID incorrecto:" & id, True)
                        End If
                    Else
                        If id.Length = 0 Then
                            SW.Util.DarMensaje("No se ha indicado el palet")
                        Else
                            MsgBox(String.Format("ID INCORRECTO: {0}", id))
                        End If
                    End If
                Else
                    SW.Util.DarMensaje("Cancelado")
                End If
            Else
                SW.Util.DarMensaje("Cancelado")
            End If
            ' Focus goes back to TId on every path, including the cancelled ones.
            TId.Focus()
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    Private Function RellenarGridDetalle() As Boolean
        Try
            ' The grid manager is created once and reused on every refresh.
            If _strGridDetalle Is Nothing Then
                _strGridDetalle = New StrDX.XtraGridManager(GridDetalle, Me._StrP.Core.Db, "PaletDetalle")
            End If

            Dim idFicha As Boolean
            ' EnvasadoJul is the day of the year of the packing date, falling back to the
            ' production date. For 1 February it is DateDiff from 1 January (31) plus 1, which
            ' gives 32. R is "R" plus the day of the month of that date after adding the article's
            ' DiasRetirada: packed 10 March with 5 days gives "R15".
            Dim sql As String = "SELECT P.Id,P.COD_ARTICULO CodArticulo,A.Nombre,P.Lote2 Lote,P.NumCajas,P.TipoCaja,P.NumPalets,P.TipoPalet, 
                                  P.Fecha_Prod as FechaProduccion,
                                  P.FechaEnvasado,
                                  CAST((DateDiff(Day, Convert(DateTime, '01/01/' + convert(varchar(4), datepart(year,COALESCE(P.FechaEnvasado,P.FECHA_PROD)) )),COALESCE(P.FechaEnvasado,P.FECHA_PROD)) + 1 ) AS VARCHAR) EnvasadoJul,
                                  'R'+CAST(DAY(COALESCE(P.FechaEnvasado,P.FECHA_PROD)+A.DiasRetirada) AS VARCHAR) R,
                                  P.FECHA_CAD FechaCaducidad,
                                  P.FECHA_PREF, 
                                  P.OpOrigen,P.OtOrigen
                                  FROM ELEM_RECEPCION P WITH(NOLOCK)
                                  JOIN ARTICULOS A WITH(NOLOCK) ON A.COD_ARTICULO=P.COD_ARTICULO"

            ' There are three cases. With no SSCC and no ID, WHERE 0=1 returns an empty grid that
            ' still has its columns. With an ID only, one element is shown and can be edited. With
            ' an SSCC, every element of the pallet is shown read-only.
            If _sscc = "" Then
                If _id = "" Then
                    'no hay sscc
                    idFicha = False
                    sql = sql & " WHERE 0=1"
                Else
                    idFicha = True
                    sql = sql & " WHERE ID=" & Me._id.SQL_EntreComillas
                End If
            Else
                idFicha = False
                sql = sql & " WHERE COD_PALET=" & Me._sscc.SQL_EntreComillas
            End If

            ' Quantity buttons and editors stay disabled for an aggregated pallet, whose counts
            ' are sums over several rows.
            BMasPalets.Enabled = idFicha
            BMenosPalets.Enabled = idFicha
            BMasCajas.Enabled = idFicha
            BMenosCajas.Enabled = idFicha
            BMasUnidades.Enabled = idFicha
            BMenosUnidades.Enabled = idFicha
            B48.Enabled = idFicha
            B72.Enabled = idFicha
            B0.Enabled = idFicha
            B0palets.Enabled = idFicha
            B1palets.Enabled = idFicha
            B2palets.Enabled = idFicha
            CoNPalets.Enabled = idFicha
            CoNCajas.Enabled = idFicha
            CoNUnidades.Enabled = idFicha


            ' The result of filling the grid becomes the method's result. Any exception is shown
            ' and returns False.
            Return _strGridDetalle.RellenaLista(sql)

        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function

    Private Sub CoTara_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoTara.TextChanged
        ' Also fires when ColocaPesoTeorico writes the theoretical tare, so recalculating marks
        ' the form as changed.
        _hayCambios = True
    End Sub

    ''' <summary>
    ''' Despite its name, this handles units and pallets. Changes to boxes go through
    ''' Co_EditValueChanged, which does not recompute the weights.
    ''' </summary>
    Private Sub CoNCajas_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoNUnidades.EditValueChanged _
        , CoNPalets.EditValueChanged
        _hayCambios = True
        ColocaPesoTeorico()
    End Sub

    Private Sub Co_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoPedido.EditValueChanged _
        , TFechaEntrega.EditValueChanged, CoCentro.EditValueChanged, CoNCajas.EditValueChanged
        _hayCambios = True

        'si solo hay un lote se actualiza
        Dim n As Integer = Me.ListLotesPalet.Items.Count
        ' With exactly one lot, its entry is rebuilt with " x" and the current box count. With
        ' several lots the list is left alone, because the boxes can't be split among them.
        If n = 1 Then
            Dim it As String = Me.ListLotesPalet.Items(0).ToString

            it = SL.Datos.VCad(it, " x")
            it = it & " x" & Me.CoNCajas.Text
            Me.ListLotesPalet.Items.Clear()
            Me.ListLotesPalet.Items.Add(it)
        End If
    End Sub

    Private Sub CoArticulo_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoArticulo.EditValueChanged
        _hayCambios = True
        ' Changing the article marks the form as changed and recomputes the theoretical weights.
        ColocaPesoTeorico()
    End Sub

    Private Sub FPesajePalets_FormClosing(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Saves the window position under "_PesPalet". Errors are swallowed so they can never
            ' block closing.
            DxFW.Forms.Position.Save(Me, "_PesPalet")

        Catch ex As Exception

        End Try
    End Sub

    Private Sub CoLineaProduccion_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoLineaProduccion.SelectedIndexChanged
        Try
            If _StrP Is Nothing = False Then
                ' A new production line triggers a scale read unless the form is in _noEtiquetar
                ' mode. The value read is not used here.
                If _noEtiquetar Then
                Else
                    _StrP.Core.Utilidades.Basculas.BasculaActual.LeerPeso()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CoNCajas_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoNCajas.Leave, CoNUnidades.Leave
        ' Leaving the boxes or units field re-reads the weight, which also recomputes the theory.
        RescatarPeso()
    End Sub

    Private Sub BMasCajas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B72.Click, B48.Click, BMenosCajas.Click, BMasCajas.Click, B0.Click
        Try
            ' Box buttons only trigger a recalculation, and any exception is ignored.
            ColocaPesoTeorico()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BMasUnidades_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BMenosUnidades.Click, BMasUnidades.Click
        ' Unit buttons only trigger a recalculation, and any exception is ignored.
        Try
            ColocaPesoTeorico()
        Catch ex As Exception

        End Try
    End Sub

    Private Function RescatarPeso() As Decimal

        Try
            ' Returns 0 until _formCargado is set, so events fired while the form is being built
            ' don't read the scale.
            If _formCargado = False Then Return 0

            Dim peso As Double
            ' In _noEtiquetar mode the gross weight is typed into TPesoBruto; otherwise it comes
            ' from the current scale.
            If _noEtiquetar Then
                peso = TPesoBruto.Text.A_Double(False)
            Else
                peso = Me._StrP.Core.Utilidades.Basculas.BasculaActual.LeerPeso()
            End If

            If _StrP Is Nothing Then Return peso
            ' A PesoMaximo of 0 turns the check off. Above the limit the user is warned and asked
            ' to type the weight. For example, with a limit of 1500 a reading of 1620 prompts for
            ' a value, and cancelling gives 0.
            Dim pesoMaximo As Double = _StrP.Core.ParametroConfiguracion("PesoMaximo").A_Double(False)
            If pesoMaximo = 0 Then

            ElseIf peso > pesoMaximo Then
                _StrP.Core.Utilidades.W_Ko(peso & " > Peso máximo = " & pesoMaximo)

                Dim resp As String = ""
                If SW.Util.StrInputBox("Indique el peso de la báscula:", resp) Then
                    peso = resp.A_Double(False)
                Else
                    peso = 0
                End If
            End If

            ' Theoretical values are recalculated before returning, whichever branch supplied the
            ' weight.
            ColocaPesoTeorico()
            Return peso

        Catch ex As Exception
            SW.Util.DarMensaje(ex.ToString)
            ' Nothing becomes 0 for the Decimal result after the exception text is shown.
            Return Nothing
        End Try
    End Function

    Private Function Vaciar2() As Boolean
        ' Clears the theoretical labels. Changing LPesoBrutoTeorico fires its TextChanged handler,
        ' which re-evaluates the deviation.
        LPesoBrutoTeorico.Text = "."
        LDesvPeso.Text = ""
        LTaraCajas.Text = ""
        LTipoCaja.Text = ""
        LTipoPalet.Text = ""
        B0.Text = ""
        LTaraBarquetas.Text = ""
        LTaraPalet.Text = ""
        LTaraNetoTeorico.Text = ""

        Return True
    End Function
    Private Function ColocaPesoTeorico() As Boolean
        Try
            ' With no order-pallet selection, or one whose article code is empty, the labels are
            ' cleared and nothing is calculated.
            If _Aux_SeleccionPaletDePedido Is Nothing Then
                Return Vaciar2()
            End If

            Dim a As __Empresa.__Producto.DefArticulo = _Aux_SeleccionPaletDePedido.Articulo
            If a.codArticulo = "" Then
                Vaciar2()
                Return True
            End If

            ' Per-component tares are shown for information. For example, a pallet tare of 25 with
            ' 1 pallet shows "Tara palet: 25", and a box tare of 0.35 with 40 boxes shows "0.35 x
            ' 40 = 14".
            Dim Tara As Double = CDbl(a.taraPale)
            Dim nPalets As Integer = CoNPalets.Text.A_Integer(False)
            LTaraPalet.Text = "Tara palet: " & Format(Tara * nPalets, "0.##")

            Dim Tara2 As Double = CDbl(a.taraCaja)
            Dim nCajas As Integer = CoNCajas.Text.A_Integer(False)

            LTaraCajas.Text = "Tara cajas: " & Format(Tara2, "0.####") & " x " & nCajas & " = " & Format(Tara2 * nCajas, "0.##")
            LTipoCaja.Text = a.tipoCaja
            LTipoPalet.Text = a.tipoPalet
            ' B0 shows the article's boxes-per-pallet count as its caption.
            B0.Text = a.cajasPale.ToString

            Dim Tara3 As Double = CDbl(a.taraUd)
            Dim nUnidades As Integer = CoNUnidades.Text.A_Integer(False)

            LTaraBarquetas.Text = "Tara bqta.: " & Format(Tara3, "0.####") & " x " & nUnidades & " = " & Format(Tara3 * nUnidades, "0.##")

            ' _taraTeorica and _netoTeorico are shared with ComprobarPesoBruto. Writing CoTara
            ' here overwrites any tare loaded earlier.
            _taraTeorica = _producto.CalculaTara(a, nPalets, nCajas, nUnidades)
            CoTara.Text = Format(_taraTeorica, _StrP.Core.WeightFormat)

            _netoTeorico = _producto.CalculaPesoNeto(a, nUnidades)
            LTaraNetoTeorico.Text = Format(_taraTeorica, _StrP.Core.WeightFormat) & " + " & Format(_netoTeorico, _StrP.Core.WeightFormat)

            ' Theoretical gross is tare plus net. Setting it fires LPesoBrutoTeorico_TextChanged,
            ' which checks the deviation.
            LPesoBrutoTeorico.Text = Format(CDbl(_taraTeorica) + _netoTeorico, _StrP.Core.WeightFormat)

            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function

    Private Sub TPesoBrutoTeorico_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TPesoBruto.TextChanged
        ComprobarPesoBruto()
    End Sub

    Private Sub LPesoBrutoTeorico_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LPesoBrutoTeorico.TextChanged
        ComprobarPesoBruto()

        ' In _noEtiquetar mode the theoretical gross becomes the gross weight. This fires
        ' TPesoBruto's handler and checks the deviation a second time.
        If _noEtiquetar Then
            TPesoBruto.Text = LPesoBrutoTeorico.Text
        End If

    End Sub

    Private Function ComprobarPesoBruto() As Boolean
        Try
            ' Deviation is (gross − theoretical tare − theoretical net) / theoretical net. For
            ' example, gross 520, tare 40 and net 500 give (480 − 500) / 500 = −4%, shown in
            ' green.
            Dim pesoBruto As Double = TPesoBruto.Text.A_Double(False)
            ' If either value is zero the deviation label is blanked and the colours are left as
            ' they were.
            If (_netoTeorico = 0) OrElse (pesoBruto = 0) Then
                LDesvPeso.Text = ""
            Else
                Dim neto As Double = pesoBruto - CDbl(_taraTeorica)
                Dim desv As Double = (neto - _netoTeorico) / _netoTeorico
                LDesvPeso.Text = Format(desv, "0.#%")
                ' Colours go by absolute deviation: above 30% red, above 15% orange, above 10%
                ' gray, otherwise green. The gross weight box and its kg label take the same
                ' colour.
                If Math.Abs(desv) > 0.3 Then
                    LDesvPeso.ForeColor = Color.Red

                ElseIf Math.Abs(desv) > 0.15 Then
                    LDesvPeso.ForeColor = Color.Orange

                ElseIf Math.Abs(desv) > 0.1 Then
                    LDesvPeso.ForeColor = Color.Gray
                Else
                    LDesvPeso.ForeColor = Color.Green
                End If
                TPesoBruto.ForeColor = LDesvPeso.ForeColor
                lkg.ForeColor = LDesvPeso.ForeColor
            End If

            Return True
        Catch ex As Exception
            ' Exceptions are swallowed and reported only through the False result.
            Return False
        End Try
    End Function

    Private Sub LTipoCaja_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTipoCaja.TextChanged
        Try
            If _StrP IsNot Nothing Then
                ' Shows the name of the box-type code whenever ColocaPesoTeorico changes it.
                LTipoCajaNombre.Text = _StrP.Core.Empresa.Produccion.TiposCaja.DimeNombre(LTipoCaja.Text)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub LTipoPalet_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTipoPalet.TextChanged
        Try
            If _StrP IsNot Nothing Then
                ' The pallet-type name is looked up through the same TiposCaja.DimeNombre used for
                ' box types.
                LTipoPaletNombre.Text = _StrP.Core.Empresa.Produccion.TiposCaja.DimeNombre(LTipoPalet.Text)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub BModificarID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BModificarID.Click
        Try
            ' Needs a loaded ID or SSCC and a selected detail row. Otherwise the user gets a
            ' message and nothing opens.
            If Me._id = "" AndAlso Me._sscc = "" Then
                SW.Util.DarMensaje("No hay datos")
                Return
            End If
            Dim fila As DataRow = Me._strGridDetalle.FilaActual()
            If fila Is Nothing Then
                SW.Util.DarMensaje("No hay fila seleccionada")
                Return
            End If
            Dim id As String = fila("ID").ToString
            ' Opens another instance of this form, modally, for the selected element's ID, with
            ' True as its third argument.
            Using f As New FPesajePalets(Me._StrP, id, True)
                f.ShowDialog()
            End Using

            ' Afterwards the current pallet or ID is reloaded through ProcesarId, so edits made in
            ' the child form show up here.
            If Me._id = "" Then
                Me.ProcesarId(Me._sscc)
            Else
                Me.ProcesarId(Me._id)
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    Private Sub BEditarLote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BEditarLote.Click
        Try
            ' The user must type the current seconds value. For example, at 14:05:07 the prompt
            ' asks for 7, and a mismatch ends silently with no message.
            Dim codSegurid As String = Format(Now, "ss")
            Dim respuesta As String = ""
            If SW.Util.StrInputBox(String.Format("Introduzca el nº {0} para continuar.", codSegurid.A_Integer(False)), respuesta) Then
                If codSegurid.A_Integer(False) = respuesta.A_Integer(False) Then
                    ' Only a pallet with a single lot can be changed here.
                    If Me.ListLotesPalet.Items.Count = 1 Then
                        Dim resultadoLote As String = ""
                        Dim marcaId As String = Me.CoArticulo.Text
                        Dim existeEncol As Boolean = Me.ChComprobarExisteEncol.Checked
                        Dim sFechaEnvasado As Date
                        Dim artículo As __Empresa.__Producto
                        artículo = _producto
                        Dim dFechacadLote As Date
                        If artículo.PreguntarLote(marcaId, resultadoLote, sFechaEnvasado, dFechacadLote, existeEncol) Then
                            ' A lot is accepted only if it has 12 characters. The new packing date
                            ' is kept in _fechaEnvasadoLoteCambiado.
                            If resultadoLote.Length = 12 Then
                                If IsDate(sFechaEnvasado) = True Then
                                    Me._fechaEnvasadoLoteCambiado = sFechaEnvasado
                                Else

                                End If
                                ' The single entry is replaced by "lot xN" using the current box
                                ' count, matching the format RellenarDatos writes.
                                resultadoLote = resultadoLote & " x" & CoNCajas.Text
                                Dim l1 As String = ""
                                l1 = ListLotesPalet.Items(0).ToString
                                'limpio la coleccion y la relleno con el lote modificado  
                                ListLotesPalet.Items.RemoveAt(0)
                                ListLotesPalet.Items.Add(resultadoLote)

                                'log

                                Dim mensaje As String = String.Format("FPesajePalets:CAMBIO LOTE EN id {0}, Lote anterior={1}", LID.Text, l1)
                                ' The audit entry records the element, the old and new lot, the
                                ' packing date, the user code and the order context, so the change
                                ' can be traced later.
                                mensaje = mensaje & String.Format(", Lote cambiado={0} con Fecha Envadado={1}, USUARIO={2}", resultadoLote, sFechaEnvasado, _StrP.Core.Authentication?.User?.UserCode)
                                mensaje = mensaje & String.Format(", FechaEntrega={0}, Cliente={1}, Plataforma={2}, Pedido={3}", TFechaEntrega.EditValue, CoCliente.Text, CoCentro.Text, CoPedido.Text)
                                _StrP.Core.InsertNewAuditLog("ELEM_RECEPCION", LID.Text, "Actualizar", 90, mensaje)
                            Else
                                _StrP.Core.Utilidades.W_Ko("LOTE/FECHA ENVASADO INCORRECTO")
                            End If
                        Else
                            _StrP.Core.Utilidades.W_Ko("LOTE/FECHA ENVASADO INCORRECTO")
                        End If
                    End If
                Else

                End If
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex)

        End Try
    End Sub

End Class
