' Lets the user review work orders for one date, move them between production lines and mark them
' as sequenced. On the sequencing tab, one grid lists orders filtered by the state combo and the
' date. A second grid totals each line's orders, and a third shows the orders of the focused line.
' The other tab lists orders in the "Secuenciada" and "Activa" states for the same date. Rellenar
' reloads whichever tab is shown and runs on load, F5, tab or state change, the toolbar button and
' after every update. The line label carries the focused line from RellenarOTsLinea to the
' sequencing button.
Imports StrTrazaCore
Imports StrDX
Imports VALRITO.Data
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Data

Public Class FSecuenciarOT
    Private ReadOnly _StrP As __QuataVan
    ''' <summary>
    ''' The five grid managers are created in the Load handler, each bound to one grid and a named
    ''' layout; until then they are Nothing, which RellenarLineas checks for.
    ''' </summary>
    Private _StrGridLineas As XtraGridManager
    Private _StrGridOTs As XtraGridManager
    Private _StrGridOTsLinea As XtraGridManager
    Private _StrGridActivar As XtraGridManager
    Private _StrGridActivas As XtraGridManager

    Sub New(StrP_ As __QuataVan)
        InitializeComponent()
        _StrP = StrP_

    End Sub


    ''' <summary>
    ''' F5 reloads the current tab and F11 closes the form; any exception raised here is ignored
    ''' without a message.
    ''' </summary>
    Private Sub FSecuenciarOT_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.F5
                    Rellenar()
                Case Keys.F11
                    PulsarCerrar()
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The state panel is only shown on the sequencing tab, because the state combo only filters
    ''' those grids; the other tab uses the fixed states "Secuenciada" and "Activa". Returns False
    ''' after showing the error.
    ''' </summary>
    Private Function Rellenar() As Boolean
        Try
            If XtraTabC.SelectedTabPage Is XtraTabPageSecuenciar Then
                GrEstado.Visible = True
                RellenarGridOTs()
                RellenarLineas()
            Else
                GrEstado.Visible = False
                RellenarGridActivar()
                RellenarGridActivas()
            End If
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Sub FSecuenciarOT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ClXtraEditors.ButtonEdit.CargarFuncionesFecha(TFecha)
            StrDX.ClXtraEditors.ComboBoxEdit.ComboRellenar(CoEstado, _
                StrTrazaCore.__Core.__Empresa.__Produccion.__OrdenesProd.__OrdenesTrabajo.Estados(), False, "Provisional", True, False, True)


            ' The date box starts at today in short-date format, so the first fill shows today's
            ' orders.
            TFecha.Text = Format(Now, "d")

            ' The grid managers must exist before Rellenar at the end of this handler, since every
            ' fill method passes them to the data layer.
            _StrGridOTs = New XtraGridManager(GridOTs, DB, "SecuenciarOTs", "Defecto", "", "", "")

            _StrGridActivar = New XtraGridManager(GridActivar, DB, "SecuenciarActivarOTs", "Defecto", "", "", "")
            _StrGridActivas = New XtraGridManager(GridActivas, DB, "SecuenciarActivasOTs", "Defecto", "", "", "")

            _StrGridLineas = New XtraGridManager(GridLineas, DB, "SecuenciarLineasPR", "Defecto", "", "", "")
            _StrGridOTsLinea = New XtraGridManager(GridOTsLinea, DB, "SecuenciarOTsLinea", "Defecto", "", "", "")

            Rellenar()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' All three fillers share one routine and differ only in target grid and state; the empty last
    ''' argument leaves the line unfiltered.
    ''' </summary>
    Private Function RellenarGridOTs() As Boolean
        Return _StrP.OrdenesTrabajo.RellenarGridOTs(_StrGridOTs, VALRITO.Types.Text.ToStringNullSafe(CoEstado.EditValue), TFecha.Text, "")
    End Function
    Private Function RellenarGridActivar() As Boolean
        Return _StrP.OrdenesTrabajo.RellenarGridOTs(_StrGridActivar, "Secuenciada", TFecha.Text, "")
    End Function
    Private Function RellenarGridActivas() As Boolean
        Return _StrP.OrdenesTrabajo.RellenarGridOTs(_StrGridActivas, "Activa", TFecha.Text, "")
    End Function
    Private Function RellenarLineas() As Boolean
        Try
            Dim sSql As String
            If _StrGridLineas Is Nothing Then
                Return False
            End If
            ' The query yields one row per production line with its earliest planned activation
            ' and total planned minutes. For example, a line with orders of 30 and 45 minutes
            ' shows 75. A line with no matching orders still appears, with empty totals, because
            ' of the LEFT JOIN.
            sSql = "SELECT L.LineaProduccion,L.Nombre,L.Porc_OEE,L.TipoLinea,L.Orden"
            sSql &= ",MIN(OT.FechaPrevActivacion) PrevActivacion,SUM(OT.DuracionPrevista_min) DuracionPrev_min"
            sSql &= " FROM P_LineasProduccion L"
            sSql &= " LEFT JOIN P_OrdenTrabajo OT ON OT.LineaProduccion=L.LineaProduccion"
            ' The date filter is part of the join condition, so lines without orders on that date
            ' still appear. Without a valid date, totals cover all orders of each line.
            If IsDate(TFecha.Text) Then sSql &= _StrP.Db.GetDateFilter("OT.Fecha", TFecha.Text, TFecha.Text, True, False)
            sSql &= " GROUP BY L.LineaProduccion,L.Nombre,L.Porc_OEE,L.TipoLinea,L.Orden"
            sSql &= " ORDER BY L.Orden,L.LineaProduccion"

            ' The per-line grid is refreshed only when the line list loaded; otherwise it keeps
            ' its previous contents.
            If _StrGridLineas.RellenaLista(sSql) Then
                RellenarOTsLinea()
            End If
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The label is cleared first, so if there is no focused line it stays empty and the sequencing
    ''' button does nothing. Column 0 is the line code because the line query selects
    ''' LineaProduccion first. The per-line grid uses the same state and date filters as the main
    ''' order grid.
    ''' </summary>
    Private Function RellenarOTsLinea() As Boolean
        Try
            Dim dr As DataRow
            Dim sLinea As String
            LLineaProduccion.Text = ""
            dr = _StrGridLineas.FilaActual()
            If dr Is Nothing Then
                Return _StrGridOTsLinea.VaciarLista()
            End If
            sLinea = dr(0).ToString
            LLineaProduccion.Text = sLinea
            Return _StrP.OrdenesTrabajo.RellenarGridOTs(_StrGridOTsLinea, VALRITO.Types.Text.ToStringNullSafe(CoEstado.EditValue), TFecha.Text, sLinea)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Function DB() As IDb
        Return _StrP.Db
    End Function


    Private Function PulsarCerrar() As Boolean
        Try
            Close()
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Sub BBI_RehacerLista_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBI_RehacerLista.ItemClick
        Rellenar()
    End Sub

    ''' <summary>
    ''' Moves each selected order to the default line of its article (LINEA_PR), read through the
    ''' order's CodArticulo. An order is written only when that default is non-empty and differs
    ''' from its current line. For example, an order on L2 whose article defaults to L1 is updated
    ''' and counted, while one already on L1 is skipped. No state check is made here. Rows with an
    ''' empty code are skipped silently.
    ''' </summary>
    Private Sub BAsignarLinea_Click(sender As Object, e As EventArgs) Handles BAsignarLineaDefecto.Click
        Try
            Dim dt As DataTable
            Dim dR As DataRow
            Dim sOt As String
            Dim sLinea_OT As String
            Dim Art As String
            Dim drA As DataRow
            Dim sLinaPR As String
            Dim i As Integer
            Dim sLineas As String
            dt = _StrGridOTs.Seleccion()
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                SW.Util.DarMensaje("Seleccione OTs")
                Exit Sub
            End If
            i = 0
            For Each dR In dt.Rows
                sOt = dR(0).ToString
                sLinea_OT = dR("LineaProduccion").ToString
                If sOt <> "" Then
                    Art = _StrP.OrdenesTrabajo.ValorCampo({sOt}, "CodArticulo").ToString
                    If Art <> "" Then
                        drA = _StrP.DR_Articulos(Art, "LINEA_PR,LINEAS_PR")
                        sLinaPR = drA(0).ToString
                        sLineas = drA(1).ToString
                        If sLinaPR <> "" AndAlso sLinea_OT <> sLinaPR Then
                            If _StrP.OrdenesTrabajo.Actualizar({sOt}, {"LineaProduccion"}, {sLinaPR}, Nothing, "", False, False, True) Then
                                i += 1
                            End If
                        End If
                    Else
                        MsgBox("La OT " & sOt & " no tiene artículo")
                    End If
                End If
            Next dR
            ' The count covers only updates that reported success, and the reload shows the new
            ' lines.
            SW.Util.DarMensaje(i & " OTs actualizadas")
            Rellenar()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the production order editor for the focused order, using its OrdenProd column rather
    ''' than its own code.
    ''' </summary>
    Private Sub BVerOrdenProduccion_Click(sender As Object, e As EventArgs) Handles BVerOrdenProduccion.Click
        Try
            Dim drOT As DataRow
            Dim sOT As String
            drOT = _StrGridOTs.FilaActual()
            If drOT Is Nothing Then
                MsgBox("Seleccione la OT")
                Exit Sub
            End If
            sOT = drOT("OrdenProd").ToString
            If sOT <> "" Then
                _StrP.OrdenesProd.WinPantallaEditar({sOT}, "", 0, False)
            Else
                MsgBox("No encontrada la orden de producción de la OT")
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Any selection change in this view reloads the per-line grid and label from the focused row
    ''' of the line grid.
    ''' </summary>
    Private Sub GridView3_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles GridView3.SelectionChanged
        RellenarOTsLinea()
    End Sub

    ''' <summary>
    ''' Assigns one line, chosen by the user, to all selected orders. If the chooser returns an
    ''' empty string, nothing is changed and nothing is reloaded.
    ''' </summary>
    Private Sub BAsignarLinea_Click_1(sender As Object, e As EventArgs) Handles BAsignarLinea.Click
        Try
            Dim dt As DataTable
            Dim dR As DataRow
            Dim sOt As String
            Dim sLinPRsel As String
            Dim i As Integer
            dt = _StrGridOTs.Seleccion()
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                SW.Util.DarMensaje("Seleccion OTs")
                Exit Sub
            End If

            sLinPRsel = _StrP.Core.Empresa.ProduccionLineas.WinPantallaSeleccionar("{Codigo},{Nombre}", "", False, "{OmitirAnulados}", "{CampoCodigo}", False, "")


            If sLinPRsel <> "" Then
                i = 0
                For Each dR In dt.Rows
                    sOt = dR(0).ToString
                    ' Only Provisional orders may change line; each other order is reported with
                    ' its current state and left unchanged.
                    If _StrP.OrdenesTrabajo.DimeEstadoOrdenTrabajo(sOt) = StrTrazaCore.__Core.__Empresa.__Produccion.EstadosOrdenesTrabajo.Provisional Then

                        If _StrP.OrdenesTrabajo.Actualizar({sOt}, {"LineaProduccion"}, {sLinPRsel}, Nothing, "", False, False, True) Then
                            i += 1
                        End If
                    Else
                        MsgBox("La orden " & sOt & " no se puede cambiar porque sue estado es:" & _StrP.OrdenesTrabajo.DimeEstadoOrdenTrabajo(sOt).ToString)
                    End If

                Next dR
                SW.Util.DarMensaje(i & " registros actualizados")
                Rellenar()
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BBI_Cerrar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBI_Cerrar.ItemClick
        PulsarCerrar()
    End Sub

    ''' <summary>
    ''' Sequences the orders of the line shown in the label. Answering Yes selects every row of the
    ''' per-line grid, while No keeps the user's own selection.
    ''' </summary>
    Private Sub BOtLineaSecuenciar_Click(sender As Object, e As EventArgs) Handles BOtLineaSecuenciar.Click
        Try
            Dim sLinPR As String
            Dim dt As DataTable
            Dim dr As DataRow
            Dim sOT As String
            Dim sEstado As String
            Dim i As Integer
            Dim sHora As String
            Dim FHora As Date
            Dim sFechaHora As String

            sLinPR = LLineaProduccion.Text
            If LLineaProduccion.Text = "" Then Exit Sub
            If MsgBox("¿Marco todas las OTs de la línea como secuenciadas?", vbYesNo) = MsgBoxResult.Yes Then
                _StrGridOTsLinea.GridV.SelectAll()
            End If
            dt = _StrGridOTsLinea.Seleccion()
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                SW.Util.DarMensaje("No hay OTs")
                Exit Sub
            End If
            i = 0
            For Each dr In dt.Rows
                sOT = dr(0).ToString
                sEstado = dr("Estado").ToString
                ' Only rows whose Estado is "Provisional" move to "Secuenciada"; the check reads
                ' the grid row, not the database.
                If sEstado = "Provisional" Then
                    If _StrP.OrdenesTrabajo.Actualizar({sOT}, {"Estado"}, {"Secuenciada"}, Nothing, "", False, False, True) Then
                        i += 1
                    End If
                    ' The start-time prompt appears while the success count is one, which is
                    ' normally just after the first order is sequenced. Later orders keep their
                    ' existing activation date.
                    If i = 1 Then
                        sHora = "07:00"
                        sHora = InputBox("Hora de comienzo:", "", sHora)
                        If sHora <> "" Then
                            Try
                                ' The activation time joins the order's own Fecha in short-date
                                ' format with the entered time, such as its date plus "07:00". If
                                ' the result is not a valid date, nothing is written.
                                FHora = _StrP.OrdenesTrabajo.ValorCampo({sOT}, "Fecha")
                                sFechaHora = Format(FHora, "d") & " " & sHora
                                If IsDate(sFechaHora) Then

                                    If _StrP.OrdenesTrabajo.Actualizar({sOT}, {"FechaPrevActivacion"}, {CDate(sFechaHora)}, Nothing, "", False, False, True) Then

                                    End If
                                End If


                            Catch ex As Exception

                            End Try

                        End If

                    End If

                Else
                    MsgBox("La orden " & sOT & " no está en provisional")
                End If
            Next
            SW.Util.DarMensaje(i & " secuenciadas")
            ' Only the per-line grid is reloaded; the summary totals refresh on the next full
            ' Rellenar.
            RellenarOTsLinea()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub GridLineas_Click(sender As Object, e As EventArgs) Handles GridLineas.Click

    End Sub

    Private Sub XtraTabC_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles XtraTabC.SelectedPageChanged
        Rellenar()

    End Sub

    ''' <summary>
    ''' Changing the state filter reloads the current tab, so the main and per-line grids both
    ''' follow the new state.
    ''' </summary>
    Private Sub CoEstado_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CoEstado.SelectedIndexChanged
        Rellenar()

    End Sub
End Class
