' A Windows form that lists finished-product lines of production orders, filtered by date range,
' article, class, family, customer, centre, production line, origin and status. The lines show
' either as a detail grid or, on the second tab, as a grouped summary. Filter changes, tab
' changes, F5 and every toolbar action end in Rellenar, which picks the tab and calls
' RellenarDetalle or RellenarAgrupacion. Both build their conditions through DimeFiltro and load
' through a grid manager created on first use. The __OrdenesProd object passed to the constructor
' supplies the database connection and the business operations: edit, delete, duplicate, split,
' move, import and assign.
Imports SW.Util
Imports StrMaestroDX
Imports StrDX.ClXtraEditors
Imports SL.__DB
Imports StrExtensiones.Extensiones

Public Class FOrdenesPT
    ''' <summary>
    ''' Grid manager for the detail tab, created on the first RellenarDetalle and reused afterwards.
    ''' The selection totals and the current-row and selection actions all read from it.
    ''' </summary>
    Private _StrGrid As StrDX.XtraGridManager
    ''' <summary>
    ''' Grid manager for the grouped tab, created on the first RellenarAgrupacion and emptied on
    ''' close together with _StrGrid.
    ''' </summary>
    Private _StrGridAgrupado As StrDX.XtraGridManager
    ''' <summary>
    ''' Provides the connection returned by db and the business objects reached through
    ''' _OP.QuataVan. Every query and action depends on it.
    ''' </summary>
    Private _OP As __OrdenesProd
    ''' <summary>
    ''' Set only at the end of the Load handler. Until then RellenarDetalle returns False without
    ''' querying, so change events raised while the controls are being initialised do not hit the
    ''' database.
    ''' </summary>
    Private _formCargado As Boolean
    Private _formActivado As Boolean

    ''' <summary>
    ''' The class codes passed in preload the class filter, which DimeFiltro turns into a condition
    ''' on A.Clase on every refresh.
    ''' </summary>
    Public Sub New(OP_ As __OrdenesProd, clasesArticulos As String)
        InitializeComponent()
        _OP = OP_
        TClase.Text = clasesArticulos
    End Sub

    Private Sub FOrdenesPT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The forecast date defaults to three days ahead, in the short date format of the
            ' current culture. DimeFiltro uses it as the lower delivery-date bound for forecast
            ' lines.
            CargarFuncionesFecha(TFechaPrevision)
            TFechaPrevision.Text = Format(DateAdd(DateInterval.Day, 3, Now), "d")
            GrFecha.MostrarCampoFecha("FechaEntrega")
            ' Both ends of the FechaEntrega range default to today, so the first list shows only
            ' lines due today.
            Dim s As String = Format(DateAdd("d", 0, Now), "d")
            GrFecha.FechaDesde = s
            GrFecha.FechaHasta = s
            ' The flag must be set before Rellenar, otherwise the first detail load would be
            ' skipped.
            _formCargado = True
            Rellenar()
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Nothing until the detail tab has been filled at least once.
    ''' </summary>
    Public ReadOnly Property StrGrid() As StrDX.XtraGridManager
        Get
            Return _StrGrid
        End Get
    End Property

    Private Sub BBI_Cerrar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Cerrar.ItemClick
        Try
            Me.Close()
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BBI_RehacerLista_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_RehacerLista.ItemClick
        Rellenar()
    End Sub

    ''' <summary>
    ''' Returns SQL conditions without a leading WHERE. It always starts with the fixed
    ''' Plantilla='Corte' AND Fase='1' test, so it is never empty. P and A are the aliases the list
    ''' queries must define for the order line and article tables. An editor's text is handed to
    ''' DimeFiltroSucesivo to add that column's condition.
    ''' </summary>
    Private Function DimeFiltro() As String
        DimeFiltro = "P.Plantilla='Corte' AND P.Fase='1'"
        DimeFiltro += GrFecha.CondicionSqlFechas(db.TipoConexion, "P", True)
        DimeFiltro += SQL.DimeFiltroSucesivo("P", "CodArticulo", TArticulo.Text, False, False, ";")
        DimeFiltro += SQL.DimeFiltroSucesivo("A", "Clase", TClase.Text, False, False, ";")
        DimeFiltro += SQL.DimeFiltroSucesivo("A", "Familia", TFamilia.Text, False, False, ";")
        DimeFiltro += SQL.DimeFiltroSucesivo("A", "Tipo_Articulo", TTipoArticulo.Text, False, False, ";")
        DimeFiltro += SQL.DimeFiltroSucesivo("P", "Cliente", TCliente.Text, False, False, ";")
        DimeFiltro += SQL.DimeFiltroSucesivo("P", "Centro", TCentro.Text, False, False, ";")
        DimeFiltro += SQL.DimeFiltroSucesivo("P", "LineaProduccion", TLineaProd.Text, False, False, ";")
        ' The customer type condition is only added while its editor is visible, so a hidden
        ' editor with leftover text does not narrow the list.
        If TTipoCliente.Visible = True Then
            DimeFiltro += SQL.DimeFiltroSucesivo("P", "TipoCliente", TTipoCliente.Text, False, False, ";")
        End If
        ' Origin cases: with both boxes checked, rows are orders or lines due on or after the
        ' forecast date; if that date is not valid, no origin condition is added at all. With only
        ' forecast checked, rows are forecasts, also bounded by the date when it is valid. With
        ' neither checked, only lines with a null Origen appear.
        If ChOrigenPedido.Checked And ChOrigenPrevision.Checked Then
            If (IsDate(TFechaPrevision.Text)) Then
                DimeFiltro += " AND (P.Origen='Pedido' OR P.FechaEntrega>=" & db.SQL.A_Fecha(CDate(TFechaPrevision.Text), False) & ")"
            End If
        ElseIf ChOrigenPedido.Checked Then
            DimeFiltro += " AND P.Origen='Pedido'"
        ElseIf ChOrigenPrevision.Checked Then
            DimeFiltro += " AND P.Origen='Prevision'"
            If (IsDate(TFechaPrevision.Text)) Then
                DimeFiltro += " AND (P.FechaEntrega>=" & db.SQL.A_Fecha(CDate(TFechaPrevision.Text), False) & ")"
            End If
        Else
            DimeFiltro += " AND P.Origen IS NULL"
        End If
        If ChOmitirCero.Checked Then
            DimeFiltro += " AND P.Unidades<>0"
        End If
        ' The status panel is hidden while "all states" is checked, and then no status condition
        ' is added. Each checked state is appended with a leading " OR ", and Substring(4) strips
        ' the first one. For example, Pendiente plus OT_Activa gives "(P.Estado='Pendiente' OR
        ' P.Estado='OT_Activa')". If no state is checked, nothing is added.
        If PanelEstados.Visible = True Then
            Dim f As String = ""
            If ChEstadoPendiente.Checked = True Then f = f & " OR P.Estado='Pendiente'"
            If ChEstadoAsignado_OP.Checked = True Then f = f & " OR P.Estado='Asignado_OP'"
            If ChEstadoOT_Provisional.Checked = True Then f = f & " OR P.Estado='OT_Provisional'"
            If ChEstadoOT_Definitiva.Checked = True Then f = f & " OR P.Estado='OT_Definitiva'"
            If ChEstadoOT_Activa.Checked = True Then f = f & " OR P.Estado='OT_Activa'"
            If ChEstadoOT_Finalizada.Checked = True Then f = f & " OR P.Estado='OT_Finalizada'"
            If f <> "" Then
                f = f.Substring(4)
                DimeFiltro += " AND (" & f & ")"
            End If
        End If

    End Function

    ''' <summary>
    ''' Tab index 1 is the grouped view and any other index loads the detail view. Errors are shown
    ''' and reported as False.
    ''' </summary>
    Private Function Rellenar() As Boolean
        Try
            Select Case XtraTabC.SelectedTabPageIndex
                Case 1
                    Rellenar = RellenarAgrupacion()
                Case Else
                    Rellenar = RellenarDetalle()
            End Select
        Catch ex As Exception
            MostrarError(ex, "")
            Rellenar = False
        End Try
    End Function

    ''' <summary>
    ''' Shows the selection counters that the grouped view hides, then appends the filter to the
    ''' detail SQL supplied by OrdenProdPt. The names "DetalleProdPT" and "Defecto" identify the
    ''' list and its query to the grid manager.
    ''' </summary>
    Private Function RellenarDetalle() As Boolean
        Try
            If _formCargado = False Then Return False
            GrSeleccion.Visible = True
            BSI_Actual.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            BSI_Seleccion.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            LSeleccionCajas.Visible = True
            LSeleccionBarquetas.Visible = True
            LSeleccionPales.Visible = True
            Dim nomLista As String = "DetalleProdPT"
            Dim nomSQL As String = "Defecto"
            Dim sqlLista As String = _OP.QuataVan.OrdenProdPt.DimeSqlListaDetallePT
            Dim filtro As String = DimeFiltro()
            If filtro <> "" Then
                sqlLista = sqlLista & " WHERE " & filtro
            End If
            If _StrGrid Is Nothing Then
                _StrGrid = New StrDX.XtraGridManager(GridDetalle, db, nomLista, "", "")
            End If
            RellenarDetalle = _StrGrid.RellenaLista(nomLista, nomSQL, sqlLista, Nothing)
        Catch ex As Exception
            MostrarError(ex, "")
            RellenarDetalle = False
        End Try
    End Function

    ''' <summary>
    ''' Unlike the detail path, this does not check _formCargado. SqlListaResumen builds the whole
    ''' grouped query from the eleven grouping flags, the filter and the query name "Gr".
    ''' </summary>
    Private Function RellenarAgrupacion() As Boolean
        Try
            GrSeleccion.Visible = False
            BSI_Actual.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BSI_Seleccion.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

            Dim nomLista As String = "DetalleProdPTGR"
            Dim nomSQL As String = "Gr"
            Dim filtro As String = DimeFiltro()
            Dim sqlLista As String = _OP.SqlListaResumen(ChAgruparPorOP.Checked, ChAgruparPorOrigen.Checked, ChAgruparPorFechaProd.Checked, ChAgruparPorFechaEntrega.Checked, ChAgruparPorTipoCliente.Checked, ChAgruparPorCliente.Checked, ChAgruparPorCentro.Checked, ChAgruparPorArticulo.Checked, ChAgruparPorLineaProd.Checked, ChAgruparPorOT.Checked, ChAgruparPorEstado.Checked, filtro, nomSQL)
            If _StrGridAgrupado Is Nothing Then
                _StrGridAgrupado = New StrDX.XtraGridManager(GridAgrupa, db, nomLista, "", "")
            End If
            RellenarAgrupacion = _StrGridAgrupado.RellenaLista(nomLista, nomSQL, sqlLista, Nothing)
        Catch ex As Exception
            MostrarError(ex, "")
            RellenarAgrupacion = False
        End Try
    End Function

    ''' <summary>
    ''' db and SQL are functions rather than fields, so they always follow the current connection of
    ''' _OP.
    ''' </summary>
    Private Function db() As SW.__DB
        Return _OP._DB
    End Function

    Private Function SQL() As SL.__DB.__SQL
        Return db.SQL
    End Function

    ''' <summary>
    ''' Refreshes the active tab on F5. Any error is swallowed without a message.
    ''' </summary>
    Private Sub FOrdenesPT_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.F5
                    Rellenar()
            End Select
        Catch ex As Exception
        End Try
    End Sub

#Region "Seleccion"
    ''' <summary>
    ''' Recomputes the totals of the selected detail rows each time the selection changes. Each
    ''' column is summed in its own Try, so a row whose value fails conversion hides only that label
    ''' while the other sums go on. Kilograms appear only in the cajas label's tooltip. For example,
    ''' two rows with Cajas 1.5 and 2 show "3.50 cajas".
    ''' </summary>
    Private Sub GridView1_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        Try
            Dim drs As DataTable = _StrGrid.Seleccion
            Dim nLineas As Integer = 0
            Dim nCajas As Decimal = 0
            Dim nBarquetas As Integer = 0
            Dim nPales As Decimal = 0
            Dim nTotalKg As Decimal = 0
            If drs Is Nothing Then
                LSeleccionBarquetas.Text = "0"
                LSeleccionPales.Text = "0"
            Else
                nLineas = drs.Rows.Count
                Dim actual As Integer = 0
                For Each dr As DataRow In drs.Rows
                    actual = actual + 1
                    Dim origen As String = dr("Origen").ToString
                    Try
                        nCajas = nCajas + A_Decimal_O(dr("Cajas"))
                    Catch ex As Exception
                        ' A hidden label stays hidden until RellenarDetalle makes it visible again
                        ' on the next refresh.
                        LSeleccionCajas.Visible = False
                    End Try
                    Try
                        nTotalKg = nTotalKg + A_Decimal_O(dr("kg"))
                    Catch ex As Exception
                    End Try
                    Try
                        nBarquetas = nBarquetas + A_Integer_O(dr("Unidades"))
                    Catch ex As Exception
                        LSeleccionBarquetas.Visible = False
                    End Try
                    Try
                        nPales = nPales + A_Decimal_O(dr("Pales"))
                    Catch ex As Exception
                        LSeleccionPales.Visible = False
                    End Try
                Next
            End If
            ' These assignments run in both branches, so with no selection the labels read "0
            ' filas", "0.00 cajas" and so on.
            LSeleccionNumero.Text = nLineas.ToString & " filas"
            LSeleccionCajas.Text = Format(nCajas, "0.00") & " cajas"
            LSeleccionCajas.ToolTip = Format(nTotalKg, "0.00") & " kg"
            LSeleccionBarquetas.Text = nBarquetas.ToString & " ud"
            LSeleccionPales.Text = Format(nPales, "0.00") & " pales"
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Opens the class picker, which writes the chosen codes into TClase. The list is not refreshed
    ''' until the next Rellenar.
    ''' </summary>
    Private Sub TClase_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles TClase.ButtonClick
        Try
            _OP.QuataVan.Core.Empresa.ArticulosClases.WinPantallaSeleccionar(TClase, "{Codigo},{Nombre}", "", True, "{OmitirAnulados}", "{CampoCodigo}", False, Nothing, "")
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    Private Sub TFamilia_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles TFamilia.ButtonClick
        Try
            _OP.QuataVan.Core.Empresa.Familias.WinPantallaSeleccionar(TFamilia, "{Codigo},{Nombre}", "", True, "{OmitirAnulados}", "{CampoCodigo}", False, Nothing, "")
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Both ends of the date range are required. Messages from the import are collected in the
    ''' FListaMensajes window, which is shown modally once the import returns, and the list is then
    ''' refreshed.
    ''' </summary>
    Private Sub BBI_Importar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Importar.ItemClick
        Try
            Dim desde As String = GrFecha.FechaDesde
            Dim hasta As String = GrFecha.FechaHasta
            If desde = "" Or hasta = "" Then
                MsgBox("Debe indicar el rango de fechas")
            Else
                Using li As New SW.FListaMensajes
                    _OP.ImportarPrevisionesYPedidos(GrFecha.FechaDesde, GrFecha.FechaHasta, li)
                    li.ShowDialog()
                End Using
                Rellenar()
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' A single handler for every grouping checkbox. Any change rebuilds the current tab
    ''' immediately.
    ''' </summary>
    Private Sub ChAgruparPor_CheckedChanged(sender As Object, e As EventArgs) Handles ChAgruparPorOP.CheckedChanged, ChAgruparPorFechaProd.CheckedChanged, ChAgruparPorCliente.CheckedChanged, ChAgruparPorCentro.CheckedChanged, ChAgruparPorArticulo.CheckedChanged, ChAgruparPorFechaEntrega.CheckedChanged, ChAgruparPorTipoCliente.CheckedChanged, ChAgruparPorOT.CheckedChanged, ChAgruparPorOP.CheckedChanged, ChAgruparPorOrigen.CheckedChanged, ChAgruparPorLineaProd.CheckedChanged, ChAgruparPorEstado.CheckedChanged
        Rellenar()
    End Sub

#Region "Detallado"
    ''' <summary>
    ''' Returns "" when the detail grid does not exist yet, when no row is current (after a prompt)
    ''' or on error. Every caller treats "" as a reason to do nothing.
    ''' </summary>
    Private Function CodigoLineaActual() As String
        Try
            If _StrGrid Is Nothing Then Return ""
            Dim dr As DataRow = _StrGrid.FilaActual
            If dr Is Nothing Then
                SW.Util.DarMensaje("Seleccione registro")
                Return ""
            Else
                Return CodigoLinea(dr)
            End If
        Catch ex As Exception
            MostrarError(ex, "")
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The line key joins OrdenProd, Plantilla, Fase, Linea and Detalle with commas, for example
    ''' "OP1,Corte,1,3,0". OrdenProdPt's methods take this string to identify a line.
    ''' </summary>
    Private Function CodigoLinea(dr As DataRow) As String
        If dr Is Nothing Then Return ""
        Dim k As String
        k = dr("OrdenProd").ToString
        k = k & "," & dr("Plantilla").ToString
        k = k & "," & dr("Fase").ToString
        k = k & "," & dr("Linea").ToString
        k = k & "," & dr("Detalle").ToString
        Return k
    End Function

    ''' <summary>
    ''' After the edit window closes, the current row is read again to get its production order, and
    ''' the default production line is assigned to that order before the refresh.
    ''' </summary>
    Private Sub BBI_EditarDetalle_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_EditarDetalle.ItemClick
        Try
            Dim cn As String = CodigoLineaActual()
            If cn <> "" Then
                Call _OP.QuataVan.OrdenProdPt.WinPantallaEditar(cn, "")
                Dim r As DataRow = _StrGrid.FilaActual
                _OP.QuataVan.OrdenProdPt.AsignarLineaProduccionDefecto(r("OrdenProd").ToString, Nothing)
                Rellenar()
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The line-assignment window gets the selected detail rows. The list is only reloaded when it
    ''' closes with OK.
    ''' </summary>
    Private Sub BBI_SeleccionaAsignarLineaProd_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_SeleccionaAsignarLineaProd.ItemClick
        Try
            Dim dt As DataTable = _StrGrid.Seleccion
            Using fr As New FAsignarAOrdenPT(FAsignarAOrdenPT.tiposAsignaciones.linea, _OP.QuataVan, dt)
                If fr.ShowDialog = DialogResult.OK Then
                    Rellenar()
                End If
            End Using
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' This and the SelectedPageChanged handler both refresh, so the list matches whichever tab is
    ''' active.
    ''' </summary>
    Private Sub XtraTabC_TabIndexChanged(sender As Object, e As EventArgs) Handles XtraTabC.TabIndexChanged
        Rellenar()
    End Sub

    Private Sub XtraTabC_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles XtraTabC.SelectedPageChanged
        Rellenar()
    End Sub

    ''' <summary>
    ''' Deletes the current line through BorrarWin with True as the second argument, then refreshes.
    ''' </summary>
    Private Sub BBI_BorrarDetalle_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_BorrarDetalle.ItemClick
        Try
            Dim cn As String = CodigoLineaActual()
            If cn <> "" Then
                _OP.QuataVan.OrdenProdPt.BorrarWin(cn, True)
                Rellenar()
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

#End Region

#Region "Agrupado"

#End Region

    ''' <summary>
    ''' Same flow as line assignment, but the window is opened in recurso mode.
    ''' </summary>
    Private Sub BBI_AsignarRecursosOptimos_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_AsignarRecursos.ItemClick
        Try
            Dim dt As DataTable = _StrGrid.Seleccion
            Using fr As New FAsignarAOrdenPT(FAsignarAOrdenPT.tiposAsignaciones.recurso, _OP.QuataVan, dt)
                If fr.ShowDialog = DialogResult.OK Then
                    Rellenar()
                End If
            End Using
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    Private Sub FOrdenesPT_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            If Not _formActivado Then
                _formActivado = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected lines to another production order. The list is only reloaded when
    ''' MoverPtDeOrdenProd returns True.
    ''' </summary>
    Private Sub BBI_MoverDeOrdenP_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_MoverDeOrdenP.ItemClick
        Try
            Dim dtSel As DataTable = _StrGrid.Seleccion
            If _OP.MoverPtDeOrdenProd(dtSel, "") Then
                Rellenar()
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, each selected row is deleted by its key. The successes and
    ''' failures are counted and then reported. Rows with an empty key count as neither, so for 5
    ''' rows where 4 succeed and 1 fails the message reads "4 líneas borradas" and "1 fallos".
    ''' </summary>
    Private Sub BBI_BorrarSeleccion_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_BorrarSeleccion.ItemClick
        Try
            If MsgBox("¿Está seguro de que desea borrar la selección?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim dtSel As DataTable = _StrGrid.Seleccion
                Dim nBorraron As Integer = 0
                Dim nNoBorraron As Integer = 0
                For Each dr As DataRow In dtSel.Rows
                    Dim codLinea As String = CodigoLinea(dr)
                    If codLinea <> "" Then
                        If _OP.QuataVan.OrdenProdPt.Borrar(codLinea) Then
                            nBorraron += 1
                        Else
                            nNoBorraron += 1
                        End If
                    End If
                Next
                MsgBox(nBorraron & " líneas borradas" & vbNewLine & nNoBorraron & " fallos")
                Rellenar()
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Empties both grid managers' lists. Errors are ignored so that closing always goes ahead.
    ''' </summary>
    Private Sub FOrdenesPT_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not _StrGrid Is Nothing Then _StrGrid.VaciarLista()
            If Not _StrGridAgrupado Is Nothing Then _StrGridAgrupado.VaciarLista()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ChOmitirCero_CheckedChanged(sender As Object, e As EventArgs) Handles ChOmitirCero.CheckedChanged
        Rellenar()
    End Sub

    Private Sub TFechaPrevision_EditValueChanged(sender As Object, e As EventArgs) Handles TFechaPrevision.EditValueChanged

    End Sub

    ''' <summary>
    ''' The forecast date is only shown when forecast origin is checked. This handler does not
    ''' reload the list; the new origin filter applies on the next Rellenar.
    ''' </summary>
    Private Sub ChOrigenPrevision_CheckedChanged(sender As Object, e As EventArgs) Handles ChOrigenPrevision.CheckedChanged
        LFechaPrevision.Visible = ChOrigenPrevision.Checked
        TFechaPrevision.Visible = ChOrigenPrevision.Checked
    End Sub

    Private Sub TLineaProd_EditValueChanged(sender As Object, e As EventArgs) Handles TLineaProd.EditValueChanged

    End Sub

    Private Sub TLineaProd_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles TLineaProd.ButtonClick
        _OP.QuataVan.Core.Empresa.ProduccionLineas.WinPantallaSeleccionar(TLineaProd, "{Codigo},{Nombre}", "", True, "{OmitirAnulados}", "{CampoCodigo}", False, Nothing, "")
    End Sub

    ''' <summary>
    ''' Checking "all states" hides the status panel, which makes DimeFiltro drop the status
    ''' condition. The list is not reloaded here.
    ''' </summary>
    Private Sub ChEstadoTodos_CheckedChanged(sender As Object, e As EventArgs) Handles ChEstadoTodos.CheckedChanged
        PanelEstados.Visible = Not ChEstadoTodos.Checked
    End Sub

    ''' <summary>
    ''' Duplicates the current line through OrdenProdPt and then refreshes, so the copy appears in
    ''' the grid.
    ''' </summary>
    Private Sub BBI_Duplicar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Duplicar.ItemClick
        Try
            Dim cn As String = CodigoLineaActual()
            If cn <> "" Then
                _OP.QuataVan.OrdenProdPt.Duplicar_PT(cn)
                Rellenar()
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Splits the current line through Dividir_PT and reloads the list.
    ''' </summary>
    Private Sub BBI_ActualDividir_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ActualDividir.ItemClick
        Try
            Dim cn As String = CodigoLineaActual()
            If cn <> "" Then
                Dim cn2 As String = _OP.QuataVan.OrdenProdPt.Dividir_PT(cn)
                Rellenar()
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the OrdenProd field of the current line by its key and checks that the order exists
    ''' before opening its editor. Otherwise the missing code is reported.
    ''' </summary>
    Private Sub BBI_EditarOrdenProd_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_EditarOrdenProd.ItemClick
        Try
            Dim cn As String = CodigoLineaActual()
            If cn <> "" Then
                Dim cop As String = _OP.QuataVan.OrdenProdPt.ValorCampo(cn, "OrdenProd", False).ToString
                If _OP.QuataVan.OrdenesProd.Existe(cop, False) Then
                    _OP.QuataVan.OrdenesProd.WinPantallaEditar(cop, "")
                Else
                    MsgBox("No existe la orden de producción: " & cop)
                End If
            Else
                MsgBox("Error obteniendo la orden de producción")
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

End Class
