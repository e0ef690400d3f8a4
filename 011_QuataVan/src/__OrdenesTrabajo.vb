' Manages work orders stored in P_OrdenTrabajo on top of the __Maestro base class. Every state
' change goes through the single-order CambiarEstado, which reads the stored state and checks the
' move with the production core before it writes the Estado text. The other methods find the next
' sequenced order or the active order for a production order and line, opening a selection grid
' when several rows match. Deletion is limited to Provisional orders, and the P_OrdenProdPT rows
' that point at a deleted order are detached from it.
Imports SL
Imports SW
Imports StrTrazaCore
Imports StrTrazaCore.__Core.__Empresa.__Produccion
Imports StrDX
Imports StrMaestroDX
Imports StrExtensiones

''' <summary>
''' Holds only the __QuataVan reference it receives and has no other members.
''' </summary>
Public Class __MateriaPrima
	Private _StrP As __QuataVan

	Public Sub New(StrP_ As __QuataVan)
		_StrP = StrP_
	End Sub
End Class
Public Class __OrdenesTrabajo : Inherits __Maestro
	Private _StrP As __QuataVan
	''' <summary>
	''' Returns the state names in lifecycle order; a new array is built on each call.
	''' </summary>
	Public Shared Function Estados() As String()
		Return {"Provisional", "Secuenciada", "Activa", "Finalizada"}
	End Function

	Public ReadOnly Property QuataVan As __QuataVan
		Get
			Return _StrP
		End Get
	End Property
	Public Sub New(StrP_ As __QuataVan)
		' Passes the P_OrdenTrabajo table, its OT alias and the audit column names to the base,
		' along with the caption "Órdenes de trabajo".
		MyBase.New(StrP_.cnxE, "OrdenTrabajo", Crear_DD("P_OrdenTrabajo", "OT", , "OrdenTrabajo", "Nombre", "UsuarioCrea", "FechaCrea", "UsuarioModifica", "FechaModifica",
																   "UsuarioAnulacion", "FechaAnulacion", "Observaciones", , 15), "Órdenes de trabajo")
		CamposFecha = "Fecha"
		_StrP = StrP_
	End Sub

	''' <summary>
	''' Works in two passes. The first pass checks every row's displayed Estado, so one move that is
	''' not allowed stops the whole batch before anything is written. Only after that does any row
	''' get updated. The result is True whenever updates were attempted, even if some failed.
	''' </summary>
	Public Function CambiarEstado(seleccion As DataTable, estadoFinal As __Core.__Empresa.__Produccion.EstadosOrdenesTrabajo) As Boolean
		If seleccion Is Nothing OrElse seleccion.Rows.Count = 0 Then
			DarMensaje("No hay selección")
			Return False
		End If

		Dim OT As String, estado As __Core.__Empresa.__Produccion.EstadosOrdenesTrabajo
		For Each DR As DataRow In seleccion.Rows
			estado = _StrP.Core.Empresa.Produccion.DimeEstadoOrdenTrabajoPorNombre(DR("Estado").ToString)
			If Not _StrP.Core.Empresa.Produccion.ComprobarCambioEstadoOrdenTrabajo(estado, estadoFinal) Then
				MsgBox("No se puede pasar de estado " & estado.ToString & " a " & estadoFinal.ToString)
				Return False
			End If
		Next

		Dim cont% = 0, cont_err% = 0
		For Each DR As DataRow In seleccion.Rows
			OT = DR("OrdenTrabajo").ToString
			' This overload reads the stored state again. A row whose stored state no longer
			' allows the move throws here rather than being counted in cont_err.
			If Not CambiarEstado(OT, estadoFinal) Then
				cont_err += 1
			Else
				cont += 1
			End If
		Next

		' For example, three rows with one failure show "2 registros actualizados" followed by a
		' failure line with the count 1.
		Dim msg$ = cont & " registros actualizados"
		If cont_err > 0 Then msg &= vbCrLf & cont_err & " fallos actualizando **************************   :(("
		MsgBox(msg)
		Return True
	End Function

	''' <summary>
	''' Writes the enum name, such as "Activa", into Estado and returns the base Actualizar result.
	''' A move that is not allowed throws instead of returning False.
	''' </summary>
	Public Function CambiarEstado(ordenTrabajo As String, estadoFinal As __Core.__Empresa.__Produccion.EstadosOrdenesTrabajo) As Boolean
		Dim estado = DimeEstadoOrdenTrabajo(ordenTrabajo)
		If _StrP.Core.Empresa.Produccion.ComprobarCambioEstadoOrdenTrabajo(estado, estadoFinal) Then
			Return MyBase.Actualizar(ordenTrabajo, {"Estado"}, {estadoFinal.ToString})
		Else
			Throw New Exception("No se puede pasar a '" & estadoFinal.ToString & "' una orden '" & estado.ToString & "'")
		End If
	End Function

	''' <summary>
	''' The same, asking first when preguntar; registrarFecha stamps FechaFin when the order is finished and
	''' FechaActivacion when it starts. False when cancelled.
	''' </summary>
	Public Function CambiarEstado(ordenTrabajo As String, estadoFinal As __Core.__Empresa.__Produccion.EstadosOrdenesTrabajo, preguntar As Boolean, registrarFecha As Boolean) As Boolean
		If preguntar AndAlso MsgBox("¿Pasar " & ordenTrabajo & " a " & estadoFinal.ToString & "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Return False
		If Not CambiarEstado(ordenTrabajo, estadoFinal) Then Return False
		' Only a Finalizada target writes FechaFin. Every other target, Secuenciada included,
		' writes FechaActivacion. The result of this second update is not checked.
		If registrarFecha Then Actualizar(ordenTrabajo, {If(estadoFinal = EstadosOrdenesTrabajo.Finalizada, "FechaFin", "FechaActivacion")}, {Now})
		Return True
	End Function

	''' <summary>
	''' Activates the Secuenciada order with the lowest Orden for the given production order and
	''' line. When there is none it returns False without a message. OtActivada is assigned only on
	''' success.
	''' </summary>
	Public Function ActivarSiguiente(OP$, lineaProduccion$, ByRef OtActivada$) As Boolean
		Dim SQL$ = "SELECT OT.OrdenTrabajo,OT.Nombre,OT.Codarticulo FROM P_OrdenTrabajo OT"
		SQL &= " WHERE OT.OrdenProd=" & _DB.SQL.PonComillas(OP)
		SQL &= " AND OT.Estado='" & EstadosOrdenesTrabajo.Secuenciada.ToString & "'"
		SQL &= " AND OT.LineaProduccion=" & _DB.SQL.PonComillas(lineaProduccion)
		SQL &= " ORDER BY OT.Orden"

		Dim DT As DataTable = _StrP.dbE.DataTable(SQL)
		If DT Is Nothing OrElse DT.Rows.Count = 0 Then Return False
		Dim DR As DataRow = DT.Rows(0)
		If DR Is Nothing Then Return False
		' Column 0 is OrdenTrabajo, because it comes first in the SELECT list.
		Dim OT$ = DR(0).ToString
		If CambiarEstado(OT, EstadosOrdenesTrabajo.Activa) Then
			OtActivada = OT
			Return True
		Else
			MsgBox("Error activando la OT: " & OT)
			Return False
		End If
	End Function

	Public Function DimeOT_Activa(OP$, lineaProduccion$) As String
		'Devuelve la orden de trabajo activa en una orden de producción y línea de producción
		Dim SQL$ = "SELECT OT.OrdenTrabajo,OT.Nombre,OT.Codarticulo FROM P_OrdenTrabajo OT"
		SQL &= " WHERE OT.OrdenProd=" & _DB.SQL.PonComillas(OP)
		SQL &= " AND OT.Estado='" & EstadosOrdenesTrabajo.Activa.ToString & "'"
		SQL &= " AND OT.LineaProduccion=" & _DB.SQL.PonComillas(lineaProduccion)
		SQL &= " ORDER BY OT.Orden"

		Dim DT As DataTable = _StrP.dbE.DataTable(SQL)
		If DT Is Nothing OrElse DT.Rows.Count = 0 Then Return ""
		' One active order is returned directly. With several, the user chooses one in a grid, and
		' an empty string comes back when DR is left as Nothing.
		Dim DR As DataRow = Nothing
		If DT.Rows.Count = 1 Then
			DR = DT.Rows(0)
		Else
			XtraGridManager.MostrarGrid_Seleccion("Seleccione la orden de trabajo activa", DT, "", , "SelOtActiva", "Defecto", , DR)
		End If
		If DR Is Nothing Then Return ""
		Return DR(0).ToString
	End Function

	''' <summary>
	''' Lists the distinct production orders that have work orders in the given state on this line,
	''' with Fecha not earlier than the value A_Fecha builds from Now. soloHayUna is only ever set
	''' to True, so the caller's previous value stays whenever zero or several orders are found.
	''' </summary>
	Public Function DimeOP_Activa(lineaProduccion$, Optional ByRef soloHayUna As Boolean = False, Optional estado As EstadosOrdenesTrabajo = EstadosOrdenesTrabajo.Activa) As String
		Dim SQL$ = "SELECT DISTINCT OP.OrdenProd,OP.Nombre FROM P_OrdenTrabajo OT"
		SQL &= " JOIN P_OrdenProd OP ON OP.OrdenProd=OT.OrdenProd"
		SQL &= " WHERE OT.Fecha>=" & _StrP.dbE.SQL.A_Fecha(Now())
		SQL &= " AND OT.Estado='" & estado.ToString & "'"
		SQL &= " AND OT.LineaProduccion=" & _DB.SQL.PonComillas(lineaProduccion)
		SQL &= " ORDER BY OP.OrdenProd"

		Dim DT As DataTable = _StrP.dbE.DataTable(SQL)
		If DT Is Nothing OrElse DT.Rows.Count = 0 Then Return ""
		If DT.Rows.Count = 1 Then
			soloHayUna = True
			Return DT.Rows(0)(0).ToString
		Else
			Dim DR As DataRow = Nothing
			XtraGridManager.MostrarGrid_Seleccion("Seleccione la orden de producción del día " & Format(Now, "d"), DT, "", , "SelOpActiva", "Defecto", , DR)
			If DR Is Nothing Then Return ""
			Return DR(0).ToString
		End If
	End Function

	''' <summary>The production date of the order OP (its Fecha), Date.MinValue when it has none.</summary>
	Public Function DimeFechaProduccion(OP As String) As Date
		Dim fecha As Object = _StrP.OrdenesProd.ValorCampo(OP, "Fecha")
		Return If(IsDate(fecha), CDate(fecha), Date.MinValue)
	End Function

	Public Function CalcularDuracionPrevista_min(ot$) As Integer
		' Adds up weight divided by rate over the order's P_OrdenProdPT rows. NULLIF turns a zero
		' rate into NULL, so that row drops out of the SUM instead of dividing by zero. For
		' example, rows of 600 kg at 20 kg/min and 300 kg at 0 give 30 minutes.
		Dim SQL$ = "SELECT SUM(Peso_kg/NULLIF(kg_Minuto,0)) FROM P_OrdenProdPT"
		SQL &= " WHERE OrdenTrabajo=" & _DB.SQL.PonComillas(ot)
		Dim DR As DataRow = _DB.DimeDataRow(SQL)
		Dim minutos% = If(DR Is Nothing, 0, Extensiones.A_Integer_O(DR(0)))
		' The computed value is written back to the order even when it is 0.
		Me.Actualizar(ot, {"DuracionPrevista_min"}, {minutos})
		Return minutos
	End Function

	''' <summary>
	''' Returns False without a query when no grid is given; errors are shown and also return False.
	''' </summary>
	Public Function RellenarGridOTs(StrGridOT As XtraGridManager, estado$, fecha$, lineaProduccion$) As Boolean
		Try
			If StrGridOT Is Nothing Then Return False

			Dim SQL$ = "SELECT OT.OrdenTrabajo,OT.Nombre,OT.CodArticulo"
			SQL &= ",SUM(OTL.Pales) Pales,SUM(OTL.Cajas) Cajas,SUM(OTL.Unidades) Unidades,SUM(OTL.Peso_kg) Peso_kg"
			SQL &= ",OT.Fecha,OT.LineaProduccion,OT.Orden"
			SQL &= ",OT.Estado,OT.FechaPrevActivacion,OT.DuracionPrevista_min,OT.FechaActivacion,OT.FechaFin"
			SQL &= ",OT.OrdenProd"
			' The cast is repeated exactly in GROUP BY, because every non-aggregated column in the
			' SELECT must be grouped.
			SQL &= ",CAST(OT.Observaciones AS VARCHAR(2000)) Observaciones"
			SQL &= ",OT.FechaCrea,OT.UsuarioCrea,OT.FechaModifica,OT.UsuarioModifica"

			SQL &= " FROM " & _StrP.OrdenesTrabajo.Tabla & " OT"
			' The LEFT JOIN keeps orders that have no P_OrdenProdPT rows; their sums come back as
			' NULL.
			SQL &= " LEFT JOIN P_OrdenProdPT OTL ON OTL.OrdenTrabajo=OT.OrdenTrabajo"

			If estado = "" Then
				' 0<1 is always true, so the later filters can all start with AND whether or not a
				' state was given.
				SQL &= " WHERE 0<1"
			Else
				SQL &= " WHERE OT.Estado=" & _DB.SQL.PonComillas(estado)
			End If
			If Not lineaProduccion = "" Then
				SQL &= " AND OT.LineaProduccion=" & _StrP.dbE.SQL.PonComillas(lineaProduccion)
			End If
			' The date filter is added only when fecha parses as a date, and the same day is used
			' as both bounds.
			If IsDate(fecha) Then
				SQL &= _DB.SQL.CondicionFechas("OT.Fecha", fecha, fecha, True)
			End If

			SQL &= " GROUP BY OT.OrdenTrabajo,OT.Nombre,OT.CodArticulo"
			SQL &= ",OT.LineaProduccion"
			SQL &= ",OT.Fecha,OT.Orden,OT.Estado,OT.FechaPrevActivacion,OT.DuracionPrevista_min,OT.FechaActivacion,OT.FechaFin"
			SQL &= ",OT.OrdenProd"
			SQL &= ",CAST(OT.Observaciones AS VARCHAR(2000))"
			SQL &= ",OT.FechaCrea,OT.UsuarioCrea,OT.FechaModifica,OT.UsuarioModifica"
			SQL &= " ORDER BY OT.Fecha,OT.LineaProduccion,OT.Orden"

			Return StrGridOT.RellenaLista(SQL)
		Catch ex As Exception
			MostrarError(ex)
			Return False
		End Try
	End Function

	Public Function DimeEstadoOrdenTrabajo(ordenTrabajo$) As __Core.__Empresa.__Produccion.EstadosOrdenesTrabajo
		' Sets the base's BorrarCacheDatos flag before the state is read.
		BorrarCacheDatos = True
		Dim SQL$ = "SELECT Estado FROM " & Tabla & " WHERE OrdenTrabajo=" & _DB.SQL.PonComillas(ordenTrabajo)
		Dim estado$ = _DB.DimeValorCampo(SQL)
		Return _StrP.Core.Empresa.Produccion.DimeEstadoOrdenTrabajoPorNombre(estado)
	End Function

	''' <summary>
	''' Only a Provisional order can be deleted; any other state throws before anything is removed.
	''' The base deletion runs first. Only when it succeeds are the P_OrdenProdPT rows pointing at
	''' the order set back to OrdenTrabajo NULL and Linea_OT 0. The row count of that update is not
	''' checked.
	''' </summary>
	Public Overrides Function Borrar_C(condicion As String) As Boolean
		Dim DR As DataRow = get_Registro_C(condicion, False)
		Dim estado$ = Datos.A_Texto(DR("Estado"))
		Dim OT$
		If estado = "Provisional" Then
			OT = Datos.A_Texto(DR("OrdenTrabajo"))
			Dim cond$
			If Not OT = "" Then
				cond = "OrdenTrabajo=" & _DB.SQL.PonComillas(OT)
			Else
				Throw New Exception("¿No hay orden de trabajo? Condicion=" & condicion)
			End If
		Else
			Throw New Exception("Sólo se pueden borrar las OTs en estado 'Provisional'")
		End If

		If OT = "" Then
			MsgBox("Orden de trabajo no encontrada:" & condicion)
			Return False
		End If

		If MyBase.Borrar_C(condicion) Then
			Dim SQL$ = "UPDATE P_OrdenProdPT SET OrdenTrabajo=NULL, Linea_OT=0 WHERE OrdenTrabajo=" & _DB.SQL.PonComillas(OT)
			Dim ret% = _DB.EjecutarSql(SQL)
			Return True
		Else
			Return False
		End If

	End Function
End Class


''' <summary>
''' Models a separate lines table keyed by OrdenTrabajo and Linea_OT, using P_OrdenTrabajo___Lin.
''' </summary>
Public Class __OrdenesTrabajoLin___Obsoleto : Inherits __Maestro
	'Relación de ordenes con palets de origen (P_OrdenProdPT)
	Public Sub New(StrP_ As __QuataVan)
		MyBase.New(StrP_.cnxE, "OrdenTrabajoLin", Crear_DD("P_OrdenTrabajo___Lin", "OTL", , "OrdenTrabajo,Linea_OT", , "UsuarioCrea", "FechaCrea", "UsuarioModifica", "FechaModifica",
																   "UsuarioAnulacion", "FechaAnulacion", "Observaciones", , 15), "Líneas de OT")
		CamposFecha = "Fecha"
		OmitirLogCrear = True 'ya se registra al crear X en P_OrdenProdPT
	End Sub

	''' <summary>
	''' Unlike the order class, this also accepts an empty state. It detaches the single matching
	''' P_OrdenProdPT row by order and line number before the base deletion runs.
	''' </summary>
	Public Overrides Function Borrar_C(condicion As String) As Boolean
		Dim DR As DataRow = get_Registro_C(condicion, False)
		Dim estado$ = Datos.A_Texto(DR("Estado"))
		Dim OT$
		If estado = "Provisional" Or estado = "" Then
			OT = Datos.A_Texto(DR("OrdenTrabajo"))
			If Not OT = "" Then
				Dim Linea_OT% = _DB.A_Integer(DR("Linea_OT"))
				Dim SQL$ = "UPDATE P_OrdenProdPT SET"
				SQL &= " OrdenTrabajo=NULL"
				SQL &= ",Linea_OT=0"
				SQL &= " WHERE OrdenTrabajo=" & _DB.SQL.PonComillas(OT)
				SQL &= " AND Linea_OT=" & Linea_OT.ToString
				Dim ret% = _DB.EjecutarSql(SQL)
			Else
				Throw New Exception("¿No hay orden de trabajo? Condicion=" & condicion)
			End If
		Else
			Throw New Exception("Sólo se pueden borrar las líneas de OTs en estado 'Provisional'")
		End If
		Return MyBase.Borrar_C(condicion)
	End Function

	Public Function DimeUltimoNumeroLinea(ot$) As Integer
		Dim SQL$ = "SELECT Linea_OT"
		SQL &= " FROM " & Me.Tabla
		SQL &= " WHERE OrdenTrabajo=" & _DB.SQL.PonComillas(ot)
		SQL &= " ORDER BY Linea_OT DESC"
		Dim DT As DataTable = _DB.DataTable(SQL)
		If DT Is Nothing OrElse DT.Rows.Count = 0 Then Return 0
		Return CInt(DT.Rows(0)(0))
	End Function

End Class
