' Manages the palletizing form's line selection, its tab pages and its manual pallet actions. The
' seven line check buttons drive everything: ChLinea picks the single active line and DimeLineas
' lists every checked one. Changing a check, switching tab or pressing refresh all go through
' RefrescarPaginaActual, which reloads the pallet grid, the work-order grid or the production
' chart. Pallet buttons read the grid's current row through PaletActual, call the PaletsAut
' service, log the outcome through RegistrarLog and then reload the pallet grid. The chart and
' both grid managers are built lazily and kept in form fields between calls.
Imports StrTrazaCore.__Core.__Empresa.__Produccion
Imports VALRITO
Imports StrTrazaCore.__Core
Imports StrTrazaCore.__Maestro
Imports StrDX.XtraGridExt
Imports StrExtensiones

Partial Public Class FrmPaletizadoAutomatico
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Loads the work orders of the current production order for the single selected line, grouped
    ''' by order, delivery date and article, with the summed quantities. Returns False when the
    ''' query fails or throws.
    ''' </summary>
    Private Function RellenarOOTT() As Boolean

        Try
            ' ColsTabla becomes the grid's layout key and records orientation and grouping, e.g.
            ' "Def_H_OT_FE_ART" when the split container is horizontal.
            Dim ColsTabla = "Def"
            Dim Cols = ""
            Dim colsA = ""
            If SplitC.Horizontal Then ColsTabla += "_H" Else ColsTabla += "_V"
            ' colsA is copied after each grouping column is added, so it holds only the
            ' non-aggregated columns that GROUP BY needs.
            Cols += ",OPT.OrdenTrabajo" : colsA = Cols : ColsTabla += "_OT"
            Cols += ",OPT.FechaEntrega" : colsA = Cols : ColsTabla += "_FE"
            Cols += ",OPT.CodArticulo,A.Nombre" : colsA = Cols : ColsTabla += "_ART"
            ' The grid manager is created on the first call only, with the layout key computed on
            ' that call; later calls pass their own key to RellenaLista.
            If _StrGridOOTT Is Nothing Then _StrGridOOTT = New StrDX.XtraGridManager(GridOts, _StrP.Db, "Encajado_OOTT", ColsTabla)
            Dim lp = DimeLineaProduccion()
            ' With no line selected the grid is emptied and VaciarLista's result is returned
            ' instead of running the query.
            If lp = "" Then
                SW.Util.DarMensaje("Linea??")
                Return _StrGridOOTT.VaciarLista()
            End If


            ' NULLIF turns a zero rate into NULL, so that row's division yields NULL and SUM
            ' ignores it instead of failing; e.g. 600 kg at 20 kg/min gives 30 minutes.
            Cols += ",CAST(SUM(OPT.Peso_kg/NULLIF(OPT.kg_Minuto,0)) AS INT) Minutos"
            Cols += ",SUM(OPT.Pales) Pales,SUM(OPT.PalesProd) PalesProd"
            Cols += ",SUM(OPT.Cajas) Cajas,SUM(OPT.CajasProd) CajasProd"
            Cols += ",SUM(OPT.Unidades) Unidades,SUM(OPT.UnidadesProd) UnidadesProd"
            Cols += ",SUM(OPT.Unidades-OPT.UnidadesProd) UdPtes"
            Cols += ",SUM(OPT.Peso_kg) Peso_kg"
            ' The order state is selected under the alias Estado_OT but grouped by its plain
            ' column name.
            Cols += ",OT.Estado Estado_OT" : colsA += ",OT.Estado"

            ' Every column fragment starts with a comma, so the first character is removed before
            ' the lists go into SELECT and GROUP BY.
            Cols = Cols.Substring(1)
            If colsA <> "" Then colsA = colsA.Substring(1)


            Dim SQL = "Select " & Cols
            SQL += " FROM P_OrdenProdPT OPT"
            SQL += " JOIN Articulos A On A.COD_ARTICULO=OPT.CodArticulo"
            SQL += " JOIN P_OrdenTrabajo OT ON OT.OrdenTrabajo=OPT.OrdenTrabajo"
            SQL += " LEFT JOIN TB_PEDIDOS C On C.COD_PEDIDO=OPT.CodPedido"
            ' The production order and the line are passed through the database object's ToSql
            ' before being concatenated into the WHERE clause.
            SQL += " WHERE OPT.OrdenProd=" & _StrP.Db.ToSql(_OP)
            SQL += " And OPT.LineaProduccion=" & _StrP.Db.ToSql(lp)
            If colsA <> "" Then
                SQL += " GROUP BY " & colsA
            End If
            If _StrGridOOTT.RellenaLista("Encajado_OOTT", ColsTabla, SQL) Then Return True

            Return False
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns the first checked button in order 1 to 7, so with several lines checked only the
    ''' lowest-numbered one counts. ChLinea1 is returned whenever it is checked; the others must
    ''' also be visible. Returns Nothing when none qualifies.
    ''' </summary>
    Private Function ChLinea() As DevExpress.XtraEditors.CheckButton
        If ChLinea1.Checked Then
            Return ChLinea1
        ElseIf ChLinea2.Checked AndAlso ChLinea2.Visible Then
            Return ChLinea2
        ElseIf ChLinea3.Checked AndAlso ChLinea3.Visible Then
            Return ChLinea3
        ElseIf ChLinea4.Checked AndAlso ChLinea4.Visible Then
            Return ChLinea4
        ElseIf ChLinea5.Checked AndAlso ChLinea5.Visible Then
            Return ChLinea5
        ElseIf ChLinea6.Checked AndAlso ChLinea6.Visible Then
            Return ChLinea6
        ElseIf ChLinea7.Checked AndAlso ChLinea7.Visible Then
            Return ChLinea7
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Shared handler for all seven line buttons. It runs once for every button whose Checked value
    ''' changes, including changes made in code by SeleccionarTodasLasLineas.
    ''' </summary>
    Private Sub ChLinea1_CheckedChanged(sender As Object, e As EventArgs) Handles ChLinea5.CheckedChanged, ChLinea4.CheckedChanged, ChLinea3.CheckedChanged, ChLinea2.CheckedChanged, ChLinea1.CheckedChanged, ChLinea6.CheckedChanged, ChLinea7.CheckedChanged
        Try
            Dim ch As DevExpress.XtraEditors.CheckButton = sender
            If ch.Checked Then
                ' Dropping the cached chart makes CargarGrafico rebuild it for the newly selected
                ' line the next time the chart page is shown.
                _grafico = Nothing

            Else
            End If
            RellenaComboOT()
            RefrescarPaginaActual()
            Dim lst = DimeLineas()
            ' The info and report buttons work on one line only, so they are enabled only when
            ' exactly one line is checked: the list is non-empty and has no ";" separator.
            If lst = "" OrElse InStr(lst, ";") > 0 Then
                BInfo.Enabled = False
                BParte.Enabled = False
            Else
                BInfo.Enabled = True
                BParte.Enabled = True
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the chart once and reuses it until a line check clears _grafico. The date is today's
    ''' short date converted back to a date, which drops the time of day.
    ''' </summary>
    Private Function CargarGrafico() As Boolean
        Try
            If _grafico Is Nothing Then
                _grafico = New StrTrazaCore.__Core.__Empresa.__Produccion.__GraficoProduccion(_StrP.Db, Pict1, CDate(Format(Now, "d")), StrTrazaCore.__Core.__Empresa.__Produccion.__GraficoProduccion.tiposGrafico.Extrusion, DimeLineaProduccion())
                ' Invalidating the picture box forces a repaint so the new chart is drawn.
                Pict1.Invalidate()
            End If
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Joins the texts of the checked and visible line buttons with ";", e.g. "L1;L3" when buttons
    ''' 1 and 3 are checked. Returns an empty string when none is.
    ''' </summary>
    Private Function DimeLineas() As String
        Dim lst = ""
        If ChLinea1.Checked AndAlso ChLinea1.Visible Then lst &= ";" & ChLinea1.Text
        If ChLinea2.Checked AndAlso ChLinea2.Visible Then lst &= ";" & ChLinea2.Text
        If ChLinea3.Checked AndAlso ChLinea3.Visible Then lst &= ";" & ChLinea3.Text
        If ChLinea4.Checked AndAlso ChLinea4.Visible Then lst &= ";" & ChLinea4.Text
        If ChLinea5.Checked AndAlso ChLinea5.Visible Then lst &= ";" & ChLinea5.Text
        If ChLinea6.Checked AndAlso ChLinea6.Visible Then lst &= ";" & ChLinea6.Text
        If ChLinea7.Checked AndAlso ChLinea7.Visible Then lst &= ";" & ChLinea7.Text
        ' Each text is added with a leading ";", so the first separator is removed.
        If lst <> "" Then lst = lst.Substring(1)
        Return lst
    End Function
    ''' <summary>
    ''' Refresca la vista-pagina-actual
    ''' </summary>
    Private Function RefrescarPaginaActual() As Boolean
        Try
            ' Tab 0 holds the pallets, tab 1 the work orders and tab 2 the chart; any other tab
            ' needs no reload and counts as success.
            Select Case XtraTabC.SelectedTabPageIndex
                Case 0
                    Return RellenarPalets()

                Case 1
                    Return RellenarOOTT()
                Case 2
                    Return CargarGrafico()

                Case Else
                    Return True
            End Select

        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function
    Private Sub XtraTabC_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles XtraTabC.SelectedPageChanged
        RefrescarPaginaActual()
    End Sub
    ''' <summary>
    ''' Text of the button chosen by ChLinea, or an empty string when no line is active or an error
    ''' occurs.
    ''' </summary>
    Private Function DimeLineaProduccion() As String
        Try
            Dim ch = ChLinea()
            If ch Is Nothing Then Return ""
            Return ch.Text
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Desactiva la OT de la linea que esté seleccionada
    ''' </summary>
    Private Function DesactivarOt() As Boolean
        ' Needs an active line; it clears that button's Tag and then empties the work order
        ' through VaciarOT.
        Try
            Dim ch = ChLinea()
            If ch Is Nothing Then Return False
            ch.Tag = Nothing

            VaciarOT()
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function


    Private Sub BParte_Click(sender As Object, e As EventArgs) Handles BParte.Click
        Try
            ' The production report opens for one line only; with no active line the user is asked
            ' for one.
            Dim lp = DimeLineaProduccion()
            If lp = "" Then
                SW.Util.DarMensaje("Linea?")
            Else
                Dim fr As New FParteProduccion(_StrP, _OP, lp)
                fr.ShowDialog()
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    Private Sub LCodArticulo_TextChanged(sender As Object, e As EventArgs) Handles LCodArticulo.TextChanged
        Try
            ' The article is looked up only once a product is loaded; until then typing a code
            ' leaves the name label unchanged.
            If Not _producto Is Nothing Then
                Dim cod = LCodArticulo.Text
                _articulo = _producto.Articulo(cod)
                LNombreArticulo.Text = _articulo.nombre
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub
    Private Sub BGenerarPalets_Click(sender As Object, e As EventArgs) Handles BGenerarPalets.Click
        ' The confirmation number is the current second, e.g. at 10:15:07 the user must type 7.
        ' Both values go through A_Integer before being compared.
        Dim nro As String = Format(Now, "ss")
        Dim numero = ""
        If SW.Util.StrInputBox($"Introduzca el nº {nro.A_Integer} para continuar.",
                               numero, True) Then
            If nro.A_Integer = numero.A_Integer Then
                If _OP = "" Then
                    MsgBox("No hay orden de producción")
                Else
                    Dim lineas = DimeLineas()
                    If lineas = "" Then
                        SW.Util.DarMensaje("Seleccione las líneas")
                    Else
                        Dim txtLineas = ""
                        Dim ot As String = CoOT.Text
                        ' Describes the work-order filter in the confirmation message only when an
                        ' order is chosen in the combo; an empty order is also passed on to
                        ' GenerarPalets.
                        If ot <> "" Then txtLineas &= " y de la O.T.:" & ot
                        If MsgBox($"Se van a generar todos los palets a producir de las líneas:{lineas}{txtLineas}",
                           vbYesNo) = vbYes Then
                            Dim modoGeneracion As __PaletsAut.ProcedimientoGeneracionPalets
                            ' The combo text is uppercased and stripped of spaces to match the
                            ' modes it offers, e.g. "Generar picos" becomes "GENERARPICOS".
                            Select Case CoModoGeneracionPalets.Text.ToUpper.Replace(" ", "")

                                ' Any text other than these three modes aborts the generation
                                ' before anything is written.
                                Case "EMPAREJARIMPARES"
                                    modoGeneracion = __PaletsAut.ProcedimientoGeneracionPalets.PorArticulo

                                Case "GENERARPICOS"
                                    modoGeneracion = __PaletsAut.ProcedimientoGeneracionPalets.PorPedido

                                Case "MANUAL"
                                    modoGeneracion = __PaletsAut.ProcedimientoGeneracionPalets.PorSegmentoPlanificacion

                                Case Else
                                    MsgBox($"Modo de generación incorrecto: {CoModoGeneracionPalets.Text.ToUpper.Replace(" ", "")}")
                                    Return
                            End Select

                            ' GenerarPalets returns the number of pallets created. The minimum
                            ' tower and box counts are taken from the text boxes through
                            ' A_Integer.
                            Dim n = _StrP.PaletsAut.GenerarPalets(modoGeneracion, _OP, ot, lineas,
                                                                     TMinimoNumTorresPalet.Text.A_Integer, TMinimoNumCajasPalet.Text.A_Integer)
                            SW.Util.DarMensaje(n & " palets generados")
                            RellenarPalets()

                        End If

                    End If
                End If
            End If
        End If

    End Sub

    Private Sub BRefrescar_Click(sender As Object, e As EventArgs) Handles BRefrescar.Click
        RefrescarPaginaActual()
    End Sub
    ''' <summary>
    ''' Writes to the shared log under the "PaletizadoAut" source and also shows the entry in LLog.
    ''' mostrarKO is passed through for error entries. If logging throws, the exception text is
    ''' shown in a message.
    ''' </summary>
    Public Function RegistrarLog(texto As String, Optional mostrarKO As Boolean = False) As Boolean
        Try
            Return _StrP.Core.Utilidades.RegistrarLog("PaletizadoAut", texto, mostrarKO, LLog)
        Catch ex As Exception
            SW.Util.DarMensaje(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens up to two reading viewers, one per configured PLC point, then optionally opens the
    ''' boxing screens for each production line.
    ''' </summary>
    Private Sub BIniciarLecturas_Click(sender As Object, e As EventArgs) Handles BIniciarLecturas.Click
        Try


            Dim plcCajas1 = StrTrazaCore.__Core.__PLC.__DimeTipoPlc(TPlcCajasPuntoID.Text)
            Dim plcCajas2 = StrTrazaCore.__Core.__PLC.__DimeTipoPlc(TPlcCajasPuntoID_2.Text)
            ' A viewer is opened only for a PLC point whose type is neither NADA nor
            ' WagoWebVisuClientePalet.
            If plcCajas1 <> __PLC.TiposPLC.NADA AndAlso
                plcCajas1 <> __PLC.TiposPLC.WagoWebVisuClientePalet Then

                ' An open viewer is brought to the front instead; a new one is created only when
                ' none exists or the previous one reports cerrado.
                If _frmVisorLecturas_1 Is Nothing OrElse _frmVisorLecturas_1.cerrado Then
                    _frmVisorLecturas_1 = New FrmPaletizadoAutomaticoVisor(Me, _StrP, plcCajas1, _OP, TLineaProduccion.Text)
                    ' While a viewer is running, the close controls are hidden and the button is
                    ' renamed, so it now reopens the readings screen.
                    MostrarControles(False)
                    ' The viewer becomes an MDI child only when this form is one itself; otherwise
                    ' it opens as a separate window.
                    If MdiParent Is Nothing Then
                    Else
                        _frmVisorLecturas_1.MdiParent = MdiParent
                    End If

                    _frmVisorLecturas_1.Show()

                Else
                    _frmVisorLecturas_1.Focus()
                End If
            End If
            If plcCajas2 <> __PLC.TiposPLC.NADA AndAlso
                plcCajas2 <> __PLC.TiposPLC.WagoWebVisuClientePalet Then

                If _frmVisorLecturas_2 Is Nothing OrElse _frmVisorLecturas_2.cerrado Then
                    _frmVisorLecturas_2 = New FrmPaletizadoAutomaticoVisor(Me, _StrP, plcCajas2, _OP, TLineaProduccion_2.Text)
                    MostrarControles(False)
                    If MdiParent Is Nothing Then
                    Else
                        _frmVisorLecturas_2.MdiParent = MdiParent
                    End If

                    _frmVisorLecturas_2.Show()

                Else
                    _frmVisorLecturas_2.Focus()
                End If
            End If

            ' _lineasProduccion is a ";"-separated list; blank entries, such as those left by a
            ' trailing separator, are skipped.
            If VALRITO.Types.Text.ToBoolean(TPaletAutIniEncajado.Text) Then
                Dim lineas = _lineasProduccion.Split(";"c)
                For Each l In lineas
                    If Not String.IsNullOrWhiteSpace(l) Then
                        _StrP.WinPantallaEncajado(l, True, MdiParent)
                    End If
                Next

            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' With ver False it hides the close button and the window close box and renames the readings
    ''' button. True restores the original state.
    ''' </summary>
    Private Function MostrarControles(ver As Boolean) As Boolean
        Try
            BCerrar.Visible = ver
            CloseBox = ver
            If ver Then
                BIniciarLecturas.Text = "Iniciar lecturas"
            Else
                BIniciarLecturas.Text = "Pantalla de lecturas"
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    '''  de la manera DataTable que nos devuelve el metodo <see cref="__PaletsAut.PaletsAut.DimePalets(Integer, ProcedimientoGeneracionPalets, String, String)"/>
    ''' </summary>
    Private Function PaletsSeleccionados(Optional darMensaje As Boolean = False) As DataTable
        ' Returns the selected grid rows, or Nothing when the pallet grid has not been created
        ' yet.
        Try
            If _StrGridPalets Is Nothing Then Return Nothing
            ' The flag is cleared before the return, so the Finally block shows the message only
            ' if reading the selection throws.
            darMensaje = False
            Return _StrGridPalets.Seleccion
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return Nothing
        Finally
            If darMensaje Then SW.Util.DarMensaje("No hay ningún palet seleccionado")
        End Try
    End Function
    ''' <summary>
    ''' Returns the IdPalet of the grid's current row, or 0 when there is no grid, no current row or
    ''' an error occurs. Callers treat 0 as no pallet.
    ''' </summary>
    Private Function PaletActual(Optional darMensaje As Boolean = False) As Integer
        Try
            If _StrGridPalets Is Nothing Then Return 0
            Dim fr = _StrGridPalets.FilaActual
            If fr Is Nothing Then Return 0
            ' Clearing the flag here means the Finally block, which runs after every Return, warns
            ' only when no row was found or an exception occurred.
            darMensaje = False
            Return _StrP.Db.GetValue_int(fr.Item("IdPalet"))
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return 0
        Finally
            If darMensaje Then SW.Util.DarMensaje("No hay ningún palet seleccionado")
        End Try
    End Function


    Private Sub BEditarPalet_Click(sender As Object, e As EventArgs) Handles BEditarPalet.Click
        Try
            Dim idPalet = PaletActual(True)
            If idPalet <> 0 Then
                Dim r = _StrP.PaletsAut.WinPantallaEditar(idPalet)
                ' The change is logged only when the edit dialog is closed with OK.
                If r = DialogResult.OK Then
                    RegistrarLog($"Palet modificado manualmente {idPalet}")
                End If

            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub


    Private Sub BBorrarPalet_Click(sender As Object, e As EventArgs) Handles BBorrarPalet.Click
        Try
            Dim idPalet = PaletActual(True)
            If idPalet <> 0 Then
                Dim est = _StrP.PaletsAut.DimeEstadoPalet(idPalet)
                ' Pallets in the Email, Cerrado or Exportado state cannot be cancelled; every
                ' other state goes on to the confirmations.
                If est = __PaletsAut.EstadosPalet.Email OrElse
                    est = __PaletsAut.EstadosPalet.Cerrado OrElse
                    est = __PaletsAut.EstadosPalet.Exportado Then
                    MsgBox($"El palet {idPalet} no puede anularse por encontrarse en estado {est.ToString}")
                    Return
                End If

                If MsgBox($"¿Está seguro de que desea anular el palet {idPalet}?",
                                                                        vbYesNo) = vbYes Then

                    ' Second confirmation: the default answer is "NO", and only an exact uppercase
                    ' "SI" cancels the pallet.
                    Dim clave = "NO"
                    If SW.Util.StrInputBox($"Escriba SI en mayúsculas para anular el palet {idPalet}",
                                                                                    clave, False) Then
                        If clave = "SI" Then
                            _StrP.PaletsAut.Table.CancelRow(_StrP.PaletsAut.GetRow(idPalet))
                            RegistrarLog($"Palet anulado por el usuario {idPalet}")
                            RellenarPalets()
                        Else
                            SW.Util.DarMensaje("No se ha anulado el palet")
                        End If

                    End If


                End If
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    Private Sub BClonarPalet_Click(sender As Object, e As EventArgs) Handles BClonarPalet.Click
        Try

            ' PaletActual(True) has already warned the user when this returns 0.
            Dim idPalet = PaletActual(True)
            If idPalet = 0 Then Return

            ' WinClonar_ returns Nothing on failure; otherwise r.Id is the new pallet.
            Dim r = _StrP.PaletsAut.WinClonar_(idPalet)
            If r Is Nothing Then
                MsgBox("Error clonando " & idPalet)
            Else
                Dim id = r.Id
                RegistrarLog("Palet clonado " & idPalet & " ->> " & id)
                ' The clone gets a fresh SSCC, zeroed box counts and "NULL" dates, so it starts as
                ' an unread pallet instead of inheriting the source's progress.
                Dim sscc = _StrP.Core.Empresa.ProduccionAgrupaciones.DimeNuevoSSCC(False, "")
                If _StrP.PaletsAut.Actualizar(id, {"SSCC", "NumCajasLeidas", "NumCajasFinales", "FechaInicioPalet", "FechaFinLecturas", "FechaFinPalet"},
                                    {sscc, 0, 0, "NULL", "NULL", "NULL"}) Then

                    RegistrarLog("SSCC asignado a nuevo palet " & id & " ->> " & sscc)
                    _StrP.PaletsAut.WinPantallaEditar(id)

                    RellenarPalets()
                Else
                    ' If the new pallet cannot be updated, only an error log entry is written and
                    ' the edit dialog is not shown.
                    RegistrarLog("Error asignado SSCC al nuevo palet " & id, True)
                End If

            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Logs the request and then its result, and always reloads the grid, so the row shows the
    ''' stored state whether or not the change succeeded.
    ''' </summary>
    Private Sub CambiarEstadoPalet(idPalet As Integer, nuevoEstado As __PaletsAut.EstadosPalet)
        RegistrarLog($"Solicitud manual de marcar {nuevoEstado.ToString} el palet " & idPalet)
        If _StrP.PaletsAut.CambiarEstadoPalet(idPalet, nuevoEstado) Then
            RegistrarLog($"Palet marcado {nuevoEstado.ToString} manualmente " & idPalet)
        Else
            RegistrarLog($"Error al marcar {nuevoEstado.ToString} el palet " & idPalet, True)
        End If

        RellenarPalets()
    End Sub
    ''' <summary>
    ''' FinalizarLecturasPaletIniciado fills cancelado and numCajasFinales by reference; cancelado
    ''' tells a user cancellation apart from an error when the call returns False.
    ''' </summary>
    Private Sub MarcarFinalizar(idPalet As Integer)
        RegistrarLog($"Solicitud manual de finalizar palet " & idPalet)
        Dim cancelado = False

        Dim numCajasFinales = 0
        If _StrP.PaletsAut.FinalizarLecturasPaletIniciado(idPalet, cancelado, numCajasFinales) Then
            RegistrarLog($"Palet finalizando manualmente " & idPalet)
            ' A positive numCajasFinales is logged as the IdPalet of a generated differences
            ' pallet.
            If numCajasFinales > 0 Then
                RegistrarLog("Palet de diferencias generado. IdPalet: " & numCajasFinales)
            End If

        Else
            If cancelado Then
                RegistrarLog("Cancelada la finalizacion del palet " & idPalet, True)
            Else
                RegistrarLog("Error finalizando palet " & idPalet, True)
            End If

        End If

        RellenarPalets()
    End Sub

    Private Sub BMarcarPalet_Click(sender As Object, e As EventArgs) Handles BMarcarPalet.Click
        Try
            Dim idPalet = PaletActual(True)
            If idPalet <> 0 Then
                ' Cancelado and Pendiente switch into each other, Iniciado is finalized, and any
                ' other state is left unchanged without a message.
                Select Case _StrP.PaletsAut.DimeEstadoPalet(idPalet)
                    Case __PaletsAut.EstadosPalet.Cancelado
                        CambiarEstadoPalet(idPalet, __PaletsAut.EstadosPalet.Pendiente)

                    Case __PaletsAut.EstadosPalet.Pendiente

                        CambiarEstadoPalet(idPalet, __PaletsAut.EstadosPalet.Cancelado)

                    Case __PaletsAut.EstadosPalet.Iniciado
                        MarcarFinalizar(idPalet)
                End Select


            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    Private Sub ChSoloOtActual_CheckedChanged(sender As Object, e As EventArgs) Handles ChSoloOtActual.CheckedChanged
        RellenarPalets()
    End Sub
    ''' <summary>
    ''' Checks every visible line. Each button that changes raises the shared CheckedChanged
    ''' handler, so the combo and the current page reload once per button.
    ''' </summary>
    Private Function SeleccionarTodasLasLineas() As Boolean
        Try
            If ChLinea1.Visible Then ChLinea1.Checked = True
            If ChLinea2.Visible Then ChLinea2.Checked = True
            If ChLinea3.Visible Then ChLinea3.Checked = True
            If ChLinea4.Visible Then ChLinea4.Checked = True
            If ChLinea5.Visible Then ChLinea5.Checked = True
            If ChLinea6.Visible Then ChLinea6.Checked = True
            If ChLinea7.Visible Then ChLinea7.Checked = True
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub BTodas_Click(sender As Object, e As EventArgs) Handles BTodas.Click
        SeleccionarTodasLasLineas()
    End Sub
End Class
