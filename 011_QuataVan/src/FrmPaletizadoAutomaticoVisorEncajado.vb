' Shows, for one production line, the palets of the current production order that belong to a
' chosen article, with box counters and progress bars, and lets an operator finalize a palet,
' close it manually with typed box and unit counts, or move it to another line. On load the form
' resolves the line, and IniciarOP looks up the order and fills the article combo. Checking the
' play box then runs RellenarPalets and starts Timer1 for periodic refreshes. RellenarPalets
' rebuilds the grid and focuses the first palet that still needs boxes. Writing LIdPalet.Text
' loads that palet's details and sets which action buttons are enabled. Every query reads _op and
' LLinea.Text, so the grid only fills after IniciarOP has found an order.
Imports DevExpress.XtraEditors
Imports StrExtensiones

Public Class FrmPaletizadoAutomaticoVisorEncajado
    ''' <summary>
    ''' Supplied by the constructor and used for every database, order, palet and configuration call
    ''' in the form.
    ''' </summary>
    Private _strP As __QuataVan
    ''' <summary>
    ''' Created lazily by the first RellenarPalets call and emptied on closing. Until then it is
    ''' Nothing, and the selection handler that reads it relies on its own Try.
    ''' </summary>
    Private _StrGridPalets As StrDX.XtraGridManager
    ''' <summary>
    ''' Order code set by IniciarOP. When no order was found it is empty, and RellenarPalets then
    ''' empties the grid instead of querying.
    ''' </summary>
    Private _op As String
    ''' <summary>
    ''' Holds the current dark-mode state so BDarkSkin can flip it. It starts as whatever
    ''' ActivarModoOscuro returns on load.
    ''' </summary>
    Private _modoOscuro As Boolean
    ''' <summary>
    ''' Forced line from the constructor, or on load the line taken from the configured list. It
    ''' also prefixes every log entry written through RegistrarLog.
    ''' </summary>
    Private _lineaProduccion As String

    ''' <summary>
    ''' A non-empty lineaForzada takes precedence over the company's configured lines and is also
    ''' shown in TLineaForzada.
    ''' </summary>
    Public Sub New(strP_ As __QuataVan, Optional lineaForzada As String = "")
        InitializeComponent()
        _strP = strP_
        _lineaProduccion = lineaForzada
    End Sub

    ''' <summary>
    ''' The order of steps matters: LLinea.Text must be set before IniciarOP, which reads it. The
    ''' play check and the clock timer are switched on only after an order is found, so without one
    ''' neither refresh nor clock runs.
    ''' </summary>
    Private Sub FrmPaletizadoAutomaticoVisorEncajado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            _modoOscuro = _strP.Core.Utilidades.ActivarModoOscuro(Me, True)
            SW.Form.Posicion.Recuperar(Me, "", True)

            LCajasRecibeDePareja.Text = ""
            LEmpresa.Text = "Empresa: " & _strP.Core.CompanyCode
            LDelegacion.Text = "Delegación: " & _strP.Core.CompanyBranchCode
            LPuesto.Text = "Puesto: " & _strP.Core.WorkStationCode
            LUsuario.Text = "Usario: " & _strP.Core.Authentication?.User?.UserCode
            LPerfil.Text = "Perfil: " & _strP.Core.AppProfileCode

            TLineaForzada.Text = _lineaProduccion
            Dim lineasProd As String = _strP.Core.Empresa.LineasProduccionPosibles
            TLineaProduccion.Text = lineasProd
            ' Without a forced line, the line is taken from the configured list, which uses ';' as
            ' separator, through SL.Datos.VCad.
            If _lineaProduccion = "" Then _lineaProduccion = SL.Datos.VCad(lineasProd, ";")

            LLinea.Text = _lineaProduccion
            Text = "Encajado " & LLinea.Text

            ' Both sources may be empty. The form then stays open with no order loaded and no
            ' timer running.
            If _lineaProduccion = "" Then
                MsgBox("No se ha indicado el parámetro LineaProduccion")
                Exit Sub
            End If

            If Not IniciarOP() Then
                Exit Sub
            End If

            ' Checking ChPlay fires ChPlay_CheckedChanged, which does the first grid fill and
            ' starts Timer1.
            ChPlay.Checked = True

            Timer2.Enabled = True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when neither order state yields an order or when an error occurs, and the load
    ''' handler then stops. On success it shows the order and its production date, and loads the
    ''' combo with the distinct articles of that order.
    ''' </summary>
    Private Function IniciarOP() As Boolean
        Dim existeOt As Boolean
        Try
            Dim lineaPrd As String = LLinea.Text
            ' An order in state Activa is preferred. Secuenciada is looked up only when none is
            ' found.
            _op = _strP.OrdenesTrabajo.DimeOP_Activa(lineaPrd, existeOt, StrTrazaCore.__Core.__Empresa.__Produccion.EstadosOrdenesTrabajo.Activa)
            If _op = "" Then
                _op = _strP.OrdenesTrabajo.DimeOP_Activa(lineaPrd, existeOt, StrTrazaCore.__Core.__Empresa.__Produccion.EstadosOrdenesTrabajo.Secuenciada)
                If _op = "" Then
                    RegistrarLog("No hay ordenes de producción para la fecha actual", True)
                    Return False
                End If
            End If

            LOP.Text = _op
            If Not String.IsNullOrWhiteSpace(_op) Then
                ' The production date is shown as dd/MM/yyyy, for example 05/03/2024.
                Dim fechaProd_ As Date = _strP.OrdenesTrabajo.DimeFechaProduccion(_op)
                If IsDate(fechaProd_) Then LFechaProd.Text = Format(fechaProd_, "dd/MM/yyyy")
            End If

            Dim sql As String
            sql = "SELECT DISTINCT CodArticulo FROM P_PaletsAut"
            ' The order code passes through SQL_EntreComillas with a single-quote delimiter before
            ' being concatenated into the statement.
            sql &= " WHERE OrdenProd=" & SQL_EntreComillas(_op, "'")
            If lineaPrd <> "" Then
                ' The filter uses ';' as separator and " AND " as connector, which matches the
                ' ';'-separated form of the line lists read on load.
                sql &= _strP.Db.GetSqlFilter("", "LineaProduccion", lineaPrd, VALRITO.Types.Type_.BasicDataTypes.varchar, False, ";"c, " AND ")
            End If
            Dim dt As DataTable = _strP.Db.GetDataTable(sql, "Table", VALRITO.Data.DataTableMethods.DataReader, CommandBehavior.CloseConnection)
            If dt IsNot Nothing Then
                Dim articulos() As String = SL.Datos.A_Array(dt, 0)
                StrDX.ClXtraEditors.ComboBoxEdit.ComboRellenar(CoCodArticulo, articulos, False, "", False, False, True)
            End If

            RegistrarLog("Iniciada la O.P.: " & _op)

            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Every entry goes to the "PaletizadoAut" category and the LLog control, prefixed with the
    ''' line code. mostrarKO is passed through unchanged. The result is that of the underlying call,
    ''' or False after showing the exception text.
    ''' </summary>
    Function RegistrarLog(texto As String, Optional mostrarKO As Boolean = False) As Boolean
        Try
            Return _strP.Core.Utilidades.RegistrarLog("PaletizadoAut", _lineaProduccion & " " & texto, mostrarKO, LLog)
        Catch ex As Exception
            SW.Util.DarMensaje(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Both timers are stopped before the grid is emptied, so no tick can start a refresh on a grid
    ''' being torn down. Any error is swallowed so closing is never blocked.
    ''' </summary>
    Private Sub FrmPaletizadoAutomaticoVisorEncajado_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Timer1.Stop()
            Timer2.Stop()

            If _StrGridPalets IsNot Nothing Then _StrGridPalets.VaciarLista()

            SW.Form.Posicion.Guardar(Me, "", True, Nothing, Nothing, Nothing)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BCerrar_Click(sender As Object, e As EventArgs) Handles BCerrar.Click
        Cerrar()
    End Sub

    ''' <summary>
    ''' Shared by the close button and the F11 key.
    ''' </summary>
    Private Function Cerrar() As Boolean
        Try
            Me.Close()
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Sub BDarkSkin_Click(sender As Object, e As EventArgs) Handles BDarkSkin.Click
        _modoOscuro = Not _modoOscuro
        _strP.Core.Utilidades.ActivarModoOscuro(Me, _modoOscuro)
    End Sub

    ''' <summary>
    ''' Fills the line and article counters. The values shown as totals are whatever CajasLeidas
    ''' leaves in totLineaL and totArtL, which start at 0.
    ''' </summary>
    Private Function RellenaTotales() As Boolean
        Try
            Dim totLineaL As Integer = 0
            Dim cajasLineaL As Integer = _strP.PaletsAut.CajasLeidas(_op, "", LLinea.Text, "", totLineaL, 0)

            Dim totArtL As Integer = 0
            Dim cajasArtL As Integer
            ' With no article chosen, the article counters show 0 and no query is made.
            If CoCodArticulo.Text = "" Then
                cajasArtL = 0
            Else
                cajasArtL = _strP.PaletsAut.CajasLeidas(_op, "", LLinea.Text, CoCodArticulo.Text, totArtL, 0)
            End If

            ' Writing these boxes fires their EditValueChanged handlers, which rescale the two
            ' progress bars.
            TProdLinea.Text = cajasLineaL.ToString
            TTotalLinea.Text = totLineaL.ToString
            TProdArt.Text = cajasArtL.ToString
            TTotalArt.Text = totArtL.ToString

            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' With colocarArticulo True (timer, F5, button, play), the view follows the line by switching
    ''' the combo to the article of the most recent read. With False (combo change, after closing a
    ''' palet), the chosen article is kept. Returns the grid fill result, or False on error.
    ''' </summary>
    Private Function RellenarPalets(colocarArticulo As Boolean) As Boolean
        Try
            RellenaTotales()

            LHoraRefresco.Text = Format(Now, "HH:mm:ss")
            ' "def1" is the grid configuration code handed to the grid manager on its creation.
            Dim codConfig As String = "def1"

            If _StrGridPalets Is Nothing Then
                _StrGridPalets = New StrDX.XtraGridManager(GridPalets, _strP.Db, "PalAuto_VisorEncajado", codConfig, "", "", "")
            End If

            Dim lineaProd As String = LLinea.Text

            Dim codArt As String
            ' Clearing the palet id fires LIdPalet_TextChanged, which blanks the detail boxes
            ' until a recent read or a selection sets it again.
            LIdPalet.Text = ""

            If colocarArticulo Then
                Dim sql As String = "SELECT TOP 1 P.IdPalet, P.CodArticulo, L.IdLinea FROM " & _strP.PaletsAut.Tabla & " P"
                sql &= " JOIN " & _strP.PaletsAut.Lineas.Tabla & " L ON L.IdPalet=P.IdPalet"
                sql &= " WHERE P.LineaProduccion=" & SQL_EntreComillas(lineaProd, "'")
                sql &= " AND P.OrdenProd=" & SQL_EntreComillas(_op, "'")
                ' Only lines created in the last two minutes count. For example, at 10:00:00 only
                ' lines with FechaCrea from 09:58:00 are considered. TOP 1 with IdLinea DESC picks
                ' the newest of them.
                sql &= " AND L.FechaCrea>=" & _strP.Core.Db.ToSql(DateAdd(DateInterval.Minute, -2, Now), True)
                sql &= " ORDER BY L.IdLinea DESC"

                Dim dr As DataRow = _strP.Db.GetDataRow(sql)
                If dr Is Nothing Then
                    codArt = CoCodArticulo.Text
                Else
                    ' Showing the palet of that read reloads its details through
                    ' LIdPalet_TextChanged.
                    LIdPalet.Text = dr(0).ToString
                    codArt = dr(1).ToString
                    ' When the recent read belongs to another article, this call only moves the
                    ' combo and returns. The grid reload is left to
                    ' CoCodArticulo_EditValueChanged, which calls RellenarPalets(False) when the
                    ' combo value changes.
                    If CoCodArticulo.Text <> codArt Then
                        StrDX.ClXtraEditors.ComboBoxEdit.Situar(CoCodArticulo, codArt)
                        Return True
                    End If
                End If
            Else
                codArt = CoCodArticulo.Text
            End If
            ' Without a line or an article there is nothing to query, so the grid is emptied and
            ' its result returned.
            If lineaProd = "" Or codArt = "" Then
                Return _StrGridPalets.VaciarLista()
            End If

            If _op = "" Then
                Return _StrGridPalets.VaciarLista()
            End If

            Dim select_ As String
            select_ = "SELECT IdPalet,Orden,CodArticulo,NombreArticulo"
            select_ &= ",NumCajasPrevistas CajasPrevistas"
            select_ &= ",CajasVacias"
            ' CajasPreparar is planned plus received-from-partner minus read, with a NULL partner
            ' count taken as 0. For example, 40 planned, 5 from the partner and 12 read give 33;
            ' the same row gives CajasPrevPreparar 35.
            select_ &= ",NumCajasLeidas CajasLeidas,NumCajasPrevistas+COALESCE(CajasRecibeDePareja,0)-NumCajasLeidas CajasPreparar"
            select_ &= ",Plataforma,FechaEntrega,Format(FechaEntrega,'HH:mm:ss') AS HoraEntrega, cast(CajasFaltan as BIT) PaletConFalta"
            select_ &= ",P.UnidadesPrevistas,P.CajasIncompletas,P.Estado,CajasRecibeDePareja"
            select_ &= ",NumCajasPrevistas-COALESCE(CajasRecibeDePareja,0) CajasPrevPreparar"
            select_ &= ",p.Cliente, p.Centro, p.TipoCliente"
            select_ &= " FROM " & _strP.PaletsAut.Tabla & " P"
            select_ &= " WHERE P.OrdenProd=" & SQL_EntreComillas(_op, "'")
            select_ &= " AND P.LineaProduccion=" & SQL_EntreComillas(lineaProd, "'")
            select_ &= " AND P.FechaAnulacion IS NULL"
            select_ &= " AND P.CodArticulo=" & SQL_EntreComillas(codArt, "'")
            ' Rows are sorted by delivery day, then Picos descending, then Orden, so the focus
            ' loop below meets them in that order.
            select_ &= " ORDER BY CAST(FechaEntrega AS DATE),Picos DESC,Orden"
            If _StrGridPalets.RellenaLista(select_) Then
                'Va a marcar el primer palet con punto de entrada hoy sin acabar de leer.
                If _StrGridPalets.GridV.RowCount > 0 Then
                    ' Only CajasPreparar decides the focused row. If no row has boxes left, the
                    ' grid keeps whatever focus it already had.
                    For iRow As Integer = 0 To _StrGridPalets.GridV.RowCount - 1
                        Dim dr As DataRow = _StrGridPalets.GridV.GetDataRow(iRow)
                        Dim cajasPrep As Integer = _strP.Db.GetValue_int(dr("CajasPreparar"))
                        Dim conBultos As Boolean = _strP.Db.GetValue_bool(dr("CajasIncompletas"))
                        Dim estadoPalet As StrTrazaCore.__Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet = _strP.PaletsAut.DimeEstadoPalet(dr("Estado").ToString)
                        If cajasPrep > 0 Then
                            _StrGridPalets.GridV.FocusedRowHandle = iRow
                            Exit For
                        End If
                    Next
                End If

                Return True
            End If
            ' Reached when RellenaLista reports failure.
            Return False
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Both boxes feed the same bar, so a change to either one recalculates its maximum and value.
    ''' </summary>
    Private Sub TProdLinea_EditValueChanged(sender As Object, e As EventArgs) Handles TProdLinea.EditValueChanged, TTotalLinea.EditValueChanged
        Try
            Dim total As Integer = TTotalLinea.Text.A_Integer(False)
            Dim prod As Integer = TProdLinea.Text.A_Integer(False)
            PrBarTotalLinea.Properties.Maximum = total
            PrBarTotalLinea.EditValue = prod
            PrBarTotalLinea.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the line bar for the selected article's counters.
    ''' </summary>
    Private Sub TProdOT_EditValueChanged(sender As Object, e As EventArgs) Handles TProdArt.EditValueChanged, TTotalArt.EditValueChanged
        Try
            Dim total As Integer = TTotalArt.Text.A_Integer(False)
            Dim prod As Integer = TProdArt.Text.A_Integer(False)
            PrBarTotalOt.Properties.Maximum = total
            PrBarTotalOt.EditValue = prod
            PrBarTotalOt.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BRellenar_Click(sender As Object, e As EventArgs) Handles BRellenar.Click
        RellenarPalets(True)
    End Sub

    ''' <summary>
    ''' F5 refreshes and follows the latest read, as the refresh button does; F11 closes the form.
    ''' </summary>
    Private Sub FrmPaletizadoAutomaticoVisorEncajado_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.F5
                    RellenarPalets(True)
                Case Keys.F11
                    Cerrar()
            End Select
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Updates only the clock label; it never touches the grid.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Try
            LHoraActual.Text = Format(Now, "HH:mm:ss")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Guards against re-entry. RellenarPalets can show message boxes, which pump messages, so a
    ''' further Timer1 tick could arrive while a refresh is still running; with the flag set, that
    ''' tick returns at once.
    ''' </summary>
    Dim ocupado As Boolean
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If ocupado Then Exit Sub
        Try
            ocupado = True
            RellenarPalets(True)
        Catch ex As Exception

        Finally
            ' Runs on every exit once the flag has been set.
            ocupado = False
        End Try
    End Sub

    ''' <summary>
    ''' Toggles automatic refresh directly on Timer1, whatever state the play and stop checks are
    ''' in.
    ''' </summary>
    Private Sub LHoraRefresco_DoubleClick(sender As Object, e As EventArgs) Handles LHoraRefresco.DoubleClick
        Try
            Timer1.Enabled = Not Timer1.Enabled
            If Timer1.Enabled Then
                SW.Util.DarMensaje("Refresco aut. ACTIVADO")
            Else
                SW.Util.DarMensaje("Refresco aut. DESACTIVADO")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The grid is reloaded with colocarArticulo False. Otherwise a recent read of another article
    ''' would immediately switch the combo back.
    ''' </summary>
    Private Sub CoCodArticulo_EditValueChanged(sender As Object, e As EventArgs) Handles CoCodArticulo.EditValueChanged
        Try
            Dim codArt As String
            If CoCodArticulo.EditValue Is Nothing Then
                codArt = ""
            Else
                codArt = CoCodArticulo.EditValue.ToString
            End If

            LNombreArticulo.Text = _strP.Core.Empresa.Articulos.DimeNombre({codArt})

            RellenarPalets(False)
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Runs whenever the selected palet id changes. It first blanks the detail boxes, and it stops
    ''' there when the id is 0 or does not convert, so the buttons keep their previous state.
    ''' </summary>
    Private Sub LIdPalet_TextChanged(sender As Object, e As EventArgs) Handles LIdPalet.TextChanged
        Try
            TCajasPrevistas.Text = ""
            TCajasVacias.Text = ""
            TCajasLeidas.Text = ""
            LPicos.Text = ""
            LObs.Text = ""

            Dim idPalet As Integer = LIdPalet.Text.A_Integer(False)
            If idPalet = 0 Then Exit Sub

            Dim dr As DataRow = _strP.PaletsAut.DataRow(idPalet)
            Dim cajasPrev As Integer = _strP.Db.GetValue_int(dr("NumCajasPrevistas"))
            Dim cajasRecibeDePareja As Integer = _strP.Db.GetValue_int(dr("CajasRecibeDePareja"))
            TCajasPrevistas.Text = cajasPrev.ToString
            ' The partner count is shown with its sign inverted: 5 becomes "-5", -3 becomes "+3",
            ' and 0 leaves the label blank.
            If cajasRecibeDePareja = 0 Then
                LCajasRecibeDePareja.Text = ""
            Else
                If cajasRecibeDePareja > 0 Then
                    LCajasRecibeDePareja.Text = Format(-cajasRecibeDePareja)
                Else
                    LCajasRecibeDePareja.Text = Format(-cajasRecibeDePareja, "+0")
                End If
            End If
            TCajasVacias.Text = dr("CajasVacias").ToString
            TCajasLeidas.Text = dr("NumCajasLeidas").ToString
            Dim picos As String = dr("Plataforma").ToString
            ' When the palet has no Plataforma value, a placeholder is shown instead.
            If picos = "" Then
                LPicos.Text = " //  Picos  //"
            Else
                LPicos.Text = picos
            End If

            ' Observaciones is split on tabs, and blank chunks are skipped. Each remaining chunk
            ' becomes one line of the form codCli & "x " & chunk, and the lines are joined with
            ' CRLF.
            Dim obs As String = dr("Observaciones").ToString
            If obs <> "" Then
                If obs.Substring(0, 1) = vbTab Then obs = obs.Substring(1)
                Dim trozos() As String = obs.Split(ControlChars.Tab)
                obs = ""
                For Each trozo As String In trozos
                    trozo = trozo.Trim
                    If Not String.IsNullOrWhiteSpace(trozo) Then
                        Dim codCli As String = SL.Datos.VCad(trozo, "x")
                        ' codCli is taken before this replacement. A 15-character chunk is then
                        ' replaced by the NOMBRE_CENTRO value looked up with it, so the text after
                        ' "x " becomes that name.
                        If trozo.Length = 15 Then 'Caso hermanos, viene la plataforma
                            trozo = _strP.Core.Empresa.Docs.AlbV.ValorCampo_s({trozo}, "NOMBRE_CENTRO", False)
                        End If
                        If obs <> "" Then obs &= vbCrLf
                        obs &= codCli & "x " & trozo
                    End If
                Next
            End If
            LObs.Text = obs

            ' Finalizing is offered only for palets in state Iniciado.
            Dim estado As StrTrazaCore.__Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet = _strP.PaletsAut.DimeEstadoPalet(idPalet)
            If estado = StrTrazaCore.__Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet.Iniciado Then
                BFinalizarPalet.Enabled = True
            Else
                BFinalizarPalet.Enabled = False
            End If
            ' Manual palet and line change are enabled only for states whose enum value lies from
            ' 0 up to Iniciado, so this depends on the order of EstadosPalet.
            If estado >= 0 AndAlso estado <= StrTrazaCore.__Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet.Iniciado Then
                BPaletManual.Enabled = True
                BCambiarLinea.Enabled = True
            Else
                BPaletManual.Enabled = False
                BCambiarLinea.Enabled = False
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The missing boxes are planned minus read, for example 40 planned and 12 read give 28. Any of
    ''' the three boxes changing recalculates it.
    ''' </summary>
    Private Sub TCajasPrevistas_EditValueChanged(sender As Object, e As EventArgs) Handles TCajasLeidas.EditValueChanged, TCajasPrevistas.EditValueChanged, TCajasVacias.EditValueChanged
        Try
            Dim cajasPrev As Integer = TCajasPrevistas.Text.A_Integer(False)
            Dim cajasVacias As Integer = TCajasVacias.Text.A_Integer(False)
            Dim cajasLeidas As Integer = TCajasLeidas.Text.A_Integer(False)
            Dim cajasFaltan As Integer = cajasPrev - cajasLeidas
            TCajasFaltan.Text = cajasFaltan.ToString

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the selected palet's details. If automatic refresh is on, Timer1 is restarted so a
    ''' refresh does not arrive right after the operator picks a palet. Before the first fill the
    ''' grid manager is Nothing, and the Try absorbs that.
    ''' </summary>
    Private Sub GridView2_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView2.SelectionChanged
        Try
            Dim dr As DataRow = _StrGridPalets.FilaActual()
            If dr Is Nothing Then
                LIdPalet.Text = ""
            Else
                LIdPalet.Text = dr("IdPalet").ToString
                If Timer1.Enabled Then
                    Timer1.Stop()
                    Timer1.Start()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes a palet by hand. It checks the state, validates the lot, warns about a pending
    ''' partner, asks for boxes and then units, confirms, finalizes, creates a twin palet for any
    ''' shortfall, and refreshes. idPareja returns the partner id to the caller. Any refusal or
    ''' cancellation returns False.
    ''' </summary>
    Private Function PrepararPaletManual(idPalet As Integer, Optional ByRef idPareja As Integer = 0) As Boolean
        ' Passed to ComprobarDatamatrix and later to FinalizarLecturasPalet; this method never
        ' assigns it itself.
        Dim fechaCaducidad As Date
        Try
            If idPalet <= 0 Then
                SW.Util.DarMensaje("Seleccione palet")
                Return False
            End If

            Dim cajasLeidasPrev As Integer = TCajasLeidas.Text.A_Integer(False)
            Dim estado As StrTrazaCore.__Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet = _strP.PaletsAut.DimeEstadoPalet(idPalet)

            ' The state is checked only when boxes have already been read. With none read, the
            ' palet continues whatever its state.
            If cajasLeidasPrev <> 0 Then
                Select Case estado
                    Case StrTrazaCore.__Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet.Iniciado
                        If MsgBox("El palet ya se ha empezado a preparar de forma automática. ¿Está seguro de que desea paletizarlo manualmente?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return False
                    Case StrTrazaCore.__Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet.Finalizado, StrTrazaCore.__Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet.FinalizadoSinPareja
                        MsgBox("El palet indicado ya estaba preparado")
                        Return False
                    Case Else
                        Exit Select
                End Select
            End If

            RegistrarLog("Creación de palet manual " & idPalet & " Estado:" & estado.ToString)

            Dim plataforma As String = _strP.PaletsAut.ValorCampo_s(idPalet, "Plataforma")
            Dim cajasPrevistas As Integer = TCajasPrevistas.Text.A_Integer(False)
            Dim cajasVacias As Integer = TCajasVacias.Text.A_Integer(False)
            ' Empty boxes are subtracted from the planned count, with a floor of zero: 40 planned
            ' and 3 empty give 37, while 2 planned and 5 empty give 0.
            cajasPrevistas = Math.Max(cajasPrevistas - cajasVacias, 0)
            RegistrarLog("· Cajas: Previstas:" & cajasPrevistas & " Vacías:" & cajasVacias & " Leídas:" & cajasLeidasPrev)

            Dim unidadTot As Object = _strP.PaletsAut.ValorCampo(idPalet, "UnidadesPrevistas")
            Dim unidades As Integer
            Dim udCaja As Integer = _strP.Db.GetValue_int(_strP.PaletsAut.ValorCampo(idPalet, "UdCaja"))
            ' UnidadesPrevistas is used when ValorCampo returns a value. When it returns Nothing,
            ' the units are boxes times UdCaja, for example 37 × 6 = 222.
            If unidadTot Is Nothing Then
                unidades = cajasPrevistas * udCaja
            Else
                unidades = _strP.Db.GetValue_int(unidadTot)
            End If

            ' Holds the default for the boxes prompt, and its text is read back afterwards as the
            ' operator's answer.
            Dim codUnidad As String = cajasPrevistas.ToString
            ' Starts empty and is passed to ComprobarDatamatrix. Its value afterwards goes into
            ' the logs, the queued-lot lookup and FinalizarLecturasPalet.
            Dim lote As String = ""

            'Filtrado por código artículo
            Dim codArt As String = _strP.PaletsAut.ValorCampo_s(idPalet, "CodArticulo")
            Dim cliAlb As String = _strP.PaletsAut.ValorCampo_s(idPalet, "Cliente")
            Dim plataformaAlb As String = _strP.PaletsAut.ValorCampo_s(idPalet, "Centro")
            ' When this check returns True, nothing more is checked here. Otherwise only articles
            ' listed in PluComprArtCentros get a second chance; any other article cancels the
            ' process.
            If _strP.Core.Utilidades.ComprobarDatamatrix(codArt, Date.MinValue, "", lote, "", Date.MinValue, fechaCaducidad, cliAlb, plataformaAlb) Then

            Else
                Dim pluPostal As String = _strP.Core.ParametroConfiguracion("PluComprArtCentros", False)
                If Not String.IsNullOrWhiteSpace(pluPostal) Then
                    ' The parameter is split on commas without trimming, so each entry must match
                    ' the article code exactly.
                    Dim plusPostal() As String = pluPostal.Split(","c)
                    If Array.IndexOf(plusPostal, codArt) >= 0 Then
                        Dim idEncoladoLote As Integer = _strP.Core.Empresa.Produccion.Lotes.LotesEncolados.DimeIdEncolado(lote)
                        RegistrarLog($"PLU {codArt} parametrizada en PluComprArtCentros con IdEncolado {idEncoladoLote}, lote {lote}")
                        ' The lot must map to a queued entry with an id above 0. If the article is
                        ' registered for the palet's customer and centre, the palet's TipoCliente
                        ' must also equal the lot's third-party type after trimming. When the
                        ' article is not registered there, no type comparison is made and the flow
                        ' continues.
                        If idEncoladoLote > 0 Then
                            Dim codTercero As String = _strP.Core.Empresa.Produccion.Lotes.LotesEncolados.DimeCodTipoTercero(idEncoladoLote)
                            If _strP.Core.Empresa.ArticulosCentro.ExisteArticuloCentro(cliAlb, plataformaAlb, codArt) Then
                                Dim codTercero2 As String = _strP.PaletsAut.ValorCampo_s(idPalet, "TipoCliente")
                                If codTercero2.Trim <> codTercero.Trim Then
                                    _strP.Core.Utilidades.W_Ko($"El palet tiene tipo de cliente {codTercero2}, mientras que la variante del lote encolado {lote} fue para código tipo de tercero {codTercero}", 0, False)
                                    RegistrarLog($"El palet tiene tipo de cliente {codTercero2}, mientras que la variante del lote encolado {lote} fue para código tipo de tercero {codTercero}")
                                    Return False
                                End If
                            End If
                        Else
                            SW.Util.DarMensaje("Lote no encontrado")
                            RegistrarLog($"Lote {lote} no encontrado")
                            Return False
                        End If
                    Else
                        RegistrarLog("PROCESO CANCELADO: Datamatrix Lote incorrecto " & lote)
                        SW.Util.DarMensaje("PROCESO CANCELADO")
                        Return False
                    End If
                Else
                    RegistrarLog("PROCESO CANCELADO: Datamatrix Lote incorrecto " & lote)
                    SW.Util.DarMensaje("PROCESO CANCELADO")
                    Return False
                End If
            End If

            'Fin filtrado
            idPareja = _strP.PaletsAut.DimePareja(idPalet)
            ' The partner warning appears only while the partner is still Pendiente.
            If idPareja <> 0 AndAlso _strP.PaletsAut.DimeEstadoPalet(idPareja) = StrTrazaCore.__Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet.Pendiente Then
                If MsgBox("El palet " & idPalet & " está EMPAREJADO" & vbCrLf &
                          "Si hace este palet manual, también debe hacer manual el palet " & idPareja, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return False
            End If

            ' A False result from the prompt is treated as the operator cancelling, and the
            ' process stops with a log entry.
            If SW.Util.StrInputBox("Cajas (palet " & idPalet & ") " & plataforma, codUnidad, True, False, "", False, False, True, False, False) Then
                Dim cajasPedidas As Integer = codUnidad.A_Integer(False)
                If cajasPedidas = 0 Then
                    RegistrarLog("PROCESO CANCELADO: Nº cajas indicadas por el usuario en palet manual=0" & " " & " IdPalet=" & idPalet)
                    SW.Util.DarMensaje("Las cajas no pueden ser cero")
                    Return False
                End If
                ' If the typed count equals the adjusted planned boxes, the units keep their
                ' earlier value. Otherwise they are recomputed, for example 30 boxes × 6 = 180.
                If cajasPedidas = cajasPrevistas Then
                Else
                    unidades = cajasPedidas * udCaja
                End If

                Dim unidades_Str As String = unidades.ToString
                ' The prompt shows both the boxes × units-per-box product and the units value it
                ' proposes; the operator's answer replaces unidades_Str.
                Dim unidadPedidas As Integer = cajasPedidas * udCaja
                If SW.Util.StrInputBox("Unidades totales (palet " & idPalet & ")" & vbCrLf &
                                       cajasPedidas & "cajas * " & udCaja & "ud/caja = " & unidadPedidas & " ud" & vbCrLf &
                                       "Pedido: " & unidades_Str & " ud", unidades_Str, True, False, "", False, False, True, False, False) Then
                    Dim unidadPedidas_ As Integer = unidades_Str.A_Integer(False)
                    If unidadPedidas_ = 0 Then
                        SW.Util.DarMensaje("Las unidades no pueden ser cero")
                        Return False
                    End If

                    If MsgBox("Se va a cerrar el palet " & idPalet & " con " & cajasPedidas & " cajas y " & unidadPedidas_ & " unidades en total" & vbCrLf & plataforma, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        If _strP.PaletsAut.FinalizarLecturasPalet(idPalet, True, cajasPedidas, unidadPedidas_, fechaCaducidad, lote, Nothing) Then
                            SW.Util.DarMensaje("Palet finalizado y etiquetado")

                            ' Any shortfall goes to a new twin palet. For example, 37 adjusted and
                            ' 30 entered give a twin of 7 boxes; entering more than planned gives
                            ' a negative difference and no twin.
                            Dim cajasDif As Integer = cajasPrevistas - cajasPedidas
                            If cajasDif > 0 Then
                                Dim idPaletDif As Integer
                                If _strP.PaletsAut.GenerarPaletGemelo(idPalet, cajasDif, False, idPaletDif) Then
                                    SW.Util.DarMensaje("Generado palet de " & cajasDif & " cajas")
                                End If
                            End If

                            ' Called after every successful close, whether or not a twin palet was
                            ' generated.
                            _strP.PaletsAut.FinalizarOT(idPalet)

                            ' Clears the details and reloads the grid without following recent
                            ' reads, so the chosen article stays selected.
                            LIdPalet.Text = ""
                            RellenarPalets(False)

                            Return True

                        Else
                            RegistrarLog("PROCESO CANCELADO: Hubo errores cerrando palet.  IdPalet=" & idPalet)
                            MsgBox("Hubo errores cerrando el palet")
                            Return False
                        End If
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Else
                RegistrarLog("PROCESO CANCELADO: Usuario cancela palet manual.  IdPalet=" & idPalet)
                SW.Util.DarMensaje("Las cajas no pueden ser cero")
                Return False
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' After a successful manual close, offers to close the partner palet in the same way. The
    ''' partner's own partner id is discarded, so at most two palets are handled per click.
    ''' </summary>
    Private Sub BPaletManual_Click(sender As Object, e As EventArgs) Handles BPaletManual.Click
        Try
            Dim idPareja As Integer
            Dim idPalet As Integer = LIdPalet.Text.A_Integer(False)
            If PrepararPaletManual(idPalet, idPareja) Then
                If idPareja <> 0 Then
                    If MsgBox("¿Desea preparar ahora manualmente el palet emparejado " & idPareja & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Dim idPareja2 As Integer
                        PrepararPaletManual(idPareja, idPareja2)
                    End If
                End If
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Checking does an immediate fill and then starts Timer1. Unchecking does nothing here;
    ''' stopping is done by ChStop.
    ''' </summary>
    Private Sub ChPlay_CheckedChanged(sender As Object, e As EventArgs) Handles ChPlay.CheckedChanged
        Try
            If ChPlay.Checked Then
                RellenarPalets(True)
                Timer1.Start()
                SW.Util.DarMensaje("Lista cada 20 segundos")
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ChStop_CheckedChanged(sender As Object, e As EventArgs) Handles ChStop.CheckedChanged
        Try
            ' Only stops Timer1; the grid keeps its last contents.
            If ChStop.Checked Then
                Timer1.Stop()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' FinalizarLecturasPaletIniciado reports through its arguments whether the operator cancelled
    ''' and whether a remainder palet was created. Failure and cancellation are logged with
    ''' mostrarKO True. In each outcome that does not throw, the details are cleared and the grid is
    ''' reloaded.
    ''' </summary>
    Private Sub BFinalizarPalet_Click(sender As Object, e As EventArgs) Handles BFinalizarPalet.Click
        Try
            Dim idPalet As Integer = LIdPalet.Text.A_Integer(False)
            If idPalet = 0 Then Exit Sub

            RegistrarLog("Solicitud manual de finalizar palet " & idPalet)

            Dim cancelado As Boolean = False
            Dim idPaletRestos As Integer = 0
            If _strP.PaletsAut.FinalizarLecturasPaletIniciado(idPalet, cancelado, idPaletRestos) Then
                RegistrarLog("Palet finalizando manualmente " & idPalet)
                If idPaletRestos > 0 Then _
                RegistrarLog("Palet de diferencias generado. IdPalet: " & idPaletRestos)
            Else
                If cancelado Then
                    RegistrarLog("Cancelada la finalizacion del palet " & idPalet, True)
                Else
                    RegistrarLog("Error finalizando palet " & idPalet, True)
                End If
            End If

            LIdPalet.Text = ""
            RellenarPalets(False)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Calls CambiarLineaProduccion with an empty second argument. The grid is not refreshed here,
    ''' so the change shows up at the next refresh.
    ''' </summary>
    Private Sub BCambiarLinea_Click(sender As Object, e As EventArgs) Handles BCambiarLinea.Click
        Dim idPalet As Integer = LIdPalet.Text.A_Integer(False)
        If idPalet <= 0 Then
            SW.Util.DarMensaje("Seleccione palet")
            Return
        End If

        _strP.PaletsAut.CambiarLineaProduccion(idPalet, "")
    End Sub
End Class
