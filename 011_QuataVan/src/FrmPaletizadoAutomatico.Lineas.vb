' Sets up the automatic palletizing form. It copies configuration parameters into display fields,
' builds the list of production lines, finds an active production order on them and fills the
' pallet grid with SQL built against the automatic-pallet table. Loading runs once, guarded by
' _formCargado: the load handler fills the mode combo and the parameter fields, then CargarLineas
' shows one checkbox per line and calls IniciarOP, which sets _OP. RellenarPalets does nothing
' until _formCargado is True. Both RellenaComboOT and RellenarPalets filter on _OP and on the
' semicolon list of selected lines from DimeLineas. The remaining handlers close the form, toggle
' the split view, show line information and react to F5 and F11.
Imports System.Windows.Forms

Imports VALRITO
Imports VALRITO.Types
Imports SW
Imports StrTrazaCore

Imports StrExtensiones
Imports StrGeneradorArchivos
Imports StrMaestroDX
Imports StrTrazaApi
Imports StrTrazaApi.Producto
Imports StrDX
Imports StrSGA
Imports StrSGA.DataSource
Imports StrSGA.DimensionesMedidas
Imports StrSGA.Recursos

Partial Public Class FrmPaletizadoAutomatico
    Inherits DevExpress.XtraEditors.XtraForm

    '' Constructor - Load

    Public Sub New(ByVal StrP_ As __QuataVan)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' _StrP must be assigned before _producto is built, because the next line reads
        ' _StrP.Core.
        _StrP = StrP_
        ' The product helper is built from the core object and the LInfoComEti label.
        _producto = New __Core.__Empresa.__Producto(_StrP.Core, LInfoComEti)

    End Sub

#Region "Líneas de producción"

    ''' <summary>
    ''' Merges the possible lines and the LineaProduccion_2 parameter into _lineasProduccion and
    ''' asks the user for lines if both are empty. It shows one checkbox per line, up to seven, and
    ''' then starts the production order. On any failure it closes the form and returns False, which
    ''' the load handler uses to stop.
    ''' </summary>
    Private Function CargarLineas() As Boolean
        Try

            Dim lineasPosibles As String = _StrP.Core.Empresa.LineasProduccionPosibles
            TLineaProduccion.Text = lineasPosibles

            Dim lineaProduccion2 As String = _StrP.Core.ParametroConfiguracion("LineaProduccion_2")
            TLineaProduccion_2.Text = lineaProduccion2

            ' Joining with ";" makes both sources one list, so "L1;L2" and "L3" give "L1;L2;L3".
            ' When the first source is empty the result starts with a separator, as in ";L3".
            _lineasProduccion = lineasPosibles & ";" & lineaProduccion2

            ' Removes that leading separator, so ";L3" becomes "L3" and ";" becomes "". The string
            ' always holds at least ";", so Substring(0, 1) has a character to read.
            If _lineasProduccion.Substring(0, 1) = ";" Then _lineasProduccion = _lineasProduccion.Substring(1)

            ' All checkboxes are hidden first, so only the boxes filled by the loop below end up
            ' visible.
            ChLinea1.Visible = False
            ChLinea2.Visible = False
            ChLinea3.Visible = False
            ChLinea4.Visible = False
            ChLinea5.Visible = False
            ChLinea6.Visible = False
            ChLinea7.Visible = False

            ' An empty list is offered once to the user. A blank or cancelled answer closes the
            ' form.
            If _lineasProduccion = "" Then
                _lineasProduccion = InputBox("Lineas")

                If _lineasProduccion = "" Then
                    MsgBox("No se han indicado las líneas de producción en el parámetro: LineaProduccion")
                    Me.Close()
                    Return False
                End If
            End If

            RegistrarLog("Iniciando líneas: " & _lineasProduccion)

            Dim hayLineas As Boolean = False

            ' Split keeps empty entries, so "L1;;L2" yields three items. The loop skips the empty
            ' ones, so i counts only real line names.
            Dim arrayLineas() As String = _lineasProduccion.Split(";"c)

            Dim i As Integer = 0
            For Each linea As String In arrayLineas
                If linea = "" Then
                    Continue For
                End If

                ' i is the 1-based position among non-empty names, and it picks the checkbox that
                ' receives the name.
                i = i + 1

                Select Case i
                    Case 1
                        ChLinea1.Text = linea
                        ChLinea1.Visible = True

                        ' Setting the flag only in the first case is enough, because any non-empty
                        ' line reaches case 1 first.
                        hayLineas = True

                    Case 2
                        ChLinea2.Text = linea
                        ChLinea2.Visible = True

                    Case 3
                        ChLinea3.Text = linea
                        ChLinea3.Visible = True

                    Case 4
                        ChLinea4.Text = linea
                        ChLinea4.Visible = True

                    Case 5
                        ChLinea5.Text = linea
                        ChLinea5.Visible = True

                    Case 6
                        ChLinea6.Text = linea
                        ChLinea6.Visible = True

                    Case 7
                        ChLinea7.Text = linea
                        ChLinea7.Visible = True

                    ' Names past the seventh get no checkbox, but i still counts them.
                    Case Else
                        MsgBox("Sólo se pueden gestionar 6 líneas. La línea " & linea & " se queda fuera...")

                End Select

            Next

            If hayLineas = False Then
                MsgBox("No hay líneas")
                Me.Close()
                Return False
            End If

            ' The count includes names that got no checkbox, so eight names give _numLineas = 8.
            _numLineas = i

            ' IniciarOP receives the raw split array, including empty entries and any names beyond
            ' the seventh.
            If Not IniciarOP(arrayLineas) Then
                Me.Close()
                Return False
            End If

            ' The encajado panel is shown only after an order has been found.
            PanelEncajado.Visible = True

            Return True

        Catch ex As Exception
            Util.MostrarError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills the OT combo with the distinct work orders of _OP on the selected lines, leaving out
    ''' annulled rows and sorting by OrdenTrabajo. The combo is left empty when no line is selected
    ''' or the query returns nothing.
    ''' </summary>
    Private Function RellenaComboOT() As Boolean
        Try

            Dim lineas As String = DimeLineas()
            If lineas = "" Then
                ComboVaciar(CoOT)

            Else

                ' The combo is cleared before refilling, so entries from an earlier line selection
                ' do not remain.
                ComboVaciar(CoOT)

                Dim consulta As String = "SELECT DISTINCT OrdenTrabajo FROM " & _StrP.OrdenProdPt.Tabla
                consulta = consulta & " WHERE OrdenProd=" & _OP.SQL_EntreComillas
                ' The semicolon list of selected lines goes to GetSqlFilter with ";" as separator
                ' and " AND " as connector, which adds the LineaProduccion condition to the WHERE
                ' clause.
                consulta = consulta & _StrP.Db.GetSqlFilter("", "LineaProduccion", lineas, Type_.BasicDataTypes.Texto, False, ";"c, " AND ")
                consulta = consulta & " AND FechaAnulacion IS NULL"
                consulta = consulta & " ORDER BY OrdenTrabajo"

                Dim dtOt As DataTable = _StrP.Core.Db.GetDataTable(consulta)
                ' A Nothing result and an empty table are both treated as no work orders.
                If dtOt Is Nothing OrElse dtOt.Rows.Count = 0 Then
                    ComboVaciar(CoOT)

                Else
                    Dim datosCombo As String() = SL.Datos.A_Array(dtOt)
                    ComboRellenar(CoOT, datosCombo, False, "", False, False, True)

                End If
            End If

            Return True

        Catch ex As Exception
            Util.MostrarError(ex)
            Return False
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Runs its body only once, guarded by _formCargado. For the generation mode,
    ''' PaletAut_Emparejar takes precedence over PaletAut_Manual, and "Generar picos" applies when
    ''' neither is set. If both are true, the mode is "Emparejar impares".
    ''' </summary>
    Private Sub FrmEncajadoAutomatico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            If _formCargado = False Then

                Dim modo As String = "Generar picos"

                If _StrP.Core.ParametroConfiguracion_bool("PaletAut_Emparejar") Then
                    modo = "Emparejar impares"

                ElseIf _StrP.Core.ParametroConfiguracion_bool("PaletAut_Manual") Then
                    modo = "Manual"
                End If

                ' The three modes are fixed, and the mode chosen above is preselected.
                ComboRellenar(CoModoGeneracionPalets, {"Manual", "Generar picos", "Emparejar impares"}, False, modo, False, False, False)

                TFecha.Text = Format(Now, "dd/MM/yyyy")

                TPaletAutIniEncajado.Text = _StrP.Core.ParametroConfiguracion("PaletAutIniEncajado")
                Dim plcCajasPuntoID As String = _StrP.Core.ParametroConfiguracion("PlcCajasPuntoID")
                TPlcCajasPuntoID.Text = plcCajasPuntoID

                Dim plcCajasPuntoID_2 As String = _StrP.Core.ParametroConfiguracion("PlcCajasPuntoID_2")
                TPlcCajasPuntoID_2.Text = plcCajasPuntoID_2

                Dim lineasEncajadoIdCaja As String = _StrP.Core.ParametroConfiguracion("LineasEncajadoIdCaja")
                TLineasEncajadoIdCaja.Text = lineasEncajadoIdCaja

                Dim tiposTerceroManuales As String = _StrP.Core.ParametroConfiguracion("TiposTerceroManuales")
                TTiposTerceroManuales.Text = tiposTerceroManuales

                ' A parameter that converts to 0 is treated as unset and replaced by 2 towers. The
                ' box minimum below falls back to 4 the same way.
                Dim minTorres As Integer = _StrP.Core.ParametroConfiguracion("MinimoNumTorresPalet").A_Integer
                If minTorres = 0 Then minTorres = 2
                TMinimoNumTorresPalet.Text = minTorres.ToString

                Dim minCajas As Integer = _StrP.Core.ParametroConfiguracion("MinimoNumCajasPalet").A_Integer
                If minCajas = 0 Then minCajas = 4
                TMinimoNumCajasPalet.Text = minCajas.ToString

                TSincroIniPaletAut.Text = _StrP.PaletsAut.PlantillaSincroIniPalet
                TSincroIncrPaletAut.Text = _StrP.PaletsAut.PlantillaSincroIncrPalet
                TSincroFinPaletAut.Text = _StrP.PaletsAut.PlantillaSincroFinPalet

                RegistrarLog("Iniciando formulario de encajado automático")

                '' Conexión a BD
                If _StrP Is Nothing Then
                    MsgBox("Sin conexión")
                    Me.Close()
                Else
                    '' Información del usuarios
                    LEmpresa.Text = "Empresa: " & _StrP.Core.CompanyCode
                    LDelegacion.Text = "Delegación: " & _StrP.Core.CompanyBranchCode
                    LPuesto.Text = "Puesto: " & _StrP.Core.WorkStationCode
                    LUsuario.Text = "Usuario: " & _StrP.Core.Authentication?.User?.UserCode
                    LPerfil.Text = "Perfil: " & _StrP.Core.AppProfileCode
                    LVersion.Text = "STR - Paletizado Versión " & My.Application.Info.Version.ToString

                    '' Carga del formulario
                    VaciarOT()
                    ' When CargarLineas fails, the form is already closing. Returning here skips
                    ' the position restore and leaves _formCargado False, so RellenarPalets never
                    ' queries.
                    If Not CargarLineas() Then Return
                    ' All shown lines start selected, so the first grid fill covers every line.
                    SeleccionarTodasLasLineas()

                    SW.Form.Posicion.Recuperar(Me, "", True)
                End If

                ' The flag must be set before RellenarPalets, because that method returns early
                ' while it is False.
                _formCargado = True

                RellenarPalets()

            End If

        Catch ex As Exception
            Util.MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the lines in order and asks each one for an order in Activa state, falling back to
    ''' Secuenciada. The first line that yields a non-empty order ends the search. For example, if
    ''' L1 has none and L2 has a sequenced order "OP7", then _OP becomes "OP7". Each line without an
    ''' order is logged.
    ''' </summary>
    Private Function IniciarOP(ByVal arrayLineas() As String) As Boolean
        Dim estado_rotura_Detalle As Boolean
        Try

            Dim op_encontrada As Boolean = False
            For Each linea As String In arrayLineas
                ' Once an order is found, the remaining lines are skipped, so _OP keeps the first
                ' line's order.
                If op_encontrada = True Then
                    Continue For
                End If

                If linea = "" Then
                    Continue For
                End If

                _OP = _StrP.OrdenesTrabajo.DimeOP_Activa(linea, estado_rotura_Detalle, __Core.__Empresa.__Produccion.EstadosOrdenesTrabajo.Activa)
                If _OP = "" Then
                    _OP = _StrP.OrdenesTrabajo.DimeOP_Activa(linea, estado_rotura_Detalle, __Core.__Empresa.__Produccion.EstadosOrdenesTrabajo.Secuenciada)
                    If _OP = "" Then
                        RegistrarLog("No hay ordenes de producción para la fecha actual en la línea" & linea, True)
                    Else
                        op_encontrada = True
                    End If
                End If

                ' This covers the Activa case, where the inner branch above never sets the flag.
                If Not _OP = "" Then
                    op_encontrada = True
                End If
            Next

            ' When no line has an order, the method returns False and CargarLineas closes the
            ' form.
            If op_encontrada = False Then
                RegistrarLog("No hay ordenes de producción para la fecha actual", True)
                Return False
            End If

            RegistrarLog("Iniciada la O.P.: " & _OP)

            LOP.Text = _OP

            Return True

        Catch ex As Exception
            Util.MostrarError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clears the work order and article fields. Because RellenarPalets filters by LCodArticulo
    ''' only when it has text, clearing it also removes the article filter.
    ''' </summary>
    Private Function VaciarOT() As Boolean
        Try
            CoOT.EditValue = ""
            LCodArticulo.Text = ""
            LNombreArticulo.Text = ""

            Return True

        Catch ex As Exception
            Util.MostrarError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the pallet query piece by piece and hands it to the grid manager. The grouped mode
    ''' totals pallets per line, article and delivery time, with optional client type and platform
    ''' columns, and uses list codes Agr or AgrPl. The detailed mode selects every column with list
    ''' code def.
    ''' </summary>
    Private Function RellenarPalets() As Boolean
        Try

            ' Before loading finishes there is no order or line list to filter on, so it returns
            ' True without a query.
            If _formCargado = False Then Return True

            Dim LstTitle As String = "def"

            ' The grid manager is created once, on first use, and then reused.
            If _StrGridPalets Is Nothing Then
                _StrGridPalets = New XtraGridManager(GridPalets, _StrP.Db, "PalAuto_Palets", LstTitle)
            End If

            Dim lineas As String = DimeLineas()

            ' With no line selected the grid is emptied and no query runs.
            If lineas = "" Then
                Return _StrGridPalets.VaciarLista()
            End If

            Dim ot As String = CoOT.Text

            Dim sel As String
            If ChAgrupado.Checked Then

                ' CodigoLista picks the saved grid layout. AgrPl replaces Agr when the platform
                ' columns are added.
                _StrGridPalets.CodigoLista = "Agr"

                sel = "SELECT LineaProduccion,CodArticulo,NombreArticulo,FechaEntrega,Format(FechaEntrega,'HH:mm:ss') AS HoraEntrega" & vbCrLf

                If ChVerPlataforma.Checked Then
                    sel = sel & ",TipoCliente,Plataforma" & vbCrLf
                    _StrGridPalets.CodigoLista = "AgrPl"
                End If

                sel = sel & ",ProcGen"
                ' Example for two pallets in a group, with 10 and 6 planned boxes, 4 and 6 read,
                ' and UdCaja 12: CajasPendientes = 6 + 0 = 6 and UdsPtes = 72.
                sel = sel & ",COUNT(IdPalet) AS Palets,SUM(NumCajasPrevistas) CajasPrevistas,SUM(NumCajasPrevistas * UdCaja) UdsPrev,SUM(NumCajasLeidas) CajasLeidas,SUM(NumCajasPrevistas-NumCajasLeidas) CajasPendientes,SUM((NumCajasPrevistas-NumCajasLeidas) * UdCaja) UdsPtes,SUM(NumCajasFinales) CajasFinales,SUM(NumCajasFinales * UdCaja) UdsFinales" & vbCrLf

            Else
                _StrGridPalets.CodigoLista = "def"
                sel = "SELECT *"

            End If

            '' FROM
            sel = sel & " FROM " & _StrP.PaletsAut.Tabla & " P" & vbCrLf

            '' WHERE -- NO Anulados
            sel = sel & " WHERE P.OrdenProd=" & _OP.SQL_EntreComillas & vbCrLf

            '' ****************
            '' --- Filtros

            '' Líneas
            sel = sel & _StrP.Db.GetSqlFilter("P", "LineaProduccion", lineas, Type_.BasicDataTypes.Texto, False, ";"c, " AND ")

            '' NO anulados
            sel = sel & " AND P.FechaAnulacion IS NULL" & vbCrLf

            '' Pallet de la OT actual
            If Not ot = "" AndAlso ChSoloOtActual.Checked AndAlso ChSoloOtActual.Visible Then sel = sel & " AND P.OrdenTrabajo=" & ot.SQL_EntreComillas & vbCrLf

            '' Articulo
            Dim codArticulo As String = LCodArticulo.Text
            ' The article filter is applied only when an article is shown.
            If Not codArticulo = "" Then sel = sel & " AND P.CodArticulo=" & codArticulo.SQL_EntreComillas & vbCrLf

            '' Pendientes, iniciados, cerrados
            If Not ChPendientes.Checked OrElse Not ChIniciados.Checked OrElse Not ChFinalizados.Checked Then

                ' The state filter is added only when at least one of the three boxes is
                ' unchecked. Each checked box adds its states, joined with OR: pending is
                ' EnCalentamiento or Pendiente, started is Iniciado, and finished is
                ' Sacado_del_Palet or Cerrado.
                Dim filtroEstados As String = ""
                If ChPendientes.Checked Then
                    '' Pendientes
                    filtroEstados = "P.ESTADO IN (" & __Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet.EnCalentamiento.ToString.SQL_EntreComillas & "," & __Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet.Pendiente.ToString.SQL_EntreComillas & ")" & vbCrLf
                End If

                If ChIniciados.Checked Then
                    '' Iniciados
                    If Not filtroEstados = "" Then filtroEstados = filtroEstados & " OR "
                    filtroEstados = filtroEstados & "P.ESTADO=" & __Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet.Iniciado.ToString.SQL_EntreComillas & vbCrLf
                End If

                If ChFinalizados.Checked Then
                    '' Finalizados
                    If Not filtroEstados = "" Then filtroEstados = filtroEstados & " OR "
                    filtroEstados = filtroEstados & "P.ESTADO IN (" & __Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet.Sacado_del_Palet.ToString.SQL_EntreComillas & "," & __Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet.Cerrado.ToString.SQL_EntreComillas & ")" & vbCrLf
                End If

                If filtroEstados = "" Then
                    ' With no state box checked, 0=1 makes the query return no rows instead of
                    ' dropping the filter.
                    sel = sel & " AND 0=1"
                Else
                    ' The parentheses keep the OR terms from mixing with the AND conditions before
                    ' them.
                    sel = sel & " AND (" & filtroEstados & ")" & vbCrLf
                End If
            End If

            '' Sólo para controlar que no se ha perdido el puntero al grid...
            If _StrGridPalets.GridV Is Nothing Then Return False

            If ChAgrupado.Checked Then
                ' The grouped view allows column sorting, while the detailed view keeps the server
                ' order.
                _StrGridPalets.GridV.OptionsCustomization.AllowSort = True

                ' GROUP BY must repeat the non-aggregated SELECT columns exactly, including the
                ' Format expression, the optional platform columns and ProcGen. Changing one list
                ' requires changing the other.
                sel = sel & " GROUP BY LineaProduccion,CodArticulo,NombreArticulo,FechaEntrega,Format(FechaEntrega,'HH:mm:ss')" & vbCrLf

                If ChVerPlataforma.Checked Then
                    sel = sel & ",TipoCliente,Plataforma" & vbCrLf
                End If

                sel = sel & ",ProcGen" & vbCrLf

            Else
                _StrGridPalets.GridV.OptionsCustomization.AllowSort = False

                ' Detailed rows are ordered by delivery day, then Picos descending, then Orden.
                sel = sel & " ORDER BY CAST(FechaEntrega AS DATE),Picos DESC,Orden" & vbCrLf

            End If

            Return _StrGridPalets.RellenaLista(sel)

        Catch ex As Exception
            Util.MostrarError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shows the controls again only when BCerrar is hidden and both reading viewers are absent or
    ''' closed. Each viewer reference is dropped once its form reports it is closed.
    ''' </summary>
    Private Sub FrmEncajadoAutomatico_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try

            If _formActivado = False Then
                _formActivado = True
            End If

            ' Returning here also skips the viewer checks, so viewer references are kept while
            ' BCerrar is visible.
            If BCerrar.Visible Then Return

            ' An open first viewer stops the method before the second viewer is checked.
            If Not _frmVisorLecturas_1 Is Nothing AndAlso _frmVisorLecturas_1.cerrado = False Then Return

            _frmVisorLecturas_1 = Nothing

            If Not _frmVisorLecturas_2 Is Nothing AndAlso _frmVisorLecturas_2.cerrado = False Then Return

            _frmVisorLecturas_2 = Nothing

            MostrarControles(True)

        Catch ex As Exception
            Util.MostrarError(ex)
        End Try
    End Sub


    '' ***************  Cerrar

    Private Sub BCerrar_Click(sender As Object, e As EventArgs) Handles BCerrar.Click
        PulsarCerrar()
    End Sub

    ''' <summary>
    ''' Shared by the close button and the F11 key.
    ''' </summary>
    Private Function PulsarCerrar() As Boolean
        Try

            Me.Close()

            Return True
        Catch ex As Exception
            Util.MostrarError(ex)
            Return False
        End Try
    End Function


    '' ******************* Teclas rápidas

    Private Sub FrmEncajadoAutomatico_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Any exception here is caught and ignored, so a key press never shows an error dialog.
        Try

            Select Case e.KeyCode
                Case Keys.F5
                    RefrescarPaginaActual()

                Case Keys.F11
                    ' F11 closes the form only when the close button is enabled and visible, so
                    ' the keyboard cannot close it while the button is hidden.
                    If BCerrar.Enabled AndAlso BCerrar.Visible Then PulsarCerrar()

            End Select

        Catch ex As Exception

        End Try
    End Sub


    '' ******************* Información de la línea ******************

    Private Sub BInfo_Click(sender As Object, e As EventArgs) Handles BInfo.Click
        Try
            ' Uses a single production line. When none is returned, only the prompt message is
            ' shown.
            Dim linea As String = DimeLineaProduccion()
            If Not linea = "" Then

                '' Abrimos el formulario con información de la línea
                Dim frm As New FrmInfoLinea(_StrP, linea)
                ' The line information form is modal, and the handler returns after it closes.
                frm.ShowDialog()
                Return
            End If

            Util.DarMensaje("Linea?")

            Return

        Catch ex As Exception
            Util.MostrarError(ex)
        End Try
    End Sub


    '' ******************* VOLVER
    Private Sub BVolver_Click(sender As Object, e As EventArgs) Handles BVolver.Click
        Try

            XtraTabC.SelectedTabPageIndex = 0

        Catch ex As Exception

        End Try
    End Sub

    '' ***************** VER DETALLE
    Private Sub BSplitHorizontal_Click(sender As Object, e As EventArgs) Handles BSplitHorizontal.Click
        Try

            ' After the split orientation flips, RellenarOOTT is called to refill the detail view.
            SplitC.Horizontal = Not SplitC.Horizontal
            RellenarOOTT()
        Catch ex As Exception
            Util.MostrarError(ex)
        End Try
    End Sub

    Private Sub BVerDetalle_Click(sender As Object, e As EventArgs) Handles BVerDetalle.Click
        Try
            SplitC.Collapsed = Not SplitC.Collapsed
            ' The orientation button is shown only while the detail panel is expanded.
            BSplitHorizontal.Visible = Not SplitC.Collapsed
        Catch ex As Exception

        End Try
    End Sub

End Class
