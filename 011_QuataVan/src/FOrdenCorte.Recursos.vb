' Handlers and helpers behind the production-order form's grids. They reorder detail lines and
' work centres, reassign production lines or resources, compute planned times and generate work
' orders. Most buttons take the selected rows of a grid, or re-query P_OrdenProdPT with a WHERE
' clause built by FiltroResumen. They pass those rows to the FAsignarAOrdenPT dialog or a _StrP
' method, then refill the affected grid through RellenarLineas, RellenarTiempos,
' RellenarAgrupacion or Rellenar. All of them share _StrP and the current order code _OrdenProd.
' Work-order generation needs MarcarLineaOt to mark the rows with Linea_OT=-1 before GenerarOTs is
' called.
Imports SW.Util
Imports SL
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraBars
Imports SW
Imports DevExpress.Data
Imports StrExtensiones
Imports StrDX

Partial Public Class FOrdenCorte
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Returns the sorted columns' field names, comma-joined in sort order, taking
    ''' FieldNameSortGroup over FieldName and skipping columns where both are empty. The ByRef flag
    ''' is only ever set to True and never reset, so callers pass it in as False. Example: sorted by
    ''' Orden ascending and then Linea descending gives "Orden,Linea" with hayDescendente True.
    ''' </summary>
    Private Function ColumnasOrden(grid As XtraGridManager, Optional ByRef hayDescendente As Boolean = False) As String
        If grid.GridV.SortedColumns Is Nothing Then Return ""

        Dim res As String = ""
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In grid.GridV.SortedColumns
            Dim campo As String = col.FieldNameSortGroup
            If campo = "" Then campo = col.FieldName
            If campo <> "" Then
                If res <> "" Then res &= ","
                res &= campo
            End If
            ' Descending is checked even for a column skipped for having no field name, so such a
            ' column still sets the flag.
            If col.SortOrder = ColumnSortOrder.Descending Then hayDescendente = True
        Next
        Return res
    End Function

    ''' <summary>
    ''' Moves the focused line one step up (reducir True, previous row handle) or down (next row
    ''' handle) by changing its Orden relative to the neighbour row's Orden. The grid must be
    ''' unsorted or sorted ascending by ORDEN alone, otherwise row handles would not follow Orden.
    ''' </summary>
    Private Function CambiarOrdenDetalle(grid As XtraGridManager, reducir As Boolean) As Boolean
        Try
            Dim descendente As Boolean = False
            ' ToUpper lets "Orden" match "ORDEN". An empty string means no sort and is accepted
            ' too.
            Dim columnas As String = ColumnasOrden(grid, descendente).ToUpper
            Select Case columnas
                Case "", "ORDEN"
                    If descendente Then
                        MsgBox("El orden debe ser ASCENDENTE")
                        Return False
                    End If
                Case Else
                    MsgBox("Debe ordenar el listado por la columna ORDEN para poder cambiar la ordenación")
                    Return False
            End Select

            Dim codActual As String = CodigoLineaActual(grid)
            If codActual = "" Then Return False

            Try
                Dim incremento As Integer = If(reducir, -1, 1)
                Dim rowActual As Integer = grid.GridV.FocusedRowHandle
                Dim viejoRowActual As Integer = rowActual
                Dim codFinLinea As String = ""

                'Primero me cargo lo que hubiese seleccionado (el grid no lo está porque la selección se ha perdido)
                grid.GridV.FocusedRowHandle = rowActual + incremento
                ' Focus and selection move to the neighbour row, so the next CodigoLineaActual
                ' call returns the neighbour's code. The error branch below puts them back.
                grid.GridV.CancelSelection()
                grid.GridV.SelectRow(rowActual + incremento)
                grid.GridV.UnselectRow(viejoRowActual)

                codFinLinea = CodigoLineaActual(grid)
                Dim ordenActual As Integer = Extensiones.A_Integer_O(_StrP.OrdenProdPt.ValorCampo(codActual, "Orden", False))
                Dim ordenFin As Integer = Extensiones.A_Integer_O(_StrP.OrdenProdPt.ValorCampo(codFinLinea, "Orden", False))

                ' Example moving down: current Orden 5 and neighbour 7 satisfy 5<7, so the line
                ' gets 7. With both at 5 it takes the equal branch and becomes 6, or 4 when moving
                ' up. Current 7 and neighbour 5 while moving down falls to the error branch.
                If (ordenActual < ordenFin And Not reducir) OrElse (ordenActual > ordenFin And reducir) Then
                    'Los dos están en distinto orden, con que lo cambio es suficiente
                    _StrP.OrdenProdPt.CambiarOrden(codActual, reducir, ordenFin)
                ElseIf ordenActual = ordenFin Then
                    'Si están en el mismo, cambio a ordenFin-1 o +1 según la dirección
                    If reducir Then
                        ordenActual = ordenFin - 1
                    Else
                        ordenActual = ordenFin + 1
                    End If
                    _StrP.OrdenProdPt.CambiarOrden(codActual, reducir, ordenActual)
                Else
                    ' Undoes the focus and selection move made above, so the grid ends as it was
                    ' before the click.
                    DarMensaje("Ordenación incorrecta")
                    grid.GridV.FocusedRowHandle = viejoRowActual
                    grid.GridV.CancelSelection()
                    grid.GridV.SelectRow(viejoRowActual)
                    grid.GridV.UnselectRow(rowActual + incremento)
                    Return False
                End If

            Catch ex As Exception
                ' An exception in the reorder is only shown; execution continues to the refill
                ' below and the function still returns True.
                MostrarError(ex)
            End Try

            ' Only the lines and times grids are refilled; any other grid passed in keeps its
            ' current rows.
            If grid Is _strGridLineas Then
                RellenarLineas()
            ElseIf grid Is _strGridTiempos Then
                RellenarTiempos()
            End If
            Return True
        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The up button passes subir True; the down button handler below passes False.
    ''' </summary>
    Private Sub BOrdenSubir_Click(sender As Object, e As EventArgs) Handles BOrdenSubir.Click
        CambiarOrdenCentro(True)
    End Sub

    ''' <summary>
    ''' Takes the first column of the focused row in _strGridOrden as an integer code. It asks
    ''' AsignarOrdenCentro to move that code up or down within the current order, and refills the
    ''' whole form only when that call returns True.
    ''' </summary>
    Private Function CambiarOrdenCentro(subir As Boolean) As Boolean
        Try
            Dim dr As DataRow = _strGridOrden.FilaActual
            If dr Is Nothing Then Return False

            Dim codigo As Integer = Extensiones.A_Integer_O(dr(0))
            If _StrP.OrdenesProd.AsignarOrdenCentro(_OrdenProd, subir, codigo) Then
                Rellenar()
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function

    Private Sub BOrdenBajar_Click(sender As Object, e As EventArgs) Handles BOrdenBajar.Click
        CambiarOrdenCentro(False)
    End Sub

    ''' <summary>
    ''' Every grouping checkbox shares this handler. The summary grid is emptied first so rows from
    ''' the previous grouping don't stay next to the new ones, and only when the grid exists.
    ''' </summary>
    Private Sub ChResumenPorArticulo_CheckedChanged(sender As Object, e As EventArgs) Handles _
           ChAgruparPorArticulo.CheckedChanged, ChAgruparPorCentro.CheckedChanged, ChAgruparPorCliente.CheckedChanged,
           ChAgruparPorTipoCliente.CheckedChanged, ChAgruparPorFechaProd.CheckedChanged, ChAgruparPorEstado.CheckedChanged,
           ChAgruparPorFechaEntrega.CheckedChanged, ChAgruparPorLineaProd.CheckedChanged, ChAgruparPorOrigen.CheckedChanged,
           ChAgruparPorOP.CheckedChanged, ChAgruparPorOT.CheckedChanged
        Try
            If _strGridResumen IsNot Nothing Then _strGridResumen.VaciarLista()
            RellenarAgrupacion()
        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    Private Sub BAsignarLineaProd_Click(sender As Object, e As EventArgs) Handles BAsignarLineaProd.Click
        Try
            Dim selección As DataTable = _strGridLineas.Seleccion
            ' The dialog needs at least one selected row; the lines grid is refilled only when it
            ' closes with OK.
            If selección Is Nothing OrElse selección.Rows.Count = 0 Then
                MsgBox("Seleccione antes las referencias")
                Exit Sub
            End If

            Dim fp As New FAsignarAOrdenPT(FAsignarAOrdenPT.tiposAsignaciones.Linea, _StrP, selección)
            If fp.ShowDialog = DialogResult.OK Then RellenarLineas()

        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a WHERE clause on P_OrdenProdPT that matches the detail rows one summary row stands
    ''' for. It always restricts to the current order and adds one equality per checked grouping
    ''' checkbox, using that row's value passed through PonComillas. Example: with Artículo and
    ''' Cliente checked the result is OrdenProd=&lt;order&gt; AND CodArticulo=&lt;row's article&gt;
    ''' AND Cliente=&lt;row's client&gt;. The result is never empty.
    ''' </summary>
    Private Function FiltroResumen(dr As DataRow) As String
        Dim where As String = "OrdenProd=" & _StrP.dbE.SQL.PonComillas(_OrdenProd)

        If ChAgruparPorOrigen.Checked Then
            Dim OrigenDR As String = dr("Origen").ToString
            where &= " AND Origen=" & _StrP.dbE.SQL.PonComillas(OrigenDR)
        End If

        If ChAgruparPorFechaEntrega.Checked Then
            ' A value that isn't a date, DBNull included, becomes IS NULL so the group of rows
            ' without a delivery date still matches.
            If IsDate(dr("FechaEntrega")) Then
                Dim fechaEntrega As Date = CDate(dr("FechaEntrega"))
                where &= " AND FechaEntrega=" & _StrP.dbE.SQL.A_Fecha(fechaEntrega)
            Else
                where &= " AND FechaEntrega IS NULL"
            End If
        End If

        If ChAgruparPorFechaProd.Checked Then
            ' The production date is the order's (P_OrdenProd.Fecha), as the summary groups it.
            If IsDate(dr("FechaProduccion")) Then
                Dim fechaProd As Date = CDate(dr("FechaProduccion"))
                where &= " AND OrdenProd IN (SELECT OrdenProd FROM P_OrdenProd WHERE Fecha=" & _StrP.dbE.SQL.A_Fecha(fechaProd) & ")"
            Else
                where &= " AND OrdenProd IN (SELECT OrdenProd FROM P_OrdenProd WHERE Fecha IS NULL)"
            End If
        End If

        If ChAgruparPorArticulo.Checked Then
            ' ToString turns DBNull into an empty string, so in this and the following text
            ' filters a null value is compared as equal to an empty string, not IS NULL.
            Dim codArticulo As String = dr("CodArticulo").ToString
            where &= " AND CodArticulo=" & _StrP.dbE.SQL.PonComillas(codArticulo)
        End If

        If ChAgruparPorTipoCliente.Checked Then
            Dim TipoCliente As String = dr("TipoCliente").ToString
            where &= " AND TipoCliente=" & _StrP.dbE.SQL.PonComillas(TipoCliente)
        End If

        If ChAgruparPorCliente.Checked Then
            Dim Cliente As String = dr("Cliente").ToString
            where &= " AND Cliente=" & _StrP.dbE.SQL.PonComillas(Cliente)
        End If

        If ChAgruparPorCentro.Checked Then
            Dim Centro As String = dr("Centro").ToString
            where &= " AND Centro=" & _StrP.dbE.SQL.PonComillas(Centro)
        End If

        If ChAgruparPorLineaProd.Checked Then
            Dim lineaProd As String = dr("LineaProduccion").ToString
            where &= " AND LineaProduccion=" & _StrP.dbE.SQL.PonComillas(lineaProd)
        End If

        If ChAgruparPorOT.Checked Then
            Dim OrdenT As String = dr("OrdenTrabajo").ToString
            where &= " AND OrdenTrabajo=" & _StrP.dbE.SQL.PonComillas(OrdenT)
        End If

        If ChAgruparPorEstado.Checked Then
            Dim estado As String = dr("Estado").ToString
            where &= " AND Estado=" & _StrP.dbE.SQL.PonComillas(estado)
        End If

        Return where
    End Function

    ''' <summary>
    ''' Each selected summary row contributes one parenthesised FiltroResumen term joined with OR.
    ''' The detail rows of P_OrdenProdPT matching any term are re-queried and handed to the dialog
    ''' in Linea mode.
    ''' </summary>
    Private Sub BResumenAsignarLineaProd_Click(sender As Object, e As EventArgs) Handles BResumenAsignarLineaProd.Click
        Try
            Dim selección As DataTable = _strGridResumen.Seleccion
            If selección Is Nothing OrElse selección.Rows.Count = 0 Then
                MsgBox("Seleccione los registros a actualizar")
                Exit Sub
            End If

            Dim where As String = ""
            For Each dr As DataRow In selección.Rows
                Dim wherelinea As String = FiltroResumen(dr)
                If wherelinea <> "" Then
                    where &= " OR (" & wherelinea & ")"
                End If
            Next
            If where = "" Then
                Exit Sub
            Else
                ' Substring(4) drops the leading " OR " of the first term: " OR (a) OR (b)"
                ' becomes "(a) OR (b)".
                where = where.Substring(4)
            End If

            Dim sql As String = "SELECT * FROM P_OrdenProdPT P"
            sql &= " WHERE " & where

            Dim dt As DataTable = _StrP.dbE.DataTable(sql)

            ' If the query finds no detail rows, the handler ends with no message.
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Sub

            Dim fp As New FAsignarAOrdenPT(FAsignarAOrdenPT.tiposAsignaciones.Linea, _StrP, dt)
            If fp.ShowDialog = DialogResult.OK Then RellenarAgrupacion()

        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Assigns default production lines to the whole current order. The count from OrdenProdPt is
    ''' shown and the lines grid refilled only when mostrarMensaje is True and the count is not
    ''' zero. The return value reflects only whether an exception occurred, not the count.
    ''' </summary>
    Private Function AsignarLineaProduccionDefecto(Optional mostrarMensaje As Boolean = False) As Boolean
        Try
            Dim ret As Integer = _StrP.OrdenProdPt.AsignarLineaProduccionDefecto(_OrdenProd, Nothing)
            If mostrarMensaje Then
                DarMensaje("OK: " & ret)
                If ret <> 0 Then RellenarLineas()
            End If
            Return True
        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as above, but for default resources through _StrP itself.
    ''' </summary>
    Private Function AsignarRecursosDefecto(Optional mostrarMensaje As Boolean = False) As Boolean
        Try
            Dim ret As Integer = _StrP.AsignarRecursosDefecto(_OrdenProd, Nothing)
            If mostrarMensaje Then
                DarMensaje("OK: " & ret)
                If ret <> 0 Then RellenarLineas()
            End If
            Return True
        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the filter exactly like the line assignment from the summary, but opens the dialog in
    ''' Recurso mode.
    ''' </summary>
    Private Sub BAsignarRecursos_Click(sender As Object, e As EventArgs) Handles BAsignarRecursos.Click
        Try
            Dim selección As DataTable = _strGridResumen.Seleccion
            If selección Is Nothing OrElse selección.Rows.Count = 0 Then
                MsgBox("Seleccione los registros a actualizar")
                Exit Sub
            End If

            Dim where As String = ""
            For Each dr As DataRow In selección.Rows
                Dim wherelinea As String = FiltroResumen(dr)
                If wherelinea <> "" Then
                    where &= " OR (" & wherelinea & ")"
                End If
            Next
            If where = "" Then
                Exit Sub
            Else
                where = where.Substring(4)
            End If

            Dim sql As String = "SELECT * FROM P_OrdenProdPT P"
            sql &= " WHERE " & where

            Dim dt As DataTable = _StrP.dbE.DataTable(sql)

            If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Sub

            Dim fp As New FAsignarAOrdenPT(FAsignarAOrdenPT.tiposAsignaciones.Recurso, _StrP, dt)
            If fp.ShowDialog = DialogResult.OK Then RellenarAgrupacion()

        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Looks for an order for the client and centre that has a line for the article or has no lines
    ''' at all. It fills the ByRef order code and line number from the first row returned. When
    ''' nothing is found or an exception occurs it returns False and leaves the ByRef values as
    ''' passed.
    ''' </summary>
    Private Function ExistePedido(codCliente As String, codCentro As String, codArticulo As String, Optional ByRef codPedido As String = "", Optional ByRef lineaPedido As Integer = 0) As Boolean
        Try
            Dim sql As String = "SELECT C.COD_PEDIDO,L.SIGES_NMLINEA"
            sql &= " FROM TB_PEDIDOS C LEFT JOIN TB_ELEM_PEDIDO L ON C.COD_PEDIDO=L.COD_PEDIDO"
            sql &= " WHERE C.COD_TERCERO=" & _StrP.dbE.SQL.PonComillas(codCliente)
            sql &= " AND C.COD_CENTRO=" & _StrP.dbE.SQL.PonComillas(codCentro)
            ' With the LEFT JOIN, an order without detail lines yields L.COD_ARTICULO NULL, which
            ' the IS NULL alternative accepts.
            sql &= " AND (L.COD_ARTICULO=" & _StrP.dbE.SQL.PonComillas(codArticulo) & " OR L.COD_ARTICULO IS NULL)"

            Dim dr As DataRow = _StrP.dbE.DimeDataRow(sql)
            If dr Is Nothing Then Return False
            codPedido = dr(0).ToString
            lineaPedido = Extensiones.A_Integer_O(dr(1))
            Return True
        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function

    Private Sub BBI_AplicarOrdenacion_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBI_AplicarOrdenacion.ItemClick
        Try
            If _
                MsgBox(
                    "¿Está seguro? Se perderá el orden que está actualmente, excepto en los elementos que ya están asignados a una OT.",
                    MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

            ' The form is refilled only on success; on failure only a message is shown and the
            ' grids keep their old contents.
            If _StrP.OrdenProdPt.AplicarSecuenciaTipo(_OrdenProd) Then
                DarMensaje("OK")
                Rellenar()
            Else
                MsgBox("Hubo errores aplicando la ordenacion")
            End If
        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Zone or shift changes only set the _hayCambios flag; nothing is saved here.
    ''' </summary>
    Private Sub SL_ZonaProd_EditValueChanged(sender As Object, e As EventArgs) Handles SL_ZonaProd.EditValueChanged,
            SL_TurnoProd.EditValueChanged
        _hayCambios = True
    End Sub

    ''' <summary>
    ''' Loads the selected line's MinutosCambioRef into the changeover box, or blanks it when no
    ''' line is chosen. The times grid is then refilled either way.
    ''' </summary>
    Private Sub SL_LineaProd_EditValueChanged(sender As Object, e As EventArgs) Handles SL_LineaProd.EditValueChanged
        Try
            Dim codLinea As String = SL_LineaProd.Text
            If String.IsNullOrWhiteSpace(codLinea) Then
                TMinutosCambioRef.Text = ""
            Else
                TMinutosCambioRef.Text = _StrP.Core.Empresa.ProduccionLineas.ValorCampo(codLinea, "MinutosCambioRef", False).ToString
            End If
            RellenarTiempos()
        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    Private Sub BCambiarRecursos_Click(sender As Object, e As EventArgs) Handles BCambiarRecursos.Click
        Try
            Dim selección As DataTable = _strGridTiempos.Seleccion
            If selección Is Nothing OrElse selección.Rows.Count = 0 Then
                MsgBox("Seleccione antes las referencias")
                Exit Sub
            End If

            Dim fp As New FAsignarAOrdenPT(FAsignarAOrdenPT.tiposAsignaciones.Recurso, _StrP, selección)
            ' On OK both the lines and times grids are refilled.
            If fp.ShowDialog = DialogResult.OK Then
                RellenarLineas()
                RellenarTiempos()
            End If

        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Needs a production line and a start time. minCambioRef comes from the changeover box text
    ''' through A_Integer. The computation is limited to rows of the current order on that line.
    ''' </summary>
    Private Sub BCalcularTiempos_Click(sender As Object, e As EventArgs) Handles BCalcularTiempos.Click
        Try
            Dim codLinea As String = Extensiones.A_Texto_O(SL_LineaProd.EditValue)
            If codLinea = "" Then
                DarMensaje("Seleccione antes la línea de producción")
                Exit Sub
            End If
            Dim horaInicio As String = THoraInicio.Text
            Dim minCambioRef As Integer = TMinutosCambioRef.Text.A_Integer
            If horaInicio = "" Then
                MsgBox("Indique antes la hora de inicio")
                Exit Sub
            End If

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Dim where As String = "OPT.OrdenProd=" & _StrP.dbE.SQL.PonComillas(_OrdenProd)
            where &= "AND OPT.LineaProduccion=" & _StrP.dbE.SQL.PonComillas(codLinea)
            ' The times grid is refilled whether the computation reports success or errors.
            If _StrP.OrdenesProd.CalcularHorasPrevistas(where, horaInicio, minCambioRef) Then
                DarMensaje("OK")
            Else
                DarMensaje("Hubo errores")
            End If

            RellenarTiempos()
        Catch ex As Exception
            MostrarError(ex)
        Finally
            ' Finally runs on every path, the early exits before the wait cursor was set included.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub BTiemposAumentarOrden_Click(sender As Object, e As EventArgs) Handles BTiemposAumentarOrden.Click
        ' "Aumentar" means moving to the next row, so reducir is False; the reduce button below
        ' moves to the previous row.
        CambiarOrdenDetalle(_strGridTiempos, False)
    End Sub

    Private Sub BTiemposReducirOrden_Click(sender As Object, e As EventArgs) Handles BTiemposReducirOrden.Click
        CambiarOrdenDetalle(_strGridTiempos, True)
    End Sub

    ''' <summary>
    ''' The button on the start-time box fills it with the HoraInicio of the chosen shift.
    ''' </summary>
    Private Sub THoraInicio_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles THoraInicio.ButtonClick
        Try
            Dim codTurno As String = Extensiones.A_Texto_O(SL_TurnoProd.EditValue)
            If codTurno = "" Then
                DarMensaje("No hay turno")
                Exit Sub
            End If
            THoraInicio.Text = _StrP.Core.Empresa.ProduccionTurnos.ValorCampo(codTurno, "HoraInicio", False).ToString
        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    Private Sub BTiemposCambiarLineaProd_Click(sender As Object, e As EventArgs) Handles BTiemposCambiarLineaProd.Click
        Try
            Dim selección As DataTable = _strGridTiempos.Seleccion
            If selección Is Nothing OrElse selección.Rows.Count = 0 Then
                MsgBox("Seleccione antes las referencias")
                Exit Sub
            End If

            Dim fp As New FAsignarAOrdenPT(FAsignarAOrdenPT.tiposAsignaciones.Linea, _StrP, selección)
            ' Only the times grid is refilled here, unlike the resource change, which refills both
            ' grids.
            If fp.ShowDialog = DialogResult.OK Then RellenarTiempos()

        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears every Linea_OT=-1 mark in the table, with no order filter, then marks the eligible
    ''' selected rows with -1. Rows in a state other than Inicio, or that already have an OT, are
    ''' logged and left unmarked. Returns True only if at least one row was marked and none was
    ''' rejected. Example: three rows with one already on an OT give two marks but False, and those
    ''' two marks stay until the next call clears them.
    ''' </summary>
    Private Function MarcarLineaOt(seleccion As DataTable, fLog As FListaMensajes) As Boolean
        Try
            ' The clearing runs before the empty-selection check, so even an empty selection
            ' removes earlier marks.
            Dim sql As String = "UPDATE P_OrdenProdPT SET Linea_OT=0 WHERE Linea_OT=-1"
            _StrP.dbE.EjecutarSql(sql)
            If seleccion Is Nothing OrElse seleccion.Rows.Count = 0 Then Return False

            Dim hayerror As Boolean = False
            Dim contador As Integer = 0
            Dim codPedido As String = ""
            Dim dejarCodPedidoVacío As Boolean = False
            For Each dr As DataRow In seleccion.Rows
                codPedido = dr("CodPedido").ToString
                If codPedido = "" Then
                    ' The question is asked once per call. Answering No returns False at that row,
                    ' leaving any rows marked earlier in the loop still marked.
                    If Not dejarCodPedidoVacío Then
                        If MsgBox("Hay líneas de detalle sin código de pedido" & vbCrLf &
                                  "¿Desea procesarlas?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return False
                        dejarCodPedidoVacío = True
                    End If
                    'Si no tiene pedido es el conjunto de líneas que no llegaron a casarse. Le doy ahora un código de pedido como única que son
                    Dim ID As String = _StrP.OrdenProdPt.DimeCodigo(dr)
                    ' This update runs before the state and OT checks, so a row rejected below
                    ' still gets CodPedido "1".
                    _StrP.OrdenProdPt.Actualizar(ID, New String() {"CodPedido"}, New Object() {"1"})
                End If

                ' The state name text is mapped to the enum; only Inicio lets a row go on to the
                ' OT check.
                Dim estado As StrTrazaCore.__Core.__Empresa.__Produccion.__OrdenProdPt.Estados = StrTrazaCore.__Core.__Empresa.__Produccion.__OrdenProdPt.__DimeEstadoDadoNombre(dr("Estado").ToString)
                Select Case estado
                    Case StrTrazaCore.__Core.__Empresa.__Produccion.__OrdenProdPt.Estados.Inicio
                        'OK, no hay problema
                    Case Else
                        fLog.NuevaLinea(
                            "No se puede asignar el elemento (línea=" & dr("Linea").ToString & ") estado=" &
                            estado.ToString)
                        hayerror = True
                        Continue For
                End Select

                Dim OrdenT As String = dr("OrdenTrabajo").ToString
                If OrdenT <> "" Then
                    fLog.NuevaLinea("No se puede asignar el elemento (línea=" & dr("Linea").ToString &
                                    "). Ya tenía la O.T.:" & OrdenT)
                    hayerror = True
                Else
                    ' Condicion builds the key condition of this row, so only that detail line is
                    ' marked.
                    sql = "UPDATE P_OrdenProdPT SET Linea_OT=-1 WHERE " & _StrP.OrdenProdPt.Condicion(dr)
                    _StrP.dbE.EjecutarSql(sql)
                    contador += 1
                End If
            Next

            If contador > 0 And Not hayerror Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MostrarError(ex)
            ' Return Nothing in a Boolean function yields False.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Warns when only one row is selected, then asks for confirmation showing the row count.
    ''' GenerarOTs runs only if marking succeeded. The log is always shown and the whole form
    ''' refilled afterwards, even when marking failed.
    ''' </summary>
    Private Sub BTiemposGenerarOT_Click(sender As Object, e As EventArgs) Handles BTiemposGenerarOT.Click
        Try
            Dim selección As DataTable = _strGridTiempos.Seleccion
            If selección Is Nothing OrElse selección.Rows.Count = 0 Then
                DarMensaje("No hay selección")
                Exit Sub
            Else
                If selección.Rows.Count = 1 Then MsgBox("¡SOLO HAY UNA FILA DE DETALLE SELECCIONADA!")
                If MsgBox("¿Desea generar las OT de las filas seleccionadas?" & vbCrLf &
                          "Número de filas de detalle:" & selección.Rows.Count, MsgBoxStyle.YesNo) <> MsgBoxResult.Yes _
                    Then Exit Sub
            End If

            Dim fLog As New FListaMensajes
            If MarcarLineaOt(selección, fLog) Then
                _StrP.OrdenesProd.GenerarOTs(_OrdenProd, fLog, True)
            Else
                fLog.NuevaLinea("Error marcando las líneas seleccionadas")
            End If

            fLog.ShowDialog()
            Rellenar()

        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

End Class
