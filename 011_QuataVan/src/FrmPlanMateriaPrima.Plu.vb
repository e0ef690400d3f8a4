' Assigns or clears a target article code (PLU) and usable-date windows on stock elements, forces
' or removes tube reservations for them, selects matching rows in the stock grid, and builds a
' needs grid that compares required kg with stock kg per date. The batch methods walk the rows of
' dtSel, and RaAgrupacionStock decides how each row is read: index 0 is one element by Id, index 1
' is a group whose SSCC is expanded into its child elements, and any other index makes the method
' return False. Each element change is a single UPDATE limited to Destino='Almacen'.
' RellenaGridNecesidades reads the DataView behind the stock grid, so that grid must already be
' filled, and DimeKg changes that view's filter while the needs are computed. ChAplicarSoloPtes
' affects both row selection and PLU assignment.
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports StrExtensiones

Partial Public Class FrmPlanMateriaPrima
	Inherits DevExpress.XtraEditors.XtraForm

#Region "Variables"
#End Region ' Variables

#Region "AsignarPLU"

	''' <summary>
	''' drLinFormula supplies the PLU in column 0 and the four day counts in columns 2 to 5. An
	''' empty codArticulo matches every row. desde and hasta are positions among matching rows only,
	''' and a negative hasta means no upper bound. cont is reset and then counts updated elements. A
	''' group adds one per child element, so cont can exceed the row count. An unknown grouping
	''' returns False at once, and any earlier updates remain.
	''' </summary>
	Private Function AsignarPLU(ByVal dtSel As DataTable, ByVal codArticulo As String, ByVal drLinFormula As DataRow, Optional ByRef cont As Integer = 0, Optional desde As Integer = 0, Optional hasta As Integer = -1) As Boolean

		Dim plu As String = drLinFormula(0).ToString
		Dim diasMadMin As Integer = _strP.Db.GetValue_int(drLinFormula(2))
		Dim diasVacMin As Integer = _strP.Db.GetValue_int(drLinFormula(3))
		Dim diasMadMax As Integer = _strP.Db.GetValue_int(drLinFormula(4))
		Dim diasVacMax As Integer = _strP.Db.GetValue_int(drLinFormula(5))
		cont = 0
		Dim contRec As Integer = 0
		For Each drAgr As DataRow In dtSel.Rows
			Dim art As String = drAgr("CodArticulo").ToString
			If art = codArticulo OrElse codArticulo = "" Then

				' Example: with desde=2 and hasta=3, only the third and fourth matching rows are
				' processed.
				If contRec >= desde AndAlso (hasta < 0 OrElse contRec <= hasta) Then
					Select Case RaAgrupacionStock.SelectedIndex
						Case 0							' Elementos
							' No genera concurrencia por dejar solo 1 grupo o 1 elemento
							Dim idElemento As String = drAgr("Id").ToString
							If AsignarPLU(idElemento, plu, diasMadMin, diasMadMax, diasVacMin, diasVacMax) Then cont += 1

						Case 1							' Grupos
							' No genera concurrencia por dejar solo 1 grupo o 1 elemento
							Dim SSCC_Padre As String = drAgr("SSCC").ToString
							Dim dtHijos As DataTable = _strP.Core.Empresa.ProduccionAgrupaciones.DimeElementos(SSCC_Padre, StrTrazaCore.__Core.__Empresa.__ProduccionAgrupaciones.TipoAgrupaciones.Elementos)
							If dtHijos IsNot Nothing Then
								For Each drElem As DataRow In dtHijos.Rows
									Dim idElemento As String = drElem("ID").ToString
									If AsignarPLU(idElemento, plu, diasMadMin, diasMadMax, diasVacMin, diasVacMax) Then cont += 1
								Next
							End If

						Case Else
							Return False
					End Select
				End If
				' The counter advances for every matching row, whether or not it is in range, so
				' desde and hasta always refer to the same row positions.
				contRec += 1

			End If
           Next
           Return True

	End Function
	''' <summary>
	''' Works on one element and returns True only when the UPDATE affects a row. A False result can
	''' mean the element was skipped, is not in Almacen, or is not found by the update.
	''' </summary>
	Private Function AsignarPLU(ByVal id As String, ByVal plu As String, ByVal diasMadMin As Integer, diasMadMax As Integer, ByVal diasVacMin As Integer, ByVal diasVacMax As Integer) As Boolean

		Dim SQL As String = "UPDATE " & _strP.Core.Empresa.ProduccionElementos.Tabla & " SET"
		SQL &= " CodArticuloFinal=" & plu.SQL_EntreComillas("'")
		' When there is no PLU, the three dates are nulled and neither configuration nor the
		' element row is read.
		If plu = "" Then
			SQL &= ",UtilidadDesde=NULL"
			SQL &= ",UtilidadHasta=NULL"
			SQL &= ",FechaPrevista=NULL"
		Else

			' Obtenemos parámetros por defecto
			If diasMadMin = 0 Then diasMadMin = _strP.Core.ParametroConfiguracion("CYE_DiasMadMin").A_Integer
			If diasVacMin = 0 Then diasVacMin = _strP.Core.ParametroConfiguracion("CYE_DiasVacioMin").A_Integer
			If diasMadMax = 0 Then diasMadMax = _strP.Core.ParametroConfiguracion("CYE_DiasMadMax").A_Integer
			If diasVacMax = 0 Then diasVacMax = _strP.Core.ParametroConfiguracion("CYE_DiasVacioMax").A_Integer

			' Inicializamos fechas de utilidad
			Dim utilidadDesde As Date = Date.MinValue
			' Date.MinValue and Date.MaxValue act as open bounds until a day count narrows them.
			Dim utilidadHasta As Date = Date.MaxValue

			' Verificamos posible asignación previa
			Dim drElem As DataRow = _strP.Core.Empresa.ProduccionElementos.DataRow(id)
			Dim PLU_act As String = drElem("CodArticuloFinal").ToString
			If PLU_act <> "" Then

				' Si no coincide es que hay que forzar un cambio
				If ChAplicarSoloPtes.Checked Then
					' With ChAplicarSoloPtes checked, any element that already has a PLU is left
					' untouched. It is not counted, which matches the deselection done in
					' ComprobarPtes.
					Return False

				Else

					' A re-assignment of the same PLU is skipped while its FechaPrevista is still
					' in the future. A past or missing FechaPrevista is recalculated.
					If PLU_act = plu AndAlso IsDate(drElem("FechaPrevista")) AndAlso (CDate(drElem("FechaPrevista")) >= Now) Then Return False

					' Continuamos con la asignación de PLU

				End If

			End If

			' Calculamos plazos de utilidad
			If diasMadMin <> 0 OrElse diasMadMax <> 0 Then
				' En función de la fecha de matanza
				If IsDate(drElem("FECHA_MATANZA")) Then
					' Example: FECHA_MATANZA 1 March, diasMadMin 5 and diasMadMax 20 give a window
					' from 6 March to 21 March. If FECHA_MATANZA is not a date, the window stays
					' open.
					Dim fechaBase As Date = CDate(drElem("FECHA_MATANZA"))
					' Utilidad mínima
					If diasMadMin <> 0 Then utilidadDesde = DateAdd("d", diasMadMin, fechaBase)
					' Utilidad máxima
					If diasMadMax <> 0 Then utilidadHasta = DateAdd("d", diasMadMax, fechaBase)
				End If
			End If
			' The second window starts from FechaEnvasado, else FECHA_PROD, else FechaCrea, and is
			' intersected with the first: the later start and the earlier end are kept. Example:
			' with the 6–21 March window, FechaEnv 10 March, diasVacMin 3 and diasVacMax 8 narrow
			' it to 13–18 March. The Integer conditions below count as True whenever they are
			' nonzero.
			If diasVacMin <> 0 OrElse diasVacMax <> 0 Then
				Dim FechaEnv As Date
				If IsDate(drElem("FechaEnvasado")) Then FechaEnv = CDate(drElem("FechaEnvasado"))
				' A Date compared with Nothing is compared with its default value, so this tests
				' whether no FechaEnvasado was read.
				If FechaEnv = Nothing AndAlso IsDate(drElem("FECHA_PROD")) Then FechaEnv = CDate(drElem("FECHA_PROD"))
				If FechaEnv = Nothing Then FechaEnv = CDate(drElem("FechaCrea"))
				' En función FechaEnvasado . Fecha_Prod , FechaCrea
				' Utilidad mínima
				If diasVacMin Then utilidadDesde = New Date(Math.Max(DateAdd("d", diasVacMin, FechaEnv).Ticks, utilidadDesde.Ticks))
				' Utilidad máxima
				If diasVacMax Then utilidadHasta = New Date(Math.Min(DateAdd("d", diasVacMax, FechaEnv).Ticks, utilidadHasta.Ticks))
			End If

			' Calculamos cuándo previsiblemente pasará la utilidad a ser = Mínima
			Dim fechaPrevista As Date = New Date(Math.Max(utilidadDesde.Ticks, Now.Ticks))

			' Completamos SQL
			SQL &= ",UtilidadDesde=" & _strP.Db.ToSql(utilidadDesde)
			SQL &= ",UtilidadHasta=" & _strP.Db.ToSql(utilidadHasta)
			' FechaPrevista is the later of UtilidadDesde and the current moment. For example,
			' UtilidadDesde 13 March with now at 15 March stores 15 March. DimeKg later matches
			' stock to needs by this day.
			SQL &= ",FechaPrevista=" & _strP.Db.ToSql(fechaPrevista)

		End If

		' Elements whose Destino is not Almacen are never changed, so they count as not updated.
		SQL &= " WHERE Destino='Almacen' AND ID=" & id.SQL_EntreComillas("'")
		If _strP.Db.Execute(SQL) <> 0 Then
			Return True

		Else
			Return False

		End If

	End Function
	''' <summary>
	''' Uses the same grouping rules as the assigning batch, but with no article filter, no range
	''' and no ChAplicarSoloPtes check. cont is added to rather than reset.
	''' </summary>
	Private Function LimpiarPLU(ByVal dtSel As DataTable, Optional ByRef cont As Integer = 0) As Boolean

		For Each drAgr As DataRow In dtSel.Rows
			' No genera concurrencia por dejar solo 1 grupo o 1 elemento
			Select Case RaAgrupacionStock.SelectedIndex
				Case 0	' Elementos
					Dim idElemento As String = drAgr("Id").ToString
					If LimpiarPLU(idElemento) Then cont += 1

				Case 1	' Grupos
					Dim SSCC_Padre As String = drAgr("SSCC").ToString
					Dim dtHijos As DataTable = _strP.Core.Empresa.ProduccionAgrupaciones.DimeElementos(SSCC_Padre, StrTrazaCore.__Core.__Empresa.__ProduccionAgrupaciones.TipoAgrupaciones.Elementos)
					If dtHijos IsNot Nothing Then
						For Each drElem As DataRow In dtHijos.Rows
							Dim idElemento As String = drElem("ID").ToString
							If LimpiarPLU(idElemento) Then cont += 1
						Next
					End If

				Case Else
					Return False
			End Select

		Next
		Return True

	End Function
	''' <summary>
	''' Nulls the PLU and all three dates in one UPDATE, so an element never keeps dates without a
	''' PLU after this call.
	''' </summary>
	Private Function LimpiarPLU(ByVal id As String) As Boolean

		Dim SQL As String = "UPDATE " & _strP.Core.Empresa.ProduccionElementos.Tabla & " SET"
		SQL &= " CodArticuloFinal=NULL"
		SQL &= ",UtilidadDesde=NULL"
		SQL &= ",UtilidadHasta=NULL"
		SQL &= ",FechaPrevista=NULL"

		SQL &= " WHERE Destino='Almacen' AND ID=" & id.SQL_EntreComillas("'")
		If _strP.Db.Execute(SQL) <> 0 Then
			Return True

		Else
			Return False

		End If

	End Function
#End Region  ' AsignarPLU

#Region "AsignarTubo"

	''' <summary>
	''' Forces the reservation of tube IdTubo for each element. Messages from every call are
	''' gathered in one list and shown once at the end, only if it holds errors. The method returns
	''' True even when some reservations fail, so cont is the reliable success count. An unknown
	''' grouping returns before the list is shown.
	''' </summary>
	Private Function AsignarTubo(ByVal dtSel As DataTable, ByVal IdTubo As Integer, Optional ByRef cont As Integer = 0) As Boolean

		Dim lc As New SW.FListaMensajes

		cont = 0
		For Each drAgr As DataRow In dtSel.Rows
			Dim art As String = drAgr("CodArticulo").ToString
			Select Case RaAgrupacionStock.SelectedIndex
				Case 0							' Elementos
					Dim idElemento As String = drAgr("Id").ToString
					' No genera concurrencia por dejar solo 1 grupo o 1 elemento
					If _strP.Core.Empresa.Produccion.Tubos.TubosReservas.ForzarReserva(idElemento, IdTubo, lc) Then cont += 1

				Case 1							' Grupos
					Dim SSCC_Padre As String = drAgr("SSCC").ToString
					Dim dtHijos As DataTable = _strP.Core.Empresa.ProduccionAgrupaciones.DimeElementos(SSCC_Padre, StrTrazaCore.__Core.__Empresa.__ProduccionAgrupaciones.TipoAgrupaciones.Elementos)
					If dtHijos IsNot Nothing Then
						For Each drElem As DataRow In dtHijos.Rows
							Dim idElemento As String = drElem("ID").ToString
							' No genera concurrencia por dejar solo 1 grupo o 1 elemento
							If _strP.Core.Empresa.Produccion.Tubos.TubosReservas.ForzarReserva(idElemento, IdTubo, lc) Then cont += 1
						Next
					End If

				Case Else
					Return False
			End Select

		Next
		If lc.HayErrores Then lc.Show()
		Return True

	End Function
	''' <summary>
	''' Mirrors AsignarTubo but removes reservations. cont is added to rather than reset.
	''' </summary>
	Private Function LimpiarTubo(ByVal dtSel As DataTable, Optional ByRef cont As Integer = 0) As Boolean

		Dim lc As New SW.FListaMensajes
		For Each drAgr As DataRow In dtSel.Rows
			Select Case RaAgrupacionStock.SelectedIndex
				Case 0							' Elementos
					Dim idElemento As String = drAgr("Id").ToString
					' No genera concurrencia por dejar solo 1 grupo o 1 elemento
					If _strP.Core.Empresa.Produccion.Tubos.TubosReservas.EliminarReserva(idElemento, lc) Then cont += 1

				Case 1							' Grupos
					Dim SSCC_Padre As String = drAgr("SSCC").ToString
					Dim dtHijos As DataTable = _strP.Core.Empresa.ProduccionAgrupaciones.DimeElementos(SSCC_Padre, StrTrazaCore.__Core.__Empresa.__ProduccionAgrupaciones.TipoAgrupaciones.Elementos)
					If dtHijos IsNot Nothing Then
						For Each drElem As DataRow In dtHijos.Rows
							Dim idElemento As String = drElem("ID").ToString
							' No genera concurrencia por dejar solo 1 grupo o 1 elemento
							If _strP.Core.Empresa.Produccion.Tubos.TubosReservas.EliminarReserva(idElemento, lc) Then cont += 1
						Next
					End If

				Case Else
					Return False
			End Select

		Next
		If lc.HayErrores Then lc.Show()
		Return True

	End Function

#End Region ' AsignarTubo

#Region "Seleccionar"

	''' <summary>
	''' Selects every grid row whose campo value equals the value in the current row. An empty value
	''' changes nothing, and no message is shown in that case.
	''' </summary>
	Private Function Seleccionar(ByVal campo As String) As Boolean

		Try

			If _strGridStock IsNot Nothing Then
				Dim drAct As DataRow = _strGridStock.FilaActual
				If drAct Is Nothing Then
					SW.Util.DarMensaje("No hay artículo actual")
				Else
					Dim VAL As String = drAct(campo).ToString
					If VAL <> "" Then
						Dim cont As Integer = 0
						_strGridStock.GridV.ClearSelection()
						' Clears the selection and then scans row handles 0 to RowCount-1 of the
						' view, comparing the text form of the cell values.
						For i As Integer = 0 To _strGridStock.GridV.RowCount - 1
							Dim val2 As String = _strGridStock.GridV.GetRowCellValue(i, campo).ToString
							If val2 = VAL Then
								_strGridStock.GridV.SelectRow(i)
								cont += 1
							End If
						Next
						' Runs before the message so that the reported count excludes rows
						' deselected for already having a PLU.
						ComprobarPtes()
						SW.Util.DarMensaje(CStr(_strGridStock.GridV.SelectedRowsCount) & " filas seleccionadas")
					End If
				End If
			End If
			Return True

		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
			Return False
		End Try

	End Function
	''' <summary>
	''' When both checks are on, rows that already show a PLU are deselected. This keeps the
	''' selection consistent with the skip in the assigning code.
	''' </summary>
	Private Function ComprobarPtes() As Boolean

		Try
			If ChAplicarSoloPtes.Checked AndAlso ChStockPlu.Checked Then
				For Each fila As Integer In _strGridStock.GridV.GetSelectedRows
					Dim PLU As String = _strGridStock.GridV.GetRowCellValue(fila, "PLU").ToString
					If PLU <> "" Then _strGridStock.GridV.UnselectRow(fila)
				Next

			End If
			Return True

		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
			Return False
		End Try

	End Function
#End Region ' Seleccionar

#Region "RellenaGridNecesidades"

#Region "Utiles"

	''' <summary>
	''' Returns distinct article codes in order of first appearance; for example, A, A, B, A, C
	''' gives {A, B, C}. artAnt skips the search for repeats in a row. An empty table returns a
	''' one-slot array holding Nothing.
	''' </summary>
	Private Function DimeArticulos(ByVal dt As DataTable) As String()

		' Devuelve la lista de artículos que aparecen en el Datatable
		If dt Is Nothing Then Return Nothing
		Dim art(0) As String
		Dim artAnt As String = ""
		Dim cont As Integer = 0
		For Each dr As DataRow In dt.Rows
			cont += 1
			Dim codArt As String = dr("CodArticulo").ToString
			If cont = 1 Then
				art(0) = codArt
				artAnt = codArt
			Else
				If codArt <> artAnt Then
					Dim nuevo As Boolean = True
					Dim fin As Integer = art.GetUpperBound(0)
					For i As Integer = 0 To fin
						If art(i) = codArt Then
							nuevo = False
							Exit For
						End If
					Next
					If nuevo Then
						ReDim Preserve art(fin + 1)
						art(fin + 1) = codArt
					End If
					artAnt = codArt
				End If
			End If
		Next
		Return art

	End Function
	''' <summary>
	''' Counts rows whose CodArticulo equals codArticulo exactly, case included.
	''' </summary>
	Private Function NumeroRegistros(ByVal dt As DataTable, ByVal codArticulo As String) As Integer

		Dim cont As Integer = 0
		For Each DrR As DataRow In dt.Rows
			Dim CArt As String = DrR("CodArticulo").ToString
			If CArt = codArticulo Then cont += 1
		Next
		Return cont

	End Function

#End Region ' Utiles

	''' <summary>
	''' Rebuilds the needs grid with one row per article and a Nec/Act/Dif column triple per date.
	''' Only lines in state Pendiente or Asignado_OP are used, from now until TFechaHasta when it
	''' holds a date.
	''' </summary>
	Private Function RellenaGridNecesidades() As Boolean

		Try
			' Carga datos
			Dim strGrid = "PlanNecPLU"
			Dim strBandedGrid = "Def"
			' The grid manager is created once and reused on later refreshes.
			If _strGridNecesidades Is Nothing Then _strGridNecesidades = New StrDX.XtraGridManager(GridNecesidadesPLU, _strP.Db, strGrid, strBandedGrid, "", "", "")

			Dim SQL As String = "SELECT L.CodArticulo,L.Nombre,L.ArtGen"
			SQL &= ",COALESCE(OP.Fecha,L.FechaEntrega) Fecha"
			' kg divides Peso_KG by UTIL_CORTE, treating 0 or NULL as 1. For example, 100 kg with
			' UTIL_CORTE 0.8 gives 125, and with 0 it stays 100.
			SQL &= ",SUM(L.Unidades) Unidades,SUM(L.Cajas) Cajas, SUM(L.Peso_KG/(COALESCE(NULLIF(A.UTIL_CORTE,0),1))) kg"
			SQL &= " FROM " & _strP.OrdenProdPt.Tabla & " L"
			SQL &= " JOIN ARTICULOS A ON A.COD_ARTICULO=L.CodArticulo"
			SQL &= " LEFT JOIN " & _strP.OrdenesProd.Tabla & " OP ON OP.OrdenProd=L.OrdenProd"
			SQL &= " WHERE L.Estado IN ('Pendiente','Asignado_OP')"
			SQL &= " AND COALESCE(OP.Fecha,L.FechaEntrega)>=" & _strP.Db.ToSql(Now, False)
			If IsDate(TFechaHasta.Text) Then SQL &= " AND COALESCE(OP.Fecha,L.FechaEntrega)<=" & _strP.Db.ToSql(CDate(TFechaHasta.Text), False)
			SQL &= " GROUP BY L.CodArticulo,L.Nombre,L.ArtGen,COALESCE(OP.Fecha,L.FechaEntrega),COALESCE(NULLIF(A.UTIL_CORTE,0),1)"
			SQL &= " ORDER BY L.CodArticulo,COALESCE(OP.Fecha,L.FechaEntrega)"
			' The old rows and columns are cleared first, so an empty query leaves an empty grid
			' and still returns True.
			_strGridNecesidades.VaciarLista()
			_strGridNecesidades.GridV.Columns.Clear()
			Dim dtFix As DataTable = _strP.Db.GetDataTable(SQL)
			If dtFix Is Nothing OrElse dtFix.Rows.Count = 0 Then
				Return True
			End If

			' Obtenemos datos de Stock que requerimos
			Dim dvStock As DataView = _strGridStock.GridV.DataSource
			Dim dtCruce As New DataTable
			Dim articuloAnt As String = ""
			Dim nombreAnt As String = ""
			Dim artGenAnt As String = ""
			Dim datosMNec() As DatosMNecesidades = Nothing
			Dim contMNec As Integer = 0

			' The ORDER BY keeps each article's rows together, and a change of code flushes the
			' previous article's collected dates. The columns used are 0 code, 1 name, 2 generic,
			' 3 date and 6 kg.
			For Each drNec As DataRow In dtFix.Rows
				Dim codArt As String = drNec(0).ToString
				If codArt <> articuloAnt Then
					If articuloAnt <> "" Then
						NuevaLineaNecesidades(dtCruce, articuloAnt, nombreAnt, artGenAnt, datosMNec)
					End If

					' Inicializa nuevo artículo
					ReDim datosMNec(0)
					contMNec = 0
					articuloAnt = codArt
				End If

				nombreAnt = drNec(1).ToString
				artGenAnt = drNec(2).ToString
				' The array grows by one slot per row, and contMNec points to the next free slot.
				ReDim Preserve datosMNec(contMNec)
				Dim fecha As Date = CDate(drNec(3))
				datosMNec(contMNec).fecha = fecha
				Dim kg_necesarios As Decimal = _strP.Db.GetValue_decimal(drNec(6))
				datosMNec(contMNec).kg_necesarios = kg_necesarios
				datosMNec(contMNec).kg_actuales = DimeKg(dvStock, fecha, codArt, kg_necesarios)
				contMNec += 1
			Next
			' Flushes the last article. articuloAnt is set here because an empty result has
			' already returned.
			NuevaLineaNecesidades(dtCruce, articuloAnt, nombreAnt, artGenAnt, datosMNec)
			' Date columns in date order, so that neighbouring columns are neighbouring days.
			Dim posicion As Integer = 3
			' Columns were added in the order dates first appeared across articles. For example,
			' article A on Tue 5 and Thu 7 and article B on Wed 6 give 5, 7, 6. This loop moves
			' them to 5, 6, 7 from position 3, three columns per date.
			For Each fechaCol As Date In dtFix.Rows.Cast(Of DataRow)().Select(Function(r) CDate(r(3)).Date).Distinct().OrderBy(Function(d) d)
				Dim NomCol As String = VALRITO.Types.Date.WeekDayAbreviature_ES(fechaCol) & Format(fechaCol, "dd")
				For Each prefijo As String In {"Nec_", "Act_", "Dif_"}
					dtCruce.Columns(prefijo & NomCol).SetOrdinal(posicion)
					posicion += 1
				Next
			Next
			' Removes the last filter DimeKg set so the stock grid shows all rows again. The
			' FechaPrevista sort stays set.
			dvStock.RowFilter = ""
			' Graba datos en la columna
			If _strGridNecesidades.RellenaLista(dtCruce) Then
				' Ajusta columnas
				Dim colNecesidades As DevExpress.XtraGrid.Columns.GridColumn = _strGridNecesidades.GridV.Columns(1)
				colNecesidades.Width = _strGridNecesidades.GridV.Columns(0).Width * 2
				Dim Inicio As Integer = 3
				' Triples start at column 3, so i+2 stays within range. Example: two dates give 9
				' columns, Fin is 7, and i runs 3 then 6.
				Dim Fin As Integer = _strGridNecesidades.GridV.Columns.Count - 2
				For i As Integer = Inicio To Fin Step 3
					Dim colNec As DevExpress.XtraGrid.Columns.GridColumn = _strGridNecesidades.GridV.Columns(i)
					colNec.AppearanceCell.BackColor = Color.Salmon
					Dim colAct As DevExpress.XtraGrid.Columns.GridColumn = _strGridNecesidades.GridV.Columns(i + 1)
					colAct.AppearanceCell.BackColor = Color.LightBlue
					Dim colDif As DevExpress.XtraGrid.Columns.GridColumn = _strGridNecesidades.GridV.Columns(i + 2)
					colDif.AppearanceCell.BackColor = Color.FloralWhite
				Next
				Return True
			Else
				Return False
			End If

		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
			Return False
		End Try

	End Function
	''' <summary>
	''' Date columns are added as new dates appear; each article's values go under the columns
	''' of its own dates. Each column name is the weekday abbreviation plus the day number.
	''' </summary>
	Private Function NuevaLineaNecesidades(ByVal dtGrid As DataTable, ByVal codArt As String, ByVal nombre As String, ByVal artGen As String, ByVal datosNec() As DatosMNecesidades) As Boolean

		Dim NdN As Integer = datosNec.GetUpperBound(0) + 1
		' The first call creates the three fixed columns, so they always sit at positions 0 to 2.
		If dtGrid Is Nothing OrElse dtGrid.Columns.Count = 0 Then
			dtGrid.Columns.Add("PLU", Type.GetType("System.String"))
			dtGrid.Columns.Add("Nombre", Type.GetType("System.String"))
			dtGrid.Columns.Add("Generico", Type.GetType("System.String"))
		End If
		For i As Integer = 0 To NdN - 1
			Dim fecha As Date = datosNec(i).fecha
			Dim NomCol As String = VALRITO.Types.Date.WeekDayAbreviature_ES(fecha) & Format(fecha, "dd")
			' Nec_ is checked as a marker for the whole triple, since all three columns are added
			' together.
			If Not dtGrid.Columns.Contains("Nec_" & NomCol) Then
				dtGrid.Columns.Add("Nec_" & NomCol, Type.GetType("System.Decimal"))	' kg_necesarios
				dtGrid.Columns.Add("Act_" & NomCol, Type.GetType("System.Decimal"))	' kg_actuales
				dtGrid.Columns.Add("Dif_" & NomCol, Type.GetType("System.Decimal"))	' kg_necesarios - kg_actuales
			End If
		Next

		' One value per grid column; dates this article lacks stay empty.
		Dim Qt(dtGrid.Columns.Count - 1) As Object
		' Qt is sized after any new columns are added, so it covers them. Cells for dates this
		' article lacks stay Nothing.
		Qt(0) = codArt
		Qt(1) = nombre
		Qt(2) = artGen

		For i As Integer = 0 To NdN - 1
			Dim kg_necesarios As Decimal = datosNec(i).kg_necesarios
			Dim kg_actuales As Decimal = datosNec(i).kg_actuales
			Dim NomCol As String = VALRITO.Types.Date.WeekDayAbreviature_ES(datosNec(i).fecha) & Format(datosNec(i).fecha, "dd")
			' Example: 120 kg needed and 80 kg in stock give a Dif of 40. The Dif is negative when
			' stock exceeds the need.
			Qt(dtGrid.Columns.IndexOf("Nec_" & NomCol)) = kg_necesarios
			Qt(dtGrid.Columns.IndexOf("Act_" & NomCol)) = kg_actuales
			Qt(dtGrid.Columns.IndexOf("Dif_" & NomCol)) = kg_necesarios - kg_actuales
		Next

		dtGrid.Rows.Add(Qt)
		Return True

	End Function

#Region "Utiles Necesidades"

	''' <summary>
	''' Builds a DataView filter date literal. The time part is dropped, so comparisons are made
	''' against midnight of that day.
	''' </summary>
	Private Function FormateaFecha(ByVal fecha As Date) As String
		Return "#" & Format(fecha, "yyyy-MM-dd") & "#"
	End Function
	''' <summary>
	''' Keeps the stock rows of this PLU whose usable window covers fecha. Neto is summed only
	''' where FechaPrevista falls on the same day as fecha, ignoring the time part. The filter and sort
	''' stay set on dv afterwards.
	''' </summary>
	Private Function DimeKg(ByVal dv As DataView, ByVal fecha As Date, ByVal plu As String, ByVal kgNecesarios As Decimal) As Decimal

		' Because the bounds compare against midnight, a UtilidadDesde of 12 March 08:00 fails the
		' first test for 12 March, and that row is excluded for that day.
		dv.RowFilter = "PLU=" & plu.SQL_EntreComillas("'") & " AND UtilidadDesde<=" & FormateaFecha(fecha) & " AND UtilidadHasta>=" & FormateaFecha(fecha)
		dv.Sort = "FechaPrevista"
		Dim Kg As Decimal = 0
		For Each drf As DataRowView In dv
			If IsDate(drf("FechaPrevista")) Then
				Dim fechaPrev As Date = CDate(drf("FechaPrevista"))
				' Only stock whose FechaPrevista is the same calendar day as the need adds to Kg.
				' The sort set above does not change the sum.
				If fechaPrev.Date = fecha.Date Then Kg += _strP.Core.Db.GetValue_decimal(drf("Neto"))
			End If
		Next
		Return Kg
	End Function

#End Region ' Utiles Necesidades

#End Region ' RellenaGridNecesidades

#Region " Eventos "

	Private Sub TIncremento_EditValueChanged(sender As Object, e As EventArgs) Handles TIncremento.EditValueChanged


	End Sub

#End Region ' Eventos

End Class
