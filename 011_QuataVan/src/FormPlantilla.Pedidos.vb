' Backs the production-order form: it edits article and units on raw-material or finished-product
' lines, rebuilds and extends the finished-product detail, and lists open customer order lines so
' their units can be planned and assigned to the current order line. Grid focus events refill the
' detail and order lists, and the buttons write through _StrP, _MaestroPt or direct SQL before
' refilling the affected grid. The current line is resolved by CodigoLineaActual into a
' comma-separated key. That key is read through four successive SL.Datos.VCad calls whose results
' are taken as order, phase, machine and item. Template forms (_EsPlantilla) skip order loading
' and detail saving.
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports StrTrazaCore.__Core
Imports StrExtensiones

Partial Public Class FormPlantilla
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Declaraciones"
#End Region

#Region "Formulario"

#End Region

#Region "FUNCIONES DE LAS ORDENES"

    ''' <summary>
    ''' Writes article and units to one order line: an empty CodArticulo updates only Unidades, so
    ''' an existing article is kept. The master used (raw material or finished product) follows
    ''' _detalleEsMp. On success, focus goes back to the grid of that same kind.
    ''' </summary>
    Private Function ActualizarCodArticulo(ByVal CodLinea As String, ByVal CodArticulo As String, ByVal Unidades As Double) As Boolean
        Dim campos() As String
        Dim valores() As Object
        If CodArticulo <> "" Then
            campos = {"CodArticulo", "Unidades"}
            valores = {CodArticulo, Unidades}
        Else
            campos = {"Unidades"}
            valores = {Unidades}
        End If
        ' For example, with _detalleEsMp True, CodArticulo "" and Unidades 12, only {"Unidades"} =
        ' {12} is sent to OrdenProdMp.Actualizar for CodLinea.
        Dim bien = If(_detalleEsMp, _StrP.OrdenProdMp.Actualizar(CodLinea, campos, valores), _StrP.OrdenProdPt.Actualizar(CodLinea, campos, valores))
        If bien Then
            SW.Util.DarMensaje("OK")
            If _detalleEsMp Then
                GridMp.Focus()
            Else
                GridPt.Focus()
            End If
        Else
            MsgBox("Error actualizando")
        End If
        ' The result is True on both paths; a failed update is reported only through the message
        ' box.
        Return True
    End Function


    ''' <summary>
    ''' Entering the raw-material grid loads the detail panel in raw-material mode.
    ''' </summary>
    Private Sub GridMp_Enter(sender As Object, e As EventArgs) Handles GridMp.Enter
        RellenaDetalle(True)

    End Sub

    ''' <summary>
    ''' Entering the finished-product grid loads the detail in finished-product mode. It also
    ''' rebuilds the order list, whose "current row only" filter reads LArtGen and CondicionDetalle.
    ''' </summary>
    Private Sub GridPt_Enter(sender As Object, e As EventArgs) Handles GridPt.Enter
        RellenaDetalle(False)
        RellenaPedidos()
    End Sub

    ''' <summary>
    ''' Shared by both grids: Enter moves focus to the detail grid, and any exception is discarded.
    ''' </summary>
    Private Sub GridPt_KeyDown(sender As Object, e As KeyEventArgs) Handles GridMp.KeyDown, GridPt.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    GridDetalle.Focus()
            End Select
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Builds a SELECT of article code and name for the general article in LArtGen, optionally
    ''' narrowed by TFamilia and ordered by code. Without a selected line it shows a message and
    ''' returns an empty string. Any extra fields are appended after a comma.
    ''' </summary>
    Private Function SqlSelArticuloDetalle___old(Optional ByVal camposAdicionales As String = "") As String
        If LArtGen.Text = "" Then
            SW.Util.DarMensaje("Seleccione línea")
            Return ""
        End If
        Dim sq As String = "SELECT " & _StrP.CampoCodArticulo & "," & _StrP.CampoNombreArticulo
        If camposAdicionales.Trim <> "" Then sq = sq & "," & camposAdicionales
        sq = sq & " FROM " & _StrP.TablaArticulos
        sq = sq & " WHERE " & _StrP.CampoArtGen & "=" & _StrP.dbE.SQL.PonComillas(LArtGen.Text)
        If TFamilia.Text <> "" Then
            sq = sq & " AND " & _StrP.CampoFamilia & "=" & _StrP.dbE.SQL.PonComillas(TFamilia.Text)
        End If
        sq = sq & " ORDER BY " & _StrP.CampoCodArticulo
        Return sq
    End Function

    ''' <summary>
    ''' Checked shows both split panels; unchecked leaves only Panel2 visible.
    ''' </summary>
    Private Sub ChMostrarFases_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles ChMostrarFases.CheckedChanged
        Try
            If ChMostrarFases.Checked Then
                SplitC1.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Both
            Else
                SplitC1.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Panel2
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Third argument True asks WinImprimir for a preview of the current order; the second argument
    ''' keeps its default.
    ''' </summary>
    Private Sub BBI_VistaPrevia_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_VistaPrevia.ItemClick
        Try
            _StrP.OrdenesProd.WinImprimir(_Codigo, , True)
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same call as the preview, but with False so the order is printed directly.
    ''' </summary>
    Private Sub BBI_Imprimir_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Imprimir.ItemClick
        Try
            _StrP.OrdenesProd.WinImprimir(_Codigo, , False)
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The edit, delete, change and units buttons are enabled only while the detail is shown. Row
    ''' keys built from the PT grid depend on ChMostrarDetalle, as in BPtCambiar.
    ''' </summary>
    Private Sub ChMostrarDetalle_CheckedChanged(sender As Object, e As EventArgs) Handles ChMostrarDetalle.CheckedChanged
        RellenaPt()
        BPtEditar.Enabled = ChMostrarDetalle.Checked
        BPtBorrar.Enabled = ChMostrarDetalle.Checked
        BPtCambiar.Enabled = ChMostrarDetalle.Checked
        BUnidadesPT.Enabled = ChMostrarDetalle.Checked
    End Sub

    ''' <summary>
    ''' Replaces the finished-product detail of the current line with the rows now in the detail
    ''' grid. The existing detail for order, phase, machine and item is deleted first, then
    ''' regenerated from every grid row. Nothing is touched when the grid is empty or the item part
    ''' of the key is not numeric.
    ''' </summary>
    Private Sub BGrabarDetalle_Click(sender As Object, e As EventArgs) Handles BGrabarDetalle.Click
        Try
            If _EsPlantilla Then
                MsgBox("No disponible")
            Else
                Dim clave = CodigoLineaActual(False, True)
                Dim codOrden = SL.Datos.VCad(clave, ",")
                Dim codFase = SL.Datos.VCad(clave, ",")
                Dim codMaquina = SL.Datos.VCad(clave, ",")
                Dim numItem = SL.Datos.VCad(clave, ",")
                Dim filas = _StrGridDetalle.GridV.RowCount
                If filas > 0 And IsNumeric(numItem) Then
                    _StrP.OrdenProdPt.EliminarDetalle(codOrden, codFase, codMaquina, CInt(numItem))
                    ' Upper bound filas - 1 gives one slot per grid row; for example, 3 rows give
                    ' indexes 0 to 2.
                    Dim lCodArticulo(filas - 1) As String
                    Dim lUnidades(filas - 1) As Decimal
                    Dim lCodLote(filas - 1) As String
                    For i = 0 To filas - 1
                        ' Columns are read by position: 0 is the article code, 3 the units and 4
                        ' the lot. Reordering the detail query's columns changes what is saved.
                        Dim dr As DataRow = _StrGridDetalle.GridV.GetDataRow(i)
                        lCodArticulo(i) = dr(0).ToString
                        lUnidades(i) = Extensiones.A_Decimal_O(dr(3))
                        lCodLote(i) = dr(4).ToString
                    Next
                    CType(_MaestroPt, StrTrazaCore.__Core.__Empresa.__Produccion.__OrdenProdPt).GenerarDetalle(codOrden, codFase, codMaquina, CInt(numItem), lCodArticulo, lUnidades, lCodLote)
                    RellenaDetalle(False)
                    GridPt.Focus()
                Else
                    MsgBox("No hay detalle")
                End If
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Empty click handler.
    ''' </summary>
    Private Sub GridPt_Click(sender As Object, e As EventArgs) Handles GridPt.Click

    End Sub


#End Region

#Region "Pedidos"

    ''' <summary>
    ''' Sets both delivery-date bounds to today in short-date format, which makes the range a single
    ''' day.
    ''' </summary>
    Private Sub BFechaEntregaHoy_Click(sender As Object, e As EventArgs) Handles BFechaEntregaHoy.Click
        Try
            TFechaEntregaDesde.Text = Format(Now, "d")
            TFechaEntregaHasta.Text = Format(Now, "d")
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The day-step buttons are shown only when the start is a valid date and both bounds hold the
    ''' same text, i.e. a one-day range. Any error hides them.
    ''' </summary>
    Private Sub TFechaEntregaDesde_EditValueChanged(sender As Object, e As EventArgs) Handles TFechaEntregaHasta.EditValueChanged, TFechaEntregaDesde.EditValueChanged
        Try
            Dim visible = False
            Dim desde As String = TFechaEntregaDesde.Text
            Dim hasta As String = TFechaEntregaHasta.Text
            If IsDate(desde) Then
                If desde = hasta Then visible = True
            End If
            BFechaEntregaMas.Visible = visible
            BFechaEntregaMenos.Visible = visible
        Catch ex As Exception
            BFechaEntregaMas.Visible = False
            BFechaEntregaMenos.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' Builds the WHERE clause for the order list from open orders only (no FECHA_CLOSE date set),
    ''' the delivery-date range and the type, client, family, article and state filters. Aliases C,
    ''' A and L must match the joins in RellenaPedidos.
    ''' </summary>
    Private Function filtroPedidos() As String
        Try
            Dim sWhere = "C.FECHA_CIERRE IS NULL"
            sWhere = sWhere & _StrP.dbE.SQL.CondicionFechas("C.FECHA_ENTREGA", TFechaEntregaDesde.Text, TFechaEntregaHasta.Text, True)
            sWhere = sWhere & _StrP.dbE.SQL.DimeFiltroSucesivo("C", "TIPO_TERCERO", TPedTipoCliente.Text)
            sWhere = sWhere & _StrP.dbE.SQL.DimeFiltroSucesivo("C", "COD_TERCERO", TPedCliente.Text)
            sWhere = sWhere & _StrP.dbE.SQL.DimeFiltroSucesivo("A", "FAMILIA", TPedFamilia.Text)
            sWhere = sWhere & _StrP.dbE.SQL.DimeFiltroSucesivo("L", "COD_ARTICULO", TPedArticulo.Text)
            ' Only the first character of the state combo text is used. For example, a text
            ' starting with "A" filters on L.ESTADO "A".
            Dim estado = CoPedEstado.Text
            If estado <> "" Then
                estado = estado.Substring(0, 1)
                sWhere = sWhere & _StrP.dbE.SQL.DimeFiltroSucesivo("L", "ESTADO", estado)
            End If

            ' With "current row only" checked, orders are limited to articles of the selected
            ' general article. When no general article is selected, only articles with a null
            ' general article are listed.
            If ChPedVerSoloFilaActual.Checked Then
                If LArtGen.Text = "" Then
                    sWhere = sWhere & " AND A." & _StrP.CampoArtGen & " IS NULL"
                Else
                    sWhere = sWhere & " AND A." & _StrP.CampoArtGen & "=" & _StrP.dbE.SQL.PonComillas(LArtGen.Text)
                End If
            End If
            Return sWhere
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            ' On error the condition "0 > 1" is returned, so the query still runs and simply
            ' yields no rows.
            Return "0 > 1"
        End Try

    End Function

    Private Sub BRehacerListaPed_Click(sender As Object, e As EventArgs) Handles BRehacerListaPed.Click
        RellenaPedidos()
    End Sub

    ''' <summary>
    ''' Fills the order-line grid unless the form is a template, creating the grid manager on first
    ''' use. The column aliases ("Cód.pedido", "Línea", "UdPedido", "UdAsociadas" and the others)
    ''' are the names that BCalcularUnidades and BAsignarPed read back from the selection.
    ''' </summary>
    Private Function RellenaPedidos() As Boolean
        Try
            If _EsPlantilla Then
                Return True
            End If
            If _StrGridPedidos Is Nothing Then _StrGridPedidos = New StrDX.XtraGridManager(GridPedidos, _StrP.dbE, "OrdenPedidos")
            Dim sq = "SELECT"
            sq = sq & " C.COD_PEDIDO [Cód.pedido],L.SIGES_NMLINEA [Línea],C.COD_TERCERO [Cód.cliente],C.TIPO_TERCERO TipoCliente"
            sq = sq & ",C.COD_CENTRO [Cód.centro],NOMBRE_TERCERO NombreCliente, NOMBRE_CENTRO NombreCentro"
            sq = sq & ",C.FECHA_ENTREGA FechaEntrega"
            sq = sq & ",L.COD_ARTICULO [Cód.artículo],L.Concepto,L.UDS UdPedido,L.PESO kgPedido"
            ' UdPteProduccion is computed as planned minus associated units; for example, 50
            ' planned and 20 associated gives 30.
            sq = sq & ",L.UdPrevistas,A.PESO_MEDIO PesoMedio,L.UdAsociadas,L.UdPrevistas-L.UdAsociadas UdPteProduccion"
            sq = sq & " FROM TB_PEDIDOS C"
            sq = sq & " JOIN TB_ELEM_PEDIDO L ON L.COD_PEDIDO=C.COD_PEDIDO"
            sq = sq & " LEFT JOIN ARTICULOS A ON A.COD_ARTICULO=L.COD_ARTICULO"
            ' The join to P_OrdenProdPt is added only when the "current row only" box is checked
            ' and CondicionDetalle returns a condition.
            If ChPedVerSoloFilaActual.Checked Then
                Dim condDet = CondicionDetalle(False)
                If condDet <> "" Then sq = sq & " LEFT JOIN P_OrdenProdPt OL ON " & CondicionDetalle(False)
            End If
            sq = sq & " WHERE " & filtroPedidos()
            If _StrGridPedidos.RellenaLista(sq) Then Return True
            Return False
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sets planned units on each selected order line and saves them with an UPDATE keyed by order
    ''' code and line number. Planned units start as the ordered units. Only when those are zero are
    ''' they derived as ordered kg divided by the article's average weight, with the user asked for
    ''' a weight when the stored one is zero.
    ''' </summary>
    Private Sub BCalcularUnidades_Click(sender As Object, e As EventArgs) Handles BCalcularUnidades.Click
        Try
            Dim tb = _StrGridPedidos.Seleccion
            If tb IsNot Nothing AndAlso tb.Rows.Count > 0 Then
                For Each dr As DataRow In tb.Rows
                    Dim CodPedido = dr("Cód.pedido").ToString
                    Dim CodLinea = Extensiones.A_Integer_O(dr("Línea"))
                    Dim CodArticulo = dr("Cód.artículo").ToString
                    Dim UdPedido = Extensiones.A_Double_O(dr("UdPedido"))
                    Dim kgPedido = Extensiones.A_Double_O(dr("kgPedido"))
                    Dim UdPrevistas = Extensiones.A_Double_O(dr("UdPrevistas"))
                    UdPrevistas = UdPedido
                    If UdPrevistas = 0 Then
                        Dim PesoMedio = _StrP.dbE.DimeValorCampo("SELECT PESO_MEDIO FROM " & _StrP.TablaArticulos & " WHERE COD_ARTICULO=" & _StrP.dbE.SQL.PonComillas(CodArticulo))
                        If PesoMedio <> "" AndAlso IsNumeric(PesoMedio) Then
                            Dim peso As Double = CDbl(PesoMedio)
                            If peso = 0 Then
                                ' The value typed at the prompt is read back from PesoMedio. A
                                ' non-numeric entry makes CDbl throw, which ends the loop and
                                ' shows the error; rows already updated stay updated.
                                If SW.Util.StrInputBox("Peso medio del artículo " & CodArticulo, PesoMedio, True, False, "", False, False, False, False) Then
                                    peso = CDbl(PesoMedio)
                                End If
                            End If
                            If peso <> 0 Then
                                ' CInt rounds to the nearest integer, with halves going to even.
                                ' For example, 125 kg at 2.5 gives 50, and 10 kg at 4 gives 2.
                                UdPrevistas = CInt(kgPedido / peso)
                            End If
                        End If
                    End If

                    Dim sq = "UPDATE TB_ELEM_PEDIDO SET UdPrevistas=" & _StrP.dbE.SQL.A_Numero(UdPrevistas)
                    sq = sq & " WHERE COD_PEDIDO=" & _StrP.dbE.SQL.PonComillas(CodPedido)
                    sq = sq & " AND SIGES_NMLINEA=" & CodLinea.ToString
                    _StrP.dbE.EjecutarSql(sq)
                Next
                ' Refill once after all rows so the grid shows the new planned and pending units.
                RellenaPedidos()
            Else
                MsgBox("Seleccione antes las líneas de pedido")
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' For each selected order line, asks how many units to assign to the current finished-product
    ''' line. A nonzero answer adds a detail record tagged "Expedicion" that carries the order, line
    ''' and client, then raises UdAsociadas on the order line. Empty, non-numeric or zero answers
    ''' skip that row.
    ''' </summary>
    Private Sub BAsignarPed_Click(sender As Object, e As EventArgs) Handles BAsignarPed.Click
        Try
            Dim tb = _StrGridPedidos.Seleccion
            If tb IsNot Nothing AndAlso tb.Rows.Count > 0 Then
                For Each dr As DataRow In tb.Rows
                    Dim CodPedido = dr("Cód.pedido").ToString
                    Dim CodLinea = Extensiones.A_Integer_O(dr("Línea"))
                    Dim CodCliente = dr("Cód.cliente").ToString
                    Dim CodArticulo = dr("Cód.artículo").ToString
                    Dim UdPedido = Extensiones.A_Double_O(dr("UdPedido"))
                    Dim kgPedido = Extensiones.A_Double_O(dr("kgPedido"))
                    Dim UdPrevistas = Extensiones.A_Double_O(dr("UdPrevistas"))
                    Dim PesoMedio = Extensiones.A_Double_O(dr("PesoMedio"))
                    Dim UdAsociadas = Extensiones.A_Double_O(dr("UdAsociadas"))
                    Dim UdPteProduccion = Extensiones.A_Double_O(dr("UdPteProduccion"))
                    Dim ud = InputBox("Unidades a asignar: Artículo:" & CodArticulo)
                    If ud <> "" AndAlso IsNumeric(ud) Then
                        ' CInt rounds decimal input, so "2.6" assigns 3. A negative number also
                        ' passes the nonzero check and lowers UdAsociadas.
                        Dim udAsignadas = CInt(ud)
                        If udAsignadas <> 0 Then
                            Dim clave = CodigoLineaActual(False, True)
                            Dim codOrden = SL.Datos.VCad(clave, ",")
                            Dim codFase = SL.Datos.VCad(clave, ",")
                            Dim codMaquina = SL.Datos.VCad(clave, ",")
                            Dim item = SL.Datos.VCad(clave, ",")
                            CType(_MaestroPt, StrTrazaCore.__Core.__Empresa.__Produccion.__OrdenProdPt).GenerarDetalle(codOrden, codFase, codMaquina, CInt(item), {CodArticulo}, {udAsignadas}, {""}, {"Expedicion"}, {CodPedido}, {CodLinea}, {CodCliente})
                            ' The new total uses UdAsociadas as loaded in the grid. For example,
                            ' 20 already associated plus 5 entered stores 25.
                            Dim sq = "UPDATE TB_ELEM_PEDIDO SET UdAsociadas=" & _StrP.dbE.SQL.A_Numero(UdAsociadas + udAsignadas)
                            sq = sq & " WHERE COD_PEDIDO=" & _StrP.dbE.SQL.PonComillas(CodPedido)
                            sq = sq & " AND SIGES_NMLINEA=" & CodLinea.ToString
                            _StrP.dbE.EjecutarSql(sq)

                        End If
                    End If
                Next
                ' Both the order list and the detail are refilled, because each assignment changes
                ' both.
                RellenaPedidos()
                RellenaListaDetalle(False)
            Else
                MsgBox("Seleccione antes las líneas de pedido")
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try

    End Sub


#End Region

#Region "PRODUCTO TERMINADO"
    ''' <summary>
    ''' Adds an article picked from a selection grid, limited to active articles (not blocked and
    ''' not annulled) and, when set, to the selected general article. The entered units are added as
    ''' a new detail record with an empty lot on the current line. Cancelling the picker or the
    ''' units prompt adds nothing.
    ''' </summary>
    Private Sub BNuevo_Click(sender As Object, e As EventArgs) Handles BNuevo.Click
        Try

            Dim sq = "SELECT COD_ARTICULO, NOMBRE FROM ARTICULOS WHERE FECHA_BLOQUEO IS NULL AND FECHAANULACION IS NULL"
            If LArtGen.Text <> "" Then
                sq = sq & " AND ARTGEN=" & _StrP.dbE.SQL.PonComillas(LArtGen.Text)
            End If
            Dim art As DataRow = Nothing
            Dim tbSel = StrDX.XtraGridManager.MostrarGrid_Seleccion("Seleccione artículo", _StrP.dbE, sq, "", False, "Articulos", "Defecto", False, Nothing, art)
            If art IsNot Nothing Then
                Dim ud = ""
                Dim cod = art(0).ToString
                If SW.Util.StrInputBox("Unidades del artículo " & cod, ud, True, False, "", False, False, False, False) Then
                    ' CInt makes the units a whole number before they are stored as Decimal. A
                    ' non-numeric entry throws and is shown by the handler.
                    Dim udAsignadas As Decimal = CInt(ud)
                    Dim clave = CodigoLineaActual(False, True)
                    Dim codOrden = SL.Datos.VCad(clave, ",")
                    Dim codFase = SL.Datos.VCad(clave, ",")
                    Dim codMaquina = SL.Datos.VCad(clave, ",")
                    Dim item = SL.Datos.VCad(clave, ",")
                    CType(_MaestroPt, StrTrazaCore.__Core.__Empresa.__Produccion.__OrdenProdPt).GenerarDetalle(codOrden, codFase, codMaquina, CInt(item), {cod}, {udAsignadas}, {""})
                    RellenaListaDetalle(False)
                End If
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try

    End Sub

    Private Sub BCanalesMP_Click(sender As Object, e As EventArgs) Handles BCanalesMP.Click
        Try

            ' Opens the channel selection dialog modally for the current order, with today's short
            ' date.
            Dim frm As New FSeleccionCanalesSGI(_StrP, Format(Now, "d"), _Codigo)
            frm.ShowDialog()
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The detail list is refilled only when the family dialog is confirmed with OK.
    ''' </summary>
    Private Sub BFamilia_Click(sender As Object, e As EventArgs) Handles BFamilia.Click
        Try
            If _StrP.Core.Empresa.Familias.WinPantallaSeleccionar(TFamilia) = DialogResult.OK Then
                RellenaListaDetalle(False)
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one field of the user's choice (default "Familia") with one value on every selected
    ''' finished-product row, then reports how many updates succeeded. Each row's key follows the
    ''' current detail setting, so the same selection targets different records depending on whether
    ''' the detail is shown.
    ''' </summary>
    Private Sub BPtCambiar_Click(sender As Object, e As EventArgs) Handles BPtCambiar.Click
        Try
            Dim tbSel = _StrGridPT.Seleccion
            If tbSel Is Nothing OrElse tbSel.Rows.Count = 0 Then
                SW.Util.DarMensaje("No hay selección")
            Else
                Dim campo = "Familia"
                If SW.Util.StrInputBox("Campo que desea cambiar:", campo, False, False, "", False, False, False, False) Then
                    Dim valor As String = ""
                    If SW.Util.StrInputBox("Valor:", valor, False, False, "", False, False, False, False) Then
                        Dim nfil As Integer = 0
                        For Each dr As DataRow In tbSel.Rows
                            Dim CodLinea = CodigoLinea(dr, False, ChMostrarDetalle.Checked)
                            If _MaestroPt.Actualizar(CodLinea, {campo}, {valor}) Then
                                nfil += 1
                            End If
                        Next
                        SW.Util.DarMensaje(nfil & " registros actualizados")
                        RellenaPt()
                    End If
                End If
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Showing or hiding zero-unit lines changes the PT query, so the grid is refilled.
    ''' </summary>
    Private Sub ChMostrarLineasCero_CheckedChanged(sender As Object, e As EventArgs) Handles ChMostrarLineasCero.CheckedChanged
        RellenaPt()

    End Sub

    ''' <summary>
    ''' The general-article option for raw materials also changes the PT list, so the grid is
    ''' refilled.
    ''' </summary>
    Private Sub ChArtGenMP_CheckedChanged(sender As Object, e As EventArgs) Handles ChArtGenMP.CheckedChanged
        RellenaPt()

    End Sub
#End Region

    ''' <summary>
    ''' The header can be edited only once the order has a code. The form is then reloaded with
    ''' Rellenar to show the edited values.
    ''' </summary>
    Private Sub BBI_EditarCabecera_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_EditarCabecera.ItemClick
        Try
            If _Codigo = "" Then
                SW.Util.DarMensaje("No disponible hasta que esté grabado el registro")
            Else
                _Maestro.WinPantallaEditar(_Codigo)
                Rellenar()
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clones the current order under a fresh code from NuevoCodigo; a non-Nothing result from
    ''' WinClonar counts as success. If the user opens the new order, its editor is shown and this
    ''' form closes.
    ''' </summary>
    Private Sub BBI_ClonarOrden_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ClonarOrden.ItemClick
        Try
            If _Codigo = "" Then
                MsgBox("No hay orden para clonar")
            Else
                Dim codigo = _Maestro.NuevoCodigo
                If _Maestro.WinClonar(_Codigo, codigo) IsNot Nothing Then
                    If MsgBox("¿Desea abrir la nueva orden " & codigo & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        _Maestro.WinPantallaEditar(codigo, "")
                        Me.Close()
                    End If

                End If
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

End Class
