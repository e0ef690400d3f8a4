' Code-behind for the cut production order form, covering its grids, the save flow and the toolbar
' and detail buttons. Grabar validates the header and either creates an order with an OPC- code or
' updates the existing one, and most actions save first so the order has a code. Each grid is
' bound through a lazily created XtraGridManager, filled by SQL filtered on _OrdenProd, and loaded
' when its tab is selected. The current selection in one grid or lookup drives the next: the OT
' grid row feeds the OT detail, and the line lookup feeds the times grid.
Imports StrTrazaCore.__Core.__Empresa.__Produccion
Imports StrMaestroDX
Imports StrTrazaCore
Imports DevExpress.Data.Filtering
Imports StrDX.StrActividades
Imports SL.__DB
Imports StrDX.ClXtraEditors
Imports SW.Form
Imports StrDX
Imports SL
Imports DevExpress.XtraTab
Imports DevExpress.XtraBars
Imports StrTrazaCore.__Core.__Comun.__DatosGenerales
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Imports SW
Imports StrExtensiones.Extensiones
Imports DevExpress.XtraGrid
Imports QuataVan.__Produccion

Partial Public Class FOrdenCorte
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Grid Detalle OTs"

    ''' <summary>
    ''' Builds one row per work order (OT) of this production order by summing its finished-product
    ''' lines; for example, Cajas 10 with CajasProd NULL gives CajasPte 10 because COALESCE treats
    ''' no production as zero, and 90 planned minutes give Horas 1.50.
    ''' </summary>
    Public Function RellenarGridOTs() As Boolean
        Try
            Dim strLista As String

            strLista = "SELECT OT.OrdenTrabajo,OT.Nombre,OT.CodArticulo,OT.LineaProduccion" & _
                ",OT.Fecha,OT.Orden,OT.DuracionPrevista_min Minutos,CAST(OT.DuracionPrevista_min/60.0 AS DECIMAL(12,2)) Horas" & _
                ",OT.FechaActivacion,OT.FechaFin" & _
                ",CAST(SUM(OPT.Pales) AS DECIMAL(12,4)) [Pales]" & _
                ",CAST(SUM(OPT.Cajas) AS DECIMAL(12,2)) Cajas" & _
                ",CAST(SUM(OPT.Unidades) AS DECIMAL(12,2)) Barquetas" & _
                ",CAST(SUM(OPT.Peso_kg) AS DECIMAL(12,2)) Peso_kg" & _
                ",CAST(SUM(OPT.PalesProd) AS DECIMAL(12,4)) [PalesProd]" & _
                ",CAST(SUM(OPT.CajasProd) AS DECIMAL(12,2)) CajasProd" & _
                ",CAST(SUM(OPT.UnidadesProd) AS DECIMAL(12,2)) UnidadesProd" & _
                ",CAST(SUM(OPT.kgProd) AS DECIMAL(12,2)) kgProd" & _
                ",CAST(SUM(OPT.Pales-COALESCE(OPT.PalesProd,0)) AS DECIMAL(12,4)) [PalesPte]" & _
                ",CAST(SUM(OPT.Cajas-COALESCE(OPT.CajasProd,0)) AS DECIMAL(12,2)) CajasPte" & _
                ",CAST(SUM(OPT.Unidades-COALESCE(OPT.UnidadesProd,0)) AS DECIMAL(12,2)) UnidadesPte" & _
                ",CAST(SUM(OPT.Peso_kg-COALESCE(OPT.kgProd,0)) AS DECIMAL(12,2)) kgPte" & _
                ",OT.Estado" & _
                ",CAST(OT.Observaciones AS VARCHAR(2000)) Observaciones" & _
                ",OT.FechaCrea,OT.UsuarioCrea,OT.FechaModifica,OT.UsuarioModifica" & _
                " FROM P_OrdenProd OP" & _
                " JOIN P_OrdenProdPT OPT ON OPT.OrdenProd=OP.OrdenProd" & _
                " JOIN P_OrdenTrabajo OT ON OT.OrdenTrabajo=OPT.OrdenTrabajo" & _
                " WHERE OT.OrdenProd=" & _StrP.dbE.SQL.PonComillas(Me._OrdenProd)

            ' The optional line filter has to be appended before GROUP BY so it stays inside the
            ' WHERE clause; an empty selection lists every line.
            Dim CodLineaSL As String = StrDX.ClXtraEditors.SearchLookupEdit.ValorSeleccionado(Me.SL_LineaProdOT)
            If CodLineaSL <> "" Then strLista &= " AND OT.LineaProduccion=" & _StrP.dbE.SQL.PonComillas(CodLineaSL)

            ' The GROUP BY repeats the same CAST of Observaciones used in the select list, because
            ' SQL requires a non-aggregated select expression to match a grouped expression.
            strLista &= " GROUP BY OT.OrdenTrabajo,OT.Nombre,OT.CodArticulo,OT.LineaProduccion" & _
                ",OT.Fecha,OT.Orden,OT.DuracionPrevista_min,OT.FechaActivacion,OT.FechaFin" & _
                ",OT.Estado" & _
                ",CAST(OT.Observaciones AS VARCHAR(2000))" & _
                ",OT.FechaCrea,OT.UsuarioCrea,OT.FechaModifica,OT.UsuarioModifica" & _
                " ORDER BY OT.Orden"

            ' _strGridOTs is not created here, so this depends on it having been built elsewhere;
            ' any exception is shown and turns into False.
            Return Me._strGridOTs.RellenaLista(strLista)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

#End Region

#Region "Grid Log"

    ''' <summary>
    ''' Fills the log grid for this order; unlike the other loaders, errors are swallowed without a
    ''' message.
    ''' </summary>
    Private Function RellenarLog() As Boolean
        Try
            Return Me._StrP.OrdenesProd.Log_RellenaGrid(Me.GridLog, 0, Me._OrdenProd)
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Barra Superior"

    ''' <summary>
    ''' An empty _OrdenProd means the order has not been saved yet, so both the caption and the
    ''' label show the "new" text instead of a code.
    ''' </summary>
    Private Function ColocaNumeroOrdenProduccion() As Boolean
        Try
            Me.LOrdenProd.Text = Me._OrdenProd.ToString

            If Me._OrdenProd = "" Then
                Me.Text = "NUEVA ORDEN DE PRODUCCION DE CORTE"
                Me.LOrdenProd.Text = "(Nueva)"
            Else
                Me.Text = "ORDEN DE PRODUCCION DE CORTE Nº " & Me._OrdenProd.ToString
                Me.LOrdenProd.Text = Me._OrdenProd.ToString
            End If
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

#End Region

#Region "Botones de Acciones"

    ''' <summary>
    ''' Validates the header, then inserts or updates the order; returns True only when the database
    ''' call succeeded, which Aceptar, NuevoDesdePedido and GenerarOT rely on before going on.
    ''' </summary>
    Private Function Grabar() As Boolean
        Try
            Dim fecha As Date
            Dim OrdenProd As String
            Dim retObj As Object

            'Comprobaciones
            If IsDate(Me.TFecha.Text) Then
                fecha = CDate(Me.TFecha.Text)
                ' Comparing against today's date with no time part means any time earlier today
                ' still counts as today; a date 31 days ahead triggers the second warning, while
                ' exactly 30 days ahead does not because the test is strictly greater.
                If fecha < CDate(Format(Now, "d")) Then
                    If MsgBox("La fecha es anterior a hoy. ¿Desea continuar?", vbYesNo) = vbNo Then
                        Return False
                    End If
                ElseIf fecha > DateAdd(DateInterval.Day, 30, Today) Then
                    If MsgBox("La fecha es para dentro de más de un mes. Debe estar mal. ¿Desea continuar?", vbYesNo) = vbNo Then
                        Return False
                    End If
                End If
            Else
                MsgBox("Fecha incorrecta")
                Return False
            End If
            Dim Estado = SL.Datos.A_Texto(Me.CoEstado.EditValue)
            If Estado = "" Then MsgBox("Estado incorrecto") : Return False

            Dim CodZona = A_Texto_O(Me.SL_ZonaProd.EditValue, "")
            Dim CodTurno = A_Texto_O(Me.SL_TurnoProd.EditValue, "")

            ' Campos and Datos are parallel arrays: each value must stay at the same index as its
            ' field name.
            Dim Campos As String() = {"Nombre", "Fecha", "TipoOrden", "ZonaProd", "TurnoProd", "Estado", "Observaciones"}
            Dim Datos As Object() = {Me.TNombre.Text, fecha, _TipoOrden, CodZona, CodTurno, Estado, Me.TObservaciones.Text}
            If _OrdenProd = "" Then
                ' The next code is requested among codes matching OPC-%; an empty result or a
                ' longer code without that prefix falls back to OPC-000001.
                OrdenProd = Me._StrP.OrdenesProd.NuevoCodigo("OrdenProd Like 'OPC-%'", "")
                If OrdenProd = "" OrElse (OrdenProd.Length > 4 And Not OrdenProd.Substring(0, 4) = "OPC-") Then OrdenProd = "OPC-000001"
                ' The generated code is passed to __CV_Incrementar together with the OrdenProd
                ' field name and the field and value arrays before the insert.
                Call SL.__DB.__CV_Incrementar(Campos, Datos, "OrdenProd", OrdenProd, -1, Nothing, False)

                retObj = _StrP.OrdenesProd.Nuevo(Campos, Datos, Nothing)
                ' The key returned by Nuevo becomes the form's order code, so later saves take the
                ' update branch and the caption shows the number.
                If Not retObj Is Nothing AndAlso Not retObj.ToString = "" Then
                    _OrdenProd = retObj.ToString
                    ColocaNumeroOrdenProduccion()
                    Return True
                End If
            Else
                If _StrP.OrdenesProd.Actualizar(_OrdenProd, Campos, Datos, Nothing, "", False, False, True) Then
                    ' The result of ComprobarEstados is ignored, so a successful update returns
                    ' True either way.
                    If Me._StrP.OrdenesProd.ComprobarEstados(Me._OrdenProd) Then
                    End If
                    Return True
                End If
            End If

            Return False
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Sub BBI_Grabar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Grabar.ItemClick
        Call Grabar()
    End Sub

    ''' <summary>
    ''' Setting DialogResult on a modal form closes it, so the form stays open when saving fails.
    ''' </summary>
    Private Sub BBI_Aceptar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Aceptar.ItemClick
        Try
            If Grabar() Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BNuevoDesdePedido_Click(sender As Object, e As EventArgs) Handles BNuevoDesdePedido.Click
        Try
            ' A new order is saved first so that the selected orders can be attached to an
            ' existing order code.
            If _OrdenProd = "" Then
                If Not Grabar() Then Exit Sub
            End If

            Dim _claseArticulo As String = Me._StrP.Core.ParametroConfiguracion("CYE_ClasesArticulos")

            Dim frm As New FSeleccionarPedidos(Me._StrP.OrdenesProd, Me._OrdenProd, Me.TFecha.Text, _claseArticulo)
            ' Only an accepted selection reassigns the default production line and resources; both
            ' outcomes reload the lines grid.
            If frm.ShowDialog = DialogResult.OK Then
                Me.AsignarLineaProduccionDefecto(False)
                Me.AsignarRecursosDefecto(False)
                Me.RellenarLineas()
            Else
                Me.RellenarLineas()
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

#End Region

#Region "Grid Orden"

    ''' <summary>
    ''' Groups the order's lines by delivery date, customer, customer type and centre, using the
    ''' lowest Orden in each group as its position; the Cajas column is the sum of Unidades.
    ''' </summary>
    Private Function RellenarOrden() As Boolean
        Try
            Dim strSelect As String

            strSelect = "SELECT MIN(P.Orden) Orden" &
                    ",P.FechaEntrega,P.Cliente" &
                    ",T.Nombre NombreCliente,P.TipoCliente" &
                    ",P.Centro, TC.NOMBRE NombreCentro" &
                    ",SUM(P.Unidades) Cajas,SUM(P.Peso_kg) kg" &
                    " FROM P_OrdenProdPT P" &
                    " LEFT JOIN TB_TERCEROS T ON T.COD_TERCERO=P.Cliente" &
                    " LEFT JOIN TB_CENTROS TC ON TC.COD_TERCERO=P.Cliente AND TC.COD_TIPO=P.TipoCliente AND TC.COD_CENTRO=P.Centro" &
                    " WHERE P.OrdenProd=" & Me._StrP.dbE.SQL.PonComillas(Me._OrdenProd)

            strSelect &= " GROUP BY P.FechaEntrega,P.Cliente" &
                    ",T.NOMBRE,P.TipoCliente" &
                    ",P.Centro, TC.Nombre " &
                    " ORDER BY MIN(P.Orden)"

            ' The grid manager is created once and reused on every refresh.
            If _strGridOrden Is Nothing Then
                Me._strGridOrden = New StrDX.XtraGridManager(Me.GridOpOrden, Me._StrP.dbE, "OpCorteOrden", "Defecto", "")
            End If

            Return Me._strGridOrden.RellenaLista(strSelect)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

#End Region

#Region "Grid Resumen"

    ''' <summary>
    ''' An unsaved order has nothing to summarise, so this returns False without touching the grid.
    ''' </summary>
    Private Function RellenarAgrupacion() As Boolean
        Try
            If Me._OrdenProd = "" Then Return False

            Dim tabla As String = "OP_AGR"
            Dim titulo As String = "Gr"

            ' Each checkbox switches one grouping dimension in the summary SQL, and the query is
            ' always limited to this order.
            Dim listado As String = Me._StrP.OrdenesProd.SqlListaResumen(Me.ChAgruparPorOP.Checked, Me.ChAgruparPorOrigen.Checked, Me.ChAgruparPorFechaProd.Checked, Me.ChAgruparPorFechaEntrega.Checked,
                                                                     Me.ChAgruparPorTipoCliente.Checked, Me.ChAgruparPorCliente.Checked, Me.ChAgruparPorCentro.Checked, Me.ChAgruparPorArticulo.Checked,
                                                                     Me.ChAgruparPorLineaProd.Checked, Me.ChAgruparPorOT.Checked, Me.ChAgruparPorEstado.Checked,
                                                                     "OP.OrdenProd=" & _StrP.dbE.SQL.PonComillas(Me._OrdenProd),
                                                                     titulo)

            ' The table and title used to build the manager the first time are also passed to
            ' every RellenaLista call.
            If _strGridResumen Is Nothing Then
                Me._strGridResumen = New StrDX.XtraGridManager(Me.GridResumen, Me._StrP.dbE, tabla, titulo, "")
            End If

            Return Me._strGridResumen.RellenaLista(tabla, titulo, listado, Nothing)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

#End Region

#Region "Grid Detalle Lineas y Ordenes"

    ''' <summary>
    ''' Unlike the summary, this has no guard for an unsaved order and runs the query with an empty
    ''' code.
    ''' </summary>
    Private Function RellenarLineas() As Boolean
        Try
            If _strGridLineas Is Nothing Then
                Me._strGridLineas = New StrDX.XtraGridManager(Me.GridLineas, Me._StrP.dbE, "OpCorteLin", "Defecto", "")
            End If

            Dim where As String = "OPT.OrdenProd=" & _StrP.dbE.SQL.PonComillas(Me._OrdenProd)
            Dim strLista As String = _StrP.OrdenesProd.SqlListaLineas(where)
            Return _strGridLineas.RellenaLista(strLista)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

#End Region

#Region "Grid Detalle Tiempos"

    Private Function RellenarTiempos() As Boolean
        Try
            If _strGridTiempos Is Nothing Then
                Me._strGridTiempos = New StrDX.XtraGridManager(Me.GridTiempos, Me._StrP.dbE, "OP_Tiempos", "Def1", "")
            End If

            ' The times grid follows the line picked in SL_LineaProd; with no line picked it is
            ' emptied instead of querying.
            Dim filaActual As String = A_Texto_O(Me.SL_LineaProd.EditValue, "")

            If filaActual = "" Then
                Return _strGridTiempos.VaciarLista()
            End If

            Dim where As String = "OPT.OrdenProd=" & _StrP.dbE.SQL.PonComillas(Me._OrdenProd)
            where &= "AND OPT.LineaProduccion=" & _StrP.dbE.SQL.PonComillas(filaActual)
            Dim strLista As String = _StrP.OrdenesProd.SqlListaTiempos(where)
            Return _strGridTiempos.RellenaLista(strLista)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

#End Region

#Region "Grid Ordenes"
    ''' <summary>
    ''' Shows the times of the OT currently selected in the OT grid, restricted to that OT's own
    ''' production line.
    ''' </summary>
    Private Function RellenarOtDetalle() As Boolean
        Try
            If _strGridOTs Is Nothing Then
                Return _strGridOtDetalle.VaciarLista()
            End If

            If _strGridOtDetalle Is Nothing Then
                Me._strGridOtDetalle = New StrDX.XtraGridManager(Me.GridOtDetalle, Me._StrP.dbE, "OP_OT_Detalle", "Def1", "")
            End If

            Dim filaActual As DataRow = _strGridOTs.FilaActual()
            If filaActual Is Nothing Then
                Return _strGridOtDetalle.VaciarLista()
            End If

            ' Column 0 is OrdenTrabajo because it is the first column of the RellenarGridOTs
            ' query.
            Dim OrdenTrabajo As String = filaActual(0).ToString
            Dim LineaOT As String = filaActual.Item("LineaProduccion").ToString
            ' An OT with no production line has no times to show, so the detail grid is emptied.
            If LineaOT = "" Then Return _strGridOtDetalle.VaciarLista()

            Dim where As String = "OPT.OrdenProd=" & _StrP.dbE.SQL.PonComillas(Me._OrdenProd)
            where &= " AND OPT.LineaProduccion=" & _StrP.dbE.SQL.PonComillas(LineaOT)
            where &= " AND OPT.OrdenTrabajo=" & _StrP.dbE.SQL.PonComillas(OrdenTrabajo)
            Dim strLista As String = _StrP.OrdenesProd.SqlListaTiempos(where)
            Return _strGridOtDetalle.RellenaLista(strLista)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function
#End Region

#Region "Temas Estado"

    ''' <summary>
    ''' The OT button is hidden for every state here. Pendiente and OT_Generadas leave header fields
    ''' and detail buttons editable, and Pendiente also hides printing; any other state makes the
    ''' header read-only.
    ''' </summary>
    Private Sub CoEstado_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CoEstado.SelectedIndexChanged
        Try
            Me.BBI_GenerarOT.Visibility = BarItemVisibility.Never
            Me.BBI_Imprimir.Visibility = BarItemVisibility.Always
            Me.BBI_VistaPrevia.Visibility = BarItemVisibility.Always
            Dim esEstadoPlanificado As Boolean = False

            'Controlar la visibilidad de algunos controles según el estado. Me valen en estados PRevio y Planificado.
            Dim _estado As String = Me.CoEstado.Text
            ' The state is matched on the combo's displayed text, so these literals must match the
            ' item text exactly.
            Select Case _estado
                Case "Pendiente"
                    Me.BBI_Imprimir.Visibility = BarItemVisibility.Never
                    Me.BBI_VistaPrevia.Visibility = BarItemVisibility.Never
                    esEstadoPlanificado = True
                Case "OT_Generadas"
                    esEstadoPlanificado = True
            End Select

            'Pestaña detalle
            Me.BNuevoDesdePedido.Visible = esEstadoPlanificado
            Me.BAsignarLineaProd.Visible = esEstadoPlanificado
            Me.BNuevaLinea.Visible = esEstadoPlanificado
            Me.BEditarLinea.Visible = esEstadoPlanificado
            Me.BBorrarLinea.Visible = esEstadoPlanificado
            Me.BSubirLinea.Visible = esEstadoPlanificado
            Me.BBajarLinea.Visible = esEstadoPlanificado

            Me.BOrdenSubir.Enabled = esEstadoPlanificado
            Me.BOrdenBajar.Enabled = esEstadoPlanificado

            Me.TFecha.Properties.ReadOnly = Not esEstadoPlanificado
            Me.TNombre.Properties.ReadOnly = Not esEstadoPlanificado
            Me.TObservaciones.Properties.ReadOnly = Not esEstadoPlanificado
            Me.SL_ZonaProd.Properties.ReadOnly = Not esEstadoPlanificado
            Me.SL_TurnoProd.Properties.ReadOnly = Not esEstadoPlanificado
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

#End Region

#Region "Imprimir"

    Private Sub BBI_Imprimir_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBI_Imprimir.ItemClick
        Dim docEnviado As String = ""
        ' The third argument selects printing directly (False) or the preview (True).
        Me._StrP.OrdenesProd.WinImprimir(Me._OrdenProd, docEnviado, False, "", False, "", False, "") 'Lanzar impresión
    End Sub

    Private Sub BBI_VistaPrevia_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBI_VistaPrevia.ItemClick
        Dim docEnviado As String = ""
        Me._StrP.OrdenesProd.WinImprimir(Me._OrdenProd, docEnviado, True, "", False, "", False, "") 'Lanzar vista previa
    End Sub

#End Region

#Region "Pestañas"

    ''' <summary>
    ''' Each tab loads its data only when selected, so the grids show current data without loading
    ''' everything on open.
    ''' </summary>
    Private Sub XtraTabControl1_SelectedPageChanged(sender As Object, e As TabPageChangedEventArgs) Handles XtraTabControl1.SelectedPageChanged
        Try
            If Me.XtraTabControl1.SelectedTabPage Is Me.XtraTabPageLog Then
                Call RellenarLog()
            ElseIf Me.XtraTabControl1.SelectedTabPage Is Me.XtraTabPageOTs Then
                ' The line lookup is filled before the grid because RellenarGridOTs reads its
                ' selected value as a filter.
                Me._StrP.OrdenesProd.RellenaComoLineasProduccion(Me.SL_LineaProdOT, Me._OrdenProd)
                Call RellenarGridOTs()
            ElseIf Me.XtraTabControl1.SelectedTabPage Is Me.XtraTabPageResumen Then
                Call RellenarAgrupacion()
            ElseIf Me.XtraTabControl1.SelectedTabPage Is Me.XtraTabPageRecursos Then
                ' As with the OTs tab, the lookup is filled first because RellenarTiempos reads
                ' SL_LineaProd.
                Me._StrP.OrdenesProd.RellenaComoLineasProduccion(Me.SL_LineaProd, Me._OrdenProd)
                Call RellenarTiempos()
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

#End Region

#Region "Botón cancelar"

    Private Sub BBI_Cancelar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBI_Cancelar.ItemClick
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

#End Region

#Region "Generar las OTs asociadas"

    ''' <summary>
    ''' OTs are generated only after a successful save and a confirmation; the message list gathers
    ''' the output of GenerarOTs, and the form is reloaded afterwards.
    ''' </summary>
    Private Sub BBI_GenerarOT_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBI_GenerarOT.ItemClick
        Try
            'Grabamos los cambios
            If Me.Grabar() Then
                If MsgBox("¿Desea generar TODAS las OT correspondientes a la " & _OrdenProd & "?", vbYesNo) = vbYes Then
                    Dim _objeto As New SW.FListaMensajes
                    Me._StrP.OrdenesProd.GenerarOTs(Me._OrdenProd, _objeto, False)
                    Call _objeto.ShowDialog()
                    Me.Rellenar()
                End If
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

#End Region

#Region "Cambios en el formulario"

    ''' <summary>
    ''' These handlers only set the unsaved-changes flag; they do not save anything.
    ''' </summary>
    Private Sub TFecha_EditValueChanged(sender As Object, e As EventArgs) Handles TFecha.EditValueChanged
        Me._hayCambios = True
    End Sub

    Private Sub TNombre_EditValueChanged(sender As Object, e As EventArgs) Handles TNombre.EditValueChanged
        Me._hayCambios = True
    End Sub

    Private Sub TObservaciones_EditValueChanged(sender As Object, e As EventArgs) Handles TObservaciones.EditValueChanged
        Me._hayCambios = True
    End Sub

#End Region

#Region "Botones de acciones sobre el detalle"

    Private Sub BNuevaLinea_Click(sender As Object, e As EventArgs) Handles BNuevaLinea.Click
        Try
            ' The filter gives the new-line screen this order with plantilla Corte and fase 1, so
            ' the new line is created inside this order's cut phase.
            Dim strWhere As String = "OrdenProd=" & Me._StrP.OrdenesProd._DB.SQL.PonComillas(Me._OrdenProd)
            strWhere &= " AND Plantilla='Corte'"
            strWhere &= " AND Fase='1'"

            Call Me._StrP.OrdenProdPt.WinPantallaNuevo(-1, "", Nothing, Nothing, strWhere)
            Me.AsignarLineaProduccionDefecto(False)
            Me.RellenarLineas()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the composite line key in the fixed order OrdenProd, Plantilla, Fase, Linea, Detalle
    ''' joined by commas, for example "OPC-000001,Corte,1,3,1"; a null row gives "".
    ''' </summary>
    Private Function CodigoLinea(dr As DataRow) As String
        If dr Is Nothing Then Return ""

        Dim Cod As String = dr.Item("OrdenProd").ToString
        Cod &= "," & dr.Item("Plantilla").ToString
        Cod &= "," & dr.Item("Fase").ToString
        Cod &= "," & dr.Item("Linea").ToString
        Cod &= "," & dr.Item("Detalle").ToString
        Return Cod
    End Function

    ''' <summary>
    ''' Returns "" both for a missing grid (silently) and for no selected row (with a message);
    ''' callers treat "" as the signal to stop.
    ''' </summary>
    Private Function CodigoLineaActual(strGrid As StrDX.XtraGridManager) As String
        Try
            If strGrid Is Nothing Then Return ""

            Dim dr As DataRow = strGrid.FilaActual()
            If dr Is Nothing Then
                SW.Util.DarMensaje("Seleccione línea")
                Return ""
            End If

            Return CodigoLinea(dr)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return ""
        End Try
    End Function

    Private Sub BEditarLinea_Click(sender As Object, e As EventArgs) Handles BEditarLinea.Click
        Try
            Dim Codigo As String = CodigoLineaActual(Me._strGridLineas)
            If Codigo = "" Then Exit Sub

            ' After editing, the default line is reassigned because the edit may have changed the
            ' line's data, and then the grid is reloaded.
            Call Me._StrP.OrdenProdPt.WinPantallaEditar(Codigo, "")

            Me.AsignarLineaProduccionDefecto(False)
            Me.RellenarLineas()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

#End Region

#Region "Salir liberando grids"

    ''' <summary>
    ''' Empties every grid that was created and saves the window position under "_OP"; exceptions
    ''' are swallowed so closing the form is never blocked.
    ''' </summary>
    Private Sub FOrdenCorte_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            '------
            ' Liberamos todos los grids
            '------
            If _strGridLineas IsNot Nothing Then _strGridLineas.VaciarLista()
            If _strGridOTs IsNot Nothing Then _strGridOTs.VaciarLista()
            If _strGridOtDetalle IsNot Nothing Then _strGridOtDetalle.VaciarLista()
            If _strGridResumen IsNot Nothing Then _strGridResumen.VaciarLista()
            If _strGridOrden IsNot Nothing Then _strGridOrden.VaciarLista()
            If _strGridTiempos IsNot Nothing Then _strGridTiempos.VaciarLista()

            'Guardar la posición de la ventana.
            Posicion.Guardar(Me, "_OP", True, Nothing, Nothing, Nothing)
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Acciones del grid líneas"

    Private Sub BBorrarLinea_Click(sender As Object, e As EventArgs) Handles BBorrarLinea.Click
        Try
            Dim Codigo As String = CodigoLineaActual(Me._strGridLineas)
            If Codigo = "" Then Exit Sub

            ' After a delete only the lines grid is reloaded; the default production line is not
            ' reassigned as it is after a create or an edit.
            Call Me._StrP.OrdenProdPt.BorrarWin(Codigo, True)

            Me.RellenarLineas()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BSubirLinea_Click(sender As Object, e As EventArgs) Handles BSubirLinea.Click
        ' True moves the selected line up and False moves it down; both act on the lines grid.
        Me.CambiarOrdenDetalle(Me._strGridLineas, True)
    End Sub

    Private Sub BBajarLinea_Click(sender As Object, e As EventArgs) Handles BBajarLinea.Click
        Me.CambiarOrdenDetalle(Me._strGridLineas, False)
    End Sub

#End Region

End Class
