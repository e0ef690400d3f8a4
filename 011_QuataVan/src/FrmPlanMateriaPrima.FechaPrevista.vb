' Handles the buttons and keys of the raw-material planning form that move reception items'
' planned date by one day, assign or clear the final PLU on selected stock rows, and set a planned
' date directly. A date move starts at BAdelantar or BAtrasar. The parameterless
' MoverFechaPrevista reads the focused needs cell and the increment box, then calls the main
' overload. That overload updates matching ELEM_RECEPCION rows in the database and patches the
' stock and needs grids in memory through ActualizarDataSource rather than reloading them. PLU
' buttons pass the selected stock rows to AsignarPLU, splitting them by percentage when an article
' has several destinations, and then reload stock. All of this shares the grid managers
' _strGridNecesidades and _strGridStock and the data object _strP.
Imports DevExpress.XtraEditors
Imports StrDX
Imports StrExtensiones
Imports SW

Partial Public Class FrmPlanMateriaPrima
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Incremento"

    ''' <summary>
    ''' Numeric keypad plus and minus step a percentage by 5, kept within 5 to 100; text without "%"
    ''' is a kilogram amount and is left as it is. For example "97%" plus gives "100%", and "8%"
    ''' minus gives "5%". Any exception is swallowed, so bad text just does nothing.
    ''' </summary>
    Private Sub TIncremento_KeyDown(sender As Object, e As KeyEventArgs) Handles TIncremento.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Add
                    If InStr(TIncremento.Text, "%") > 0 Then
                        TIncremento.Text = Math.Min(100, (TIncremento.Text.Replace("%", "").A_Decimal(False) + 5)) & "%"
                    End If
                Case Keys.Subtract
                    If InStr(TIncremento.Text, "%") > 0 Then
                        TIncremento.Text = Math.Max(5, (TIncremento.Text.Replace("%", "").A_Decimal(False) - 5)) & "%"
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "MoverPrevista"

    ''' <summary>
    ''' True means bring forward, so items move one day earlier.
    ''' </summary>
    Private Sub BAdelantar_Click(sender As Object, e As EventArgs) Handles BAdelantar.Click
        MoverFechaPrevista(True)
    End Sub

    ''' <summary>
    ''' Moves up to a given quantity of the PLU's reception items from the day shown in an Act
    ''' column to the day before or after. sQt blank means the whole cell, "n%" means that share of
    ''' the cell, and anything else is kilograms. The text after the first five characters of the
    ''' column name is taken as the day of the month. Returns True only when some weight was moved.
    ''' </summary>
    Private Function MoverFechaPrevista(PLU As String, sQt As String, columna As String, adelantar As Boolean, Optional darMensajesInfo As Boolean = False) As Boolean
        If PLU = "" Then Return False
        If Not columna Like "Act*" Then
            If darMensajesInfo Then Util.DarMensaje("Seleccione la columna Act_xx")
            Return False
        End If
        Dim dt As DataView = _strGridNecesidades.DimeDV
        Try
            ' Narrows the needs view to this PLU; the body returns from inside the loop, so only
            ' the first matching row is used, and Finally clears the filter on every exit.
            dt.RowFilter = "PLU=" & PLU.SQL_EntreComillas("'")
            For Each DRV As DataRowView In dt
                Dim KgOrigen As Decimal = _strP.Core.Db.GetValue_decimal(DRV(columna))
                ' A cell with zero or negative kilograms has nothing to move.
                If KgOrigen <= 0 Then Return False
                Dim sFecha As String = columna.Substring(5)
                If IsNumeric(sFecha) Then
                    Dim dia, mes, anio As Integer
                    dia = CInt(sFecha)
                    mes = Format(Now, "MM").A_Integer(False)
                    anio = Format(Now, "yyyy").A_Integer(False)
                    ' A day number below today's is read as next month: if today is the 20th and
                    ' the column day is 3, the target is the 3rd of next month, and December rolls
                    ' over to January of the next year.
                    If dia < Format(Now, "dd").A_Integer(False) Then
                        mes = mes + 1
                        If mes > 12 Then
                            mes = 1
                            anio = anio + 1
                        End If
                    End If
                    ' The date is built as dd/MM/yyyy text and parsed with CDate, so the parse
                    ' follows the current culture's date order.
                    sFecha = Format(dia, "00") & "/" & Format(mes, "00") & "/" & Format(anio, "0000")
                    Dim FechaRequerida As Date = CDate(sFecha)
                    ' Items due today cannot be brought forward, because one day earlier would be
                    ' in the past.
                    If adelantar AndAlso Format(FechaRequerida, "d") = Format(Now, "d") Then
                        If darMensajesInfo Then Util.DarMensaje("¡No se puede adelantar nada a ayer!")
                        Return False
                    End If
                    Dim KgReparto As Decimal
                    ' With 400 kg in the cell, "25%" gives 100 kg, "150" gives 150 kg, and blank
                    ' gives all 400 kg.
                    If sQt = "" Then
                        KgReparto = KgOrigen
                    Else
                        If InStr(sQt, "%") > 0 Then
                            sQt = sQt.Replace("%", "")
                            KgReparto = sQt.A_Decimal(False) * KgOrigen / 100
                        Else
                            KgReparto = sQt.A_Decimal(False)
                        End If
                    End If
                    ' Picks the PLU's reception items due exactly on the target date under the
                    ' form's extra filter (DimeFiltro). They are sorted by UtilidadHasta,
                    ' ascending when bringing forward and descending when delaying, then by pallet
                    ' code, and this order decides which items move first.
                    Dim sSql As String = "SELECT P.ID,P.NetoOrigen FROM ELEM_RECEPCION P"
                    sSql &= " JOIN ARTICULOS A ON A.COD_ARTICULO=P.COD_ARTICULO"
                    sSql &= " WHERE " & DimeFiltro()
                    sSql &= _strP.Db.GetDateFilter("FechaPrevista", FechaRequerida, FechaRequerida)
                    sSql &= " AND CodArticuloFinal=" & PLU.SQL_EntreComillas("'")
                    sSql &= " ORDER BY UtilidadHasta"
                    If adelantar Then
                    Else
                        sSql &= " DESC"
                    End If
                    sSql &= ",COD_PALET"
                    Dim dtRecord As DataTable = _strP.Db.GetDataTable(sSql, "Table", VALRITO.Data.DataTableMethods.Fill, CommandBehavior.CloseConnection)
                    If dtRecord Is Nothing OrElse dtRecord.Rows.Count = 0 Then
                        If darMensajesInfo Then Util.DarMensaje("0 registros")
                        Return False
                    End If
                    Dim ID As String
                    Dim sPesoTotal As Decimal = 0
                    Dim sUnitario As Decimal = 0
                    Dim dvFiltro As DataView = CType(_strGridStock.GridV.DataSource, DataView)
                    Dim sAct As String
                    ' Takes items in order while a running total of their weight stays within
                    ' KgReparto.
                    For Each drR As DataRow In dtRecord.Rows
                        Dim sKg As Decimal = _strP.Db.GetValue_decimal(drR("NetoOrigen"))
                        sUnitario += sKg
                        ' The first item is always taken even if it alone exceeds the amount,
                        ' because then the total equals its own weight. With 100 kg to move and
                        ' items of 60, 50 and 30, the 60 goes, and at 110 the loop stops; a single
                        ' 150 kg item still moves.
                        If sUnitario > KgReparto AndAlso sUnitario > sKg Then Exit For
                        If adelantar Then
                            sAct = "-1"
                        Else
                            sAct = "+1"
                        End If
                        ID = drR("ID").ToString
                        ' Shifts the date in SQL by one unit, minus to bring forward and plus to
                        ' delay, matching AddDays(±1) in the grid update below.
                        sSql = "UPDATE ELEM_RECEPCION SET FechaPrevista=FechaPrevista" & sAct
                        sSql &= " WHERE ID=" & ID.SQL_EntreComillas("'")
                        ' A non-zero result from Execute counts as success; only then is the
                        ' weight counted and the stock grid updated.
                        If _strP.Db.Execute(sSql, False) <> 0 Then
                            sPesoTotal += sKg
                            ' The filter only checks that this item is shown in the stock grid;
                            ' ActualizarDataSource runs once for each matching visible row and
                            ' writes the new date.
                            dvFiltro.RowFilter = "PLU=" & PLU.SQL_EntreComillas("'") & " AND Id=" & ID.SQL_EntreComillas("'")
                            For Each dr As DataRowView In dvFiltro
                                ActualizarDataSource(_strGridStock, ID, "FechaPrevista", FechaRequerida.AddDays(If(adelantar, -1, 1)))
                            Next
                        Else
                            If darMensajesInfo Then Util.DarMensaje("Error moviendo ID " & ID)
                        End If
                    Next
                    ' Clears the stock filter that was left from the last moved item.
                    dvFiltro.RowFilter = ""
                    ' Moves the weight between columns of the needs row. The source Act drops by
                    ' the moved weight and its Dif column rises by the same amount; the Act three
                    ' columns to the left (forward) or right (delay) gains it and its Dif drops.
                    ' For example, moving 60 from an Act of 400 gives 340 and Dif +60, and a
                    ' neighbour Act of 100 becomes 160 with Dif −60.
                    If sPesoTotal <> 0 Then
                        For n As Integer = 0 To _strGridNecesidades.GridV.Columns.Count - 1
                            If _strGridNecesidades.GridV.Columns(n).FieldName = columna Then
                                Call ActualizarDataSource(_strGridNecesidades, PLU, columna, (KgOrigen - sPesoTotal))
                                Dim sDif As String = columna.Replace("Act", "Dif")
                                Dim dif As Decimal = _strP.Core.Db.GetValue_decimal(DRV(sDif))
                                Call ActualizarDataSource(_strGridNecesidades, PLU, sDif, (dif + sPesoTotal))
                                Dim sColumna As String = ""
                                If adelantar Then
                                    ' The row value is read by position n−3 of the data row, while
                                    ' the field name comes from grid column n−3, so the two must
                                    ' stay aligned.
                                    KgOrigen = _strP.Core.Db.GetValue_decimal(DRV(n - 3))
                                    sColumna = _strGridNecesidades.GridV.Columns(n - 3).FieldName
                                Else
                                    ' When delaying from the last day there is no column three to
                                    ' the right; only the source cell is reduced.
                                    If _strGridNecesidades.GridV.Columns.Count - 1 >= n + 3 Then
                                        KgOrigen = _strP.Core.Db.GetValue_decimal(DRV(n + 3))
                                        sColumna = _strGridNecesidades.GridV.Columns(n + 3).FieldName
                                    End If
                                End If
                                If sColumna <> "" Then
                                    Call ActualizarDataSource(_strGridNecesidades, PLU, sColumna, (KgOrigen + sPesoTotal))
                                    sDif = sColumna.Replace("Act", "Dif")
                                    dif = _strP.Core.Db.GetValue_decimal(DRV(sDif))
                                    Call ActualizarDataSource(_strGridNecesidades, PLU, sDif, (dif - sPesoTotal))
                                End If
                                If darMensajesInfo Then Util.DarMensaje("Ok " & Format(sPesoTotal, "0.00"))
                                Exit For
                            End If
                        Next
                        ' Returns True once weight has moved, even if the matching grid column was
                        ' not found.
                        Return True
                    Else
                        Return False
                    End If
                Else
                    ' Reached when the column-name suffix is not numeric.
                    If darMensajesInfo Then MsgBox("Fecha incorrecta:" & sFecha)
                    Return False
                End If
            Next
            Return False
        Catch ex As Exception
            Util.MostrarError(ex, "")
            Return False
        Finally
            ' Runs on every return and exception so the needs grid does not stay filtered to one
            ' PLU.
            dt.RowFilter = ""
        End Try
    End Function

    ''' <summary>
    ''' Button entry point. It needs a focused cell in the needs grid, takes the PLU from the first
    ''' field of that row and the quantity from TIncremento, and calls the main overload with no
    ''' info messages.
    ''' </summary>
    Private Function MoverFechaPrevista(adelantar As Boolean) As Boolean
        Try
            If _strGridNecesidades Is Nothing OrElse _strGridNecesidades.GridV.FocusedColumn Is Nothing Then
                Util.DarMensaje("No hay datos")
                Return False
            End If
            Dim dr As DataRow = _strGridNecesidades.GridV.GetFocusedDataRow
            If dr Is Nothing Then
                Util.DarMensaje("Seleccione la celda a desplazar")
                Return False
            End If
            Dim sColumna As String = _strGridNecesidades.GridV.FocusedColumn.FieldName
            Dim sQt As String = TIncremento.Text
            Dim PLU As String = dr(0).ToString
            Return MoverFechaPrevista(PLU, sQt, sColumna, adelantar, False)
        Catch ex As Exception
            Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks through the grid's underlying table for the first row whose first column, as text,
    ''' equals id; sets the given column and rebinds the table inside BeginUpdate/EndUpdate. Returns
    ''' False when there is no view, the table is empty or no row matches.
    ''' </summary>
    Private Function ActualizarDataSource(strGrid As XtraGridManager, id As String, columna As String, nuevoValor As Object) As Boolean
        Dim dvFiltro As DataView = CType(strGrid.GridV.DataSource, DataView)
        If dvFiltro Is Nothing Then Return False
        Dim dtDestinos As DataTable = dvFiltro.Table
        If dtDestinos Is Nothing OrElse dtDestinos.Rows.Count = 0 Then Return False
        For n As Integer = 0 To dtDestinos.Rows.Count - 1
            If dtDestinos.Rows(n)(0).ToString = id Then
                dtDestinos.Rows(n)(columna) = nuevoValor
                strGrid.Grid.BeginUpdate()
                strGrid.Grid.DataSource = dtDestinos
                strGrid.Grid.EndUpdate()
                Return True
            End If
        Next
        Return False
    End Function

#End Region

#Region "AsignarPLU"

    ''' <summary>
    ''' Works only with stock listed by ID or SSCC (grouping 0 or 1). There are three modes: clear
    ''' the PLU (toggle checked or Ctrl held, after confirmation); choose one of the PLUs listed for
    ''' the focused row's article; or choose any unblocked article as the PLU.
    ''' </summary>
    Private Sub BAsignarPluMan_Click(sender As Object, e As EventArgs) Handles BAsignarPluMan.Click
        Try
            Select Case RaAgrupacionStock.SelectedIndex
                Case 0, 1
                Case Else
                    MsgBox("Seleccione listado por ID o por SSCC")
                    Exit Sub
            End Select
            If _strGridStock Is Nothing Then
                Util.DarMensaje("No hay seleccion")
                Exit Sub
            End If
            Dim dtSel As DataTable = _strGridStock.Seleccion
            If dtSel Is Nothing Then
                Util.DarMensaje("No hay seleccion")
                Exit Sub
            End If
            Dim nRegistros As Integer = 0
            ' Holding Ctrl forces clear mode even if the toggle is off.
            If BTS_LimpiarPlu.Checked OrElse Control.ModifierKeys = Keys.Control Then
                If XtraMessageBox.Show("Va a limpiar la PLU de los registros seleccionados.  ¿Está seguro?", "Actualización de datos", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                    LimpiarPLU(dtSel, nRegistros)
                    Util.DarMensaje(nRegistros & " registros actualizados")
                    RellenaStock()
                Else
                    Util.DarMensaje("Cancelado")
                End If
            ElseIf BTS_VerPluFormula.Checked Then
                If _strGridStock.FilaActual Is Nothing Then
                    MsgBox("Seleccione una fila para buscar sus posibles destinos")
                    Exit Sub
                End If
                Dim sCodArticulo As String = _strGridStock.FilaActual("CodArticulo").ToString
                Dim sSql As String = SQL_Plu(sCodArticulo, False)
                Dim F As New FGridLista(FGridLista.Accion.Seleccion, _strP.Db, sSql, "SelPlu", "Def", "Seleccione PLU", False, "", "", "", XtraGridManager.TiposControles.Ninguno)
                If F.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso F.z_DR_Actual IsNot Nothing Then
                    ' The range 0 to −1 is the one the automatic split gives its last destination,
                    ' so the whole selection is covered.
                    If AsignarPLU(dtSel, "", F.z_DR_Actual, nRegistros, 0, -1) Then
                        Util.DarMensaje(nRegistros & " registros actualizados")
                        RellenaStock()
                    Else
                        MsgBox("Error asignando registros. Liste el stock por ID")
                    End If
                Else
                    Util.DarMensaje("Cancelado")
                End If
            Else
                Dim sArt As String = _strP.Core.Empresa.Articulos.WinPantallaSeleccionar("{Codigo},{Nombre},TIPO_ARTICULO", "", False, "{OmitirAnulados} AND FECHA_BLOQUEO IS NULL", "{CampoCodigo}", False, "")
                If Not String.IsNullOrWhiteSpace(sArt) Then
                    Dim dt As New DataTable
                    dt.Columns.Add("CodArticulo", GetType(String))
                    dt.Columns.Add("Nombre", GetType(String))
                    dt.Columns.Add("DiasMadMin", GetType(Integer))
                    dt.Columns.Add("DiasMadMax", GetType(Integer))
                    dt.Columns.Add("DiasVacioMin", GetType(Integer))
                    dt.Columns.Add("DiasVacioMax", GetType(Integer))
                    ' Wraps the chosen article in a one-row table with a blank name and zero day
                    ' limits so that it can be passed where a PLU-list row is expected.
                    Dim dr As DataRow = dt.LoadDataRow({sArt, "", 0, 0, 0, 0}, True)
                    AsignarPLU(dtSel, "", dr, nRegistros, 0, -1)
                    Util.DarMensaje(nRegistros & " registros actualizados")
                    RellenaStock()
                Else
                    Util.DarMensaje("Cancelado")
                End If
            End If
        Catch ex As Exception
            Util.MostrarError(ex, "")
        Finally
            ' Clear mode is turned off after each use unless Ctrl is still held, so it does not
            ' carry over to the next click by mistake.
            If Control.ModifierKeys <> Keys.Control Then
                HabilitarBotonesLimpiar(False)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Fills TTipo with the code picked from active article types.
    ''' </summary>
    Private Sub TTipo_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles TTipo.ButtonClick
        _strP.Core.Empresa.Articulos.ArticulosTipos.WinPantallaSeleccionar(TTipo, "{Codigo},{Nombre}", "", True, "{OmitirAnulados}", "{CampoCodigo}", False, Nothing, "")
    End Sub

    ''' <summary>
    ''' Fills TClase with the code picked from active article classes.
    ''' </summary>
    Private Sub TClase_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles TClase.ButtonClick
        _strP.Core.Empresa.Articulos.Clases.WinPantallaSeleccionar(TClase, "{Codigo},{Nombre}", "", True, "{OmitirAnulados}", "{CampoCodigo}", False, Nothing, "")
    End Sub

    ''' <summary>
    ''' Selects every stock row and runs ComprobarPtes, as the automatic assignment does before
    ''' reading the selection.
    ''' </summary>
    Private Sub BSeleccionarTodo_Click(sender As Object, e As EventArgs) Handles BSeleccionarTodo.Click
        Try
            If _strGridStock IsNot Nothing Then
                _strGridStock.GridV.SelectAll()
                ComprobarPtes()
                Util.DarMensaje(_strGridStock.GridV.SelectedRowsCount & " filas seleccionadas")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BSeleccionarArticuloActual_Click(sender As Object, e As EventArgs) Handles BSeleccionarArticuloActual.Click
        Seleccionar("CodArticulo")
    End Sub

    Private Sub BSeleccionarGenericoActual_Click(sender As Object, e As EventArgs) Handles BSeleccionarGenericoActual.Click
        Seleccionar("Generico")
    End Sub

    ''' <summary>
    ''' For each article in the selection, assigns destination PLUs from DT_RepartoPlu. If there is
    ''' one destination, all of the article's records go to it. If there are several, the records
    ''' are split into consecutive index ranges in proportion to PorcReparto; if all percentages are
    ''' zero, the shares are equal.
    ''' </summary>
    Private Sub BAsignarPluAut_Click(sender As Object, e As EventArgs) Handles BAsignarPluAut.Click
        Try
            ComprobarPtes()
            Dim dtSel As DataTable = _strGridStock.Seleccion
            If dtSel Is Nothing Then
                Util.DarMensaje("No hay seleccion")
                Exit Sub
            End If
            Dim dtLog As New FListaMensajes
            Dim AStr() As String = DimeArticulos(dtSel)
            Dim totN As Integer = 0
            For Each sCodArticulo As String In AStr
                Dim DtDestinos As DataTable = DT_RepartoPlu(sCodArticulo)
                If DtDestinos Is Nothing OrElse DtDestinos.Rows.Count = 0 Then
                    dtLog.NuevaLinea("El artículo " & sCodArticulo & " no tiene ningún PLU destino", False)
                Else
                    If DtDestinos.Rows.Count = 1 Then
                        Dim actualizados As Integer = 0
                        AsignarPLU(dtSel, sCodArticulo, DtDestinos.Rows(0), actualizados, 0, -1)
                        totN += actualizados
                    Else
                        Dim TotalPorcReparto As Decimal = 0
                        Dim nDestinos As Integer = DtDestinos.Rows.Count
                        For Each drD As DataRow In DtDestinos.Rows
                            TotalPorcReparto += _strP.Core.Db.GetValue_decimal(drD("PorcReparto"))
                        Next
                        Dim nTotRegistros As Integer = NumeroRegistros(dtSel, sCodArticulo)
                        Dim iNum As Integer = 0
                        Dim iDestinos As Integer = 0
                        For Each drD As DataRow In DtDestinos.Rows
                            iDestinos += 1
                            Dim porc As Decimal
                            If TotalPorcReparto = 0 Then
                                porc = 1 / nDestinos
                            Else
                                porc = _strP.Core.Db.GetValue_decimal(drD("PorcReparto")) / TotalPorcReparto
                            End If
                            ' With 10 records and shares of 30 and 70, the first destination gets
                            ' 3 records (indices 0–2) and the last gets everything from index 3
                            ' on. Convert.ToInt32 rounds halves to even, so 2.5 becomes 2.
                            Dim iUnidades As Integer = Convert.ToInt32(porc * nTotRegistros)
                            Dim iIni As Integer = iNum
                            Dim iFin As Integer = iNum + iUnidades - 1
                            ' The last destination's end is −1, so it takes all remaining records,
                            ' including any left over from rounding.
                            If iDestinos = nDestinos Then iFin = -1
                            Dim actualizados As Integer = 0
                            Call AsignarPLU(dtSel, sCodArticulo, drD, actualizados, iIni, iFin)
                            totN += actualizados
                            iNum += iUnidades
                        Next
                    End If
                End If
            Next
            Util.DarMensaje(totN & " registros asignados")
            RellenaStock()
            ' Both stock grids are reloaded because assignments change each of them.
            RellenaStockPlu()
        Catch ex As Exception
            Util.MostrarError(ex, "")
        End Try
    End Sub

#End Region

#Region "Necesidades"

    Private Sub BRehacerGridNecesidades_Click(sender As Object, e As EventArgs) Handles BRehacerGridNecesidades.Click
        RellenaGridNecesidades()
    End Sub

    ''' <summary>
    ''' Sets one typed planned date on all selected stock rows when stock is listed by grouping 0 or
    ''' 1. Text that CDate cannot parse raises an exception, which is shown by the Catch.
    ''' </summary>
    Private Sub BCambiarFechaPrevista_Click(sender As Object, e As EventArgs) Handles BCambiarFechaPrevista.Click
        Try
            Select Case RaAgrupacionStock.SelectedIndex
                Case 0, 1
                Case Else
                    MsgBox("Seleccione listado por ID ")
                    Exit Sub
            End Select
            Dim dtSel As DataTable = _strGridStock.Seleccion
            If dtSel Is Nothing Then
                Util.DarMensaje("No hay seleccion")
                Exit Sub
            End If
            Dim sFiltroRegistros As String = ""
            Dim nRegistros As Integer = 0
            Dim sFPrev As String = ""
            If Util.StrInputBox("Fecha prevista", sFPrev, False, True, "", False, False, False, False, False) Then
                ' An empty record filter passes the whole selection to AsignarFechaPrevista.
                If AsignarFechaPrevista(dtSel, sFiltroRegistros, CDate(sFPrev), nRegistros) Then
                    Util.DarMensaje(nRegistros & " registros actualizados")
                    RellenaStock()
                Else
                    MsgBox("Error asignando fecha. Liste el stock por ID")
                End If
            Else
                Util.DarMensaje("Cancelado")
            End If
        Catch ex As Exception
            Util.MostrarError(ex, "")
        End Try
    End Sub

#End Region

    Private Sub BAtrasar_Click(sender As Object, e As EventArgs) Handles BAtrasar.Click
        ' False means delay, so items move one day later.
        MoverFechaPrevista(False)
    End Sub

    Private Sub BAsignacionAutomatica_Click(sender As Object, e As EventArgs) Handles BAsignacionAutomatica.Click
        ' This button only shows a "not available" message.
        Util.DarMensaje("No disponible")
    End Sub

    ''' <summary>
    ''' The location picker lists only active locations with MateriaPrima=1 and writes the chosen
    ''' code into TCamara; it does nothing before _strP is set.
    ''' </summary>
    Private Sub TCamara_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles TCamara.ButtonClick
        Try
            Dim sFiltro As String = "MateriaPrima=1 AND {OmitirAnulados}"
            If _strP IsNot Nothing Then
                _strP.Core.Empresa.Ubicaciones.WinPantallaSeleccionar(TCamara, "{Codigo},{Nombre}", "", True, sFiltro, "{CampoCodigo}", False, Nothing, "")
            End If
        Catch ex As Exception
        End Try
    End Sub


End Class
