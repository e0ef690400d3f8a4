' Keeps production orders (P_OrdenProd) and their plan lines (P_OrdenProdPT) in step with customer
' orders, forecasts and work orders, building on the row access, updates and forms of the
' __Maestro base. The main import merges the source order and forecast rows into plan lines with a
' sorted walk. It then assigns default production lines and resources and deletes duplicate lines.
' GenerarOTs turns the pending plan lines into provisional work orders, and ComprobarEstados then
' sets the order's state from the lowest state among its lines. Other methods schedule planned
' times, build listing SQL, move and reorder lines, declare lots and clone orders. They all share
' the __QuataVan passed to the constructor, which supplies the connection, Core and the sibling
' tables.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports SL
Imports StrDX
Imports StrExtensiones.Extensiones
Imports StrMaestroDX
Imports StrTrazaCore
Imports SW
Imports System.Windows.Forms

Public Class __OrdenesProd
    Inherits __Maestro
    ''' <summary>
    ''' Owning __QuataVan, set once in the constructor and never replaced. Every method reaches the
    ''' connection, Core, OrdenProdPt, OrdenesTrabajo and OrdenProdFases through it.
    ''' </summary>
    Private _StrP As __QuataVan

    ''' <summary>
    ''' State of a whole production order. DimeEstadoOrdenCorte maps the stored Estado text onto it,
    ''' also mapping "Provisional" to Pendiente. _CambiarEstado stores the member name back as text.
    ''' </summary>
    Public Enum EstadosOrdenesCorte
        Pendiente ' OPs con lineas sin OT
        OT_Generadas
        OT_Definitivas 'Ya están generadas las bandejas y los puntos de inspección. No se borran.
        OT_EnProduccion
        Finalizada
    End Enum
    ''' <summary>
    ''' Gives the member names in declaration order, spelled exactly as their ToString values, which
    ''' are the texts _CambiarEstado writes and DimeEstadoOrdenCorte recognises.
    ''' </summary>
    Public Shared Function Estados() As String()
        Return New String() {"Pendiente", "OT_Generadas", "OT_Definitivas", "OT_EnProduccion", "Finalizada"}
    End Function
    Public ReadOnly Property QuataVan() As __QuataVan
        Get
            Return _StrP
        End Get
    End Property
    Private _tiposOrden As __TiposOrdenes
    Public ReadOnly Property TiposOrden As __TiposOrdenes
        Get
            ' Created on first access with the shared connection and reused afterwards, so callers
            ' that never touch order types never build it.
            If _tiposOrden Is Nothing Then _tiposOrden = New __TiposOrdenes(_StrP.cnxE)
            Return _tiposOrden
        End Get
    End Property
    Public Sub New(StrP_ As __QuataVan)
        ' Hands the base the shared connection, the table and its code column, the column names
        ' the base uses for name, creation, modification and annulment auditing, and the title
        ' shown on its forms.
        MyBase.New(StrP_.cnxE, "OrdenProd", __Maestro.Crear_DD("P_OrdenProd", "OP",, "OrdenProd", "Nombre", "UsuarioCrea", "FechaCrea", "UsuarioModifica", "FechaModifica", "UsuarioAnulacion", "FechaAnulacion", "Observaciones", True), "Órdenes de producción")
        CamposFecha = "Fecha"
        _StrP = StrP_
    End Sub

    ''' <summary>
    ''' Reads the current state, then writes the member name of estadoFinal (for example
    ''' "OT_Generadas") into Estado through the base Actualizar. ComprobarEstados is its only caller
    ''' in this class.
    ''' </summary>
    Private Function _CambiarEstado(ordenProd As String, estadoFinal As EstadosOrdenesCorte) As Boolean
        Dim EstadoActual As EstadosOrdenesCorte = DimeEstadoOrdenCorte(ordenProd)
        Dim EsCambioValido As Boolean
        Select Case EstadoActual
            Case EstadosOrdenesCorte.Pendiente
            Case EstadosOrdenesCorte.OT_Generadas
            Case EstadosOrdenesCorte.OT_Definitivas

        End Select
        EsCambioValido = True 'Vamos a no pednr peros

        If EsCambioValido Then
            Actualizar(ordenProd, {"Estado"}, {estadoFinal.ToString})
            Return True
        Else
            Throw New Exception("No se puede pasar a '" & estadoFinal.ToString & "' una orden '" & EstadoActual.ToString & "'")
        End If
    End Function
    ''' <summary>
    ''' Moves the selected plan lines to another production order. Different delivery dates are
    ''' warned about once, and answering No skips further checks. With no target given, the user
    ''' picks among non-annulled orders in state 'Provisional' or 'Pendiente'. Returns True unless cancelled or
    ''' given Nothing; failures of single lines are only counted.
    ''' </summary>
    Public Function MoverPtDeOrdenProd(seleccion As DataTable, Optional ordenProdDestino As String = "") As Boolean
        If seleccion Is Nothing Then Return False
        Dim i As Integer = 0
        Dim fechaAnterior As Date
        ' The first row sets the reference delivery date, and each later row is compared with that
        ' first date, not with the row before it. The first difference found ends the scan,
        ' whatever the user answers.
        For Each dr As DataRow In seleccion.Rows
            i += 1
            If i = 1 Then
                fechaAnterior = dr("FechaEntrega")
            Else
                If fechaAnterior <> CDate(dr("FechaEntrega")) Then
                    If MsgBox("Hay varias fechas " & Format(fechaAnterior, "d") & "," &
                        Format(CDate(dr("FechaEntrega")), "d") & ",..." & vbCrLf & "¿Cancelo el proceso?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Return False
                    Exit For
                End If
            End If
        Next
        Dim campos As String = "OrdenProd,Nombre,Fecha,TipoOrden,Estado"
        If ordenProdDestino = "" Then
            ' The selection screen lists the fields in campos and applies the base's annulment
            ' placeholder plus the state filter. If nothing is chosen, ordenProdDestino stays
            ' empty and the move block is skipped.
            ordenProdDestino = WinPantallaSeleccionar(campos, "", False, "{OmitirAnulados} AND Estado IN ('Provisional','Pendiente')")
            ordenProdDestino = VCad(ordenProdDestino)
        End If
        If ordenProdDestino <> "" Then
            Dim n As Integer = seleccion.Rows.Count
            ' The bar's maximum is the number of selected rows, and each row advances it with a
            ' counter text such as "3/10" for the third of ten rows.
            Dim b As New XF_BarraProgreso("Asignando orden...", , n)
            b.Show()
            i = 0
            Dim NErrores As Integer = 0
            For Each dr As DataRow In seleccion.Rows
                i += 1
                b.Valor(i, i & "/" & n)
                ' CambiarCodigoDeOP shows its own message when a line may not be updated. Here the
                ' failure is only counted, and one summary message with that count appears after
                ' the loop.
                If CambiarCodigoDeOP(dr, ordenProdDestino) Then
                Else
                    NErrores += 1
                End If
            Next
            b.Close()
            If NErrores > 0 Then MsgBox("No se puedieron mover " & NErrores & " elementos")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reads the order row and passes its lot, dates, countries and halal mark to
    ''' Core.SGI.DeclararLoteStr. On success it records the declaration date only if none was
    ''' stored. yaEstabaDeclarado is forwarded by reference, so the caller sees whatever that call
    ''' leaves in it. A missing order shows a message and returns False without calling SGI.
    ''' </summary>
    Public Function DeclararLoteStr(ordenProd As String, Optional ByRef yaEstabaDeclarado As Boolean = False) As Boolean
        Dim drO As DataRow = Me.DataRow(ordenProd)
        If drO Is Nothing Then
            Util.DarMensaje("Orden no encotrada: " & ordenProd)
            Return False
        End If

        Dim loteDespiece As String = drO("LoteDespiece").ToString
        Dim loteSacrificio As String = drO("LoteSacrificio").ToString
        Dim fechaDeclaracion As Date
        ' A null or non-date value becomes Date.MinValue, which later stands for "never declared".
        If IsDate(drO("FechaDeclaracionLote")) Then fechaDeclaracion = drO("FechaDeclaracionLote") Else fechaDeclaracion = Date.MinValue
        Dim fechaSacrificio As Date
        ' The order's Fecha column fills the argument held in fechaSacrificio and falls back to
        ' the current time. FechaSacrificio goes as short-date text in fechaInicio, or as an empty
        ' string when it is not a date.
        If IsDate(drO("Fecha")) Then fechaSacrificio = drO("Fecha") Else fechaSacrificio = Now
        Dim fechaInicio As String = ""
        If IsDate(drO("FechaSacrificio")) Then fechaInicio = Format(CDate(drO("FechaSacrificio")), "d")
        Dim paisOrigen As String = drO("PaisOrigen").ToString
        Dim paisCrianza As String = drO("PaisCrianza").ToString
        Dim paisSacrificio As String = drO("PaisSacrificio").ToString
        Dim nrsSacrificio As String = drO("NrsSacrificio").ToString
        ' The halal flag reaches the declaration only as the observation text "HALAL", or as an
        ' empty string when the flag is off.
        Dim halal As Boolean = _DB.A_Boolean(drO("Halal"))
        Dim obsHalal = ""
        If halal Then obsHalal = "HALAL"
        If _StrP.Core.SGI.DeclararLoteStr(loteDespiece, loteSacrificio, fechaSacrificio, fechaInicio, paisOrigen,
                                          paisCrianza, paisSacrificio, "ES", nrsSacrificio,
                                          "10.20735/V", obsHalal, yaEstabaDeclarado) Then
            ' Stamped only when no declaration date existed, so declaring the same order again
            ' keeps the first date.
            If fechaDeclaracion = Date.MinValue Then
                Actualizar(ordenProd, {"FechaDeclaracionLote"}, {"GETDATE()"})
            End If
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Reads Estado and compares it upper-cased, so "Provisional", "PROVISIONAL" and "pendiente"
    ''' all give Pendiente. Any other text shows a message and also yields Pendiente, as does any
    ''' exception, after the error is shown. Callers such as GenerarOTs and AsignarOrdenCentro
    ''' therefore treat unreadable states as pending.
    ''' </summary>
    Public Function DimeEstadoOrdenCorte(ordenProd As String) As EstadosOrdenesCorte
        Try


            Dim EstadoActual As String = ValorCampo(ordenProd, "Estado").ToString

            Select Case EstadoActual.ToUpper
                Case "PROVISIONAL", "PENDIENTE"
                    Return EstadosOrdenesCorte.Pendiente
                Case "OT_GENERADAS"
                    Return EstadosOrdenesCorte.OT_Generadas
                Case "OT_DEFINITIVAS"
                    Return EstadosOrdenesCorte.OT_Definitivas
                Case "OT_ENPRODUCCION"
                    Return EstadosOrdenesCorte.OT_EnProduccion
                Case "FINALIZADA"
                    Return EstadosOrdenesCorte.Finalizada
                Case Else
                    MsgBox("Estado incorrecto: " & EstadoActual)
            End Select
            Return EstadosOrdenesCorte.Pendiente
        Catch ex As Exception
            MostrarError(ex)
            Return EstadosOrdenesCorte.Pendiente
        End Try
    End Function
    ''' <summary>
    ''' The default #12:00:00 AM# equals Date.MinValue in VB, so calling without desde searches
    ''' every date. Passing a date adds Fecha &gt;= desde. The result is True when the lookup
    ''' returns a non-empty first value, meaning at least one order carries that lot.
    ''' </summary>
    Public Function ExisteLoteDespiece(loteDespiece As String, Optional desde As Date = #12:00:00 AM#) As Boolean
        Dim sql As String = "SELECT LoteDespiece FROM P_OrdenProd WHERE LoteDespiece =" & loteDespiece.SQL_EntreComillas("'")
        If desde = Date.MinValue Then
        Else
            sql &= " AND Fecha>=" & _DB.SQL.A_Fecha(desde)
        End If
        Dim ee As String = _DB.DimeValorCampo(sql)
        If ee = "" Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Reads a configuration parameter listing the article classes and gives it to the FOrdenesPT
    ''' screen. Without a parent form the screen opens modally. With one it opens as an MDI child
    ''' and the method returns at once. Errors are shown and give False.
    ''' </summary>
    Public Function WinPantallaListaDetalle(Optional formPadre As Form = Nothing) As Boolean
        Try

            Dim clasesArticulosAProducir As String = _StrP.Core.ParametroConfiguracion("ELVONEX_ClasesArticulos")
            Dim f As New FOrdenesPT(Me, clasesArticulosAProducir)
            If formPadre Is Nothing Then
                f.ShowDialog()
            Else
                f.MdiParent = formPadre
                f.Show()
            End If
            Return True
        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Finds forecast plan lines that share delivery date, customer type, customer, centre and
    ''' article more than once within the filter. For each such group it runs one DELETE over the
    ''' group's rows that are still Pendiente with Detalle=1. n counts the groups whose DELETE call
    ''' returned a true (non-zero) result, not the rows removed.
    ''' </summary>
    Private Function BorrarPrevisionesDuplicadas(filtro As String, fLog As FListaMensajes) As Boolean
        Dim sql As String = "SELECT P.FechaEntrega ,P.TipoCliente,P.Cliente ,P.Centro ,P.CodArticulo"
        sql &= " FROM P_OrdenProdPt P"
        ' filtro is pasted straight after the Origen test, so it must be empty or start with "
        ' AND". The import passes the output of CondicionFechas here.
        sql &= " WHERE P.ORIGEN ='Prevision'" & filtro
        sql &= " GROUP BY P.FechaEntrega,P.TipoCliente,P.Cliente ,P.Centro ,P.CodArticulo"
        sql &= " HAVING COUNT(*)>1"
        Dim dt As DataTable = _DB.DataTable(sql)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return True
        Dim n As Integer = 0
        For Each drPrev As DataRow In dt.Rows
            sql = "DELETE FROM P_OrdenProdPT WHERE Origen='Prevision'"
            sql &= " AND FechaEntrega=" & _DB.SQL.A_Fecha(CDate(drPrev("FechaEntrega")))
            sql &= " AND TipoCliente=" & _DB.SQL.PonComillas(drPrev("TipoCliente").ToString)
            sql &= " AND Cliente=" & _DB.SQL.PonComillas(drPrev("Cliente").ToString)
            sql &= " AND Centro=" & _DB.SQL.PonComillas(drPrev("Centro").ToString)
            sql &= " AND CodArticulo=" & _DB.SQL.PonComillas(drPrev("CodArticulo").ToString)
            sql &= " AND Estado='Pendiente'"
            sql &= " AND Detalle=1"
            If _DB.EjecutarSql(sql) Then n += 1
        Next
        If n > 0 Then fLog.NuevaLinea("Borradas " & n & " previsiones duplicadas")
        Return True
    End Function
    ''' <summary>
    ''' Merges source orders and forecasts for a delivery-date window into plan lines. Both the
    ''' source rows and the grouped plan lines are sorted by day, customer type, customer, centre
    ''' and article, so one forward walk pairs them. Source rows missing from the plan are created
    ''' in a PTE- order of their delivery day. Matched rows whose quantities differ update the
    ''' existing line. Afterwards every order in the window gets default production lines and
    ''' resources, and duplicates are removed. Returns False for bad dates or any exception, and
    ''' True otherwise, including when there is nothing to import.
    ''' </summary>
    Public Function ImportarPrevisionesYPedidos(fechaEntregaDesde As String, fechaEntregaHasta As String, fLog As FListaMensajes) As Boolean
        Try
            If Not IsDate(fechaEntregaDesde) OrElse Not IsDate(fechaEntregaHasta) Then
                Util.DarMensaje("Fechas?")
                fLog.NuevaLinea("fechas incorrectas")
                Return False
            End If
            fLog.NuevaLinea(Format(Now, "G") & " - Iniciando proceso de importación")
            ' condFechas starts with AND when not empty, because every query appends it after
            ' "WHERE 0<1" or another condition.
            Dim condFechas As String = _DB.SQL.CondicionFechas("P.FechaEntrega", fechaEntregaDesde, fechaEntregaHasta)
            ' Duplicate forecasts are removed before the plan lines are read, so the grouped query
            ' below no longer sees them.
            BorrarPrevisionesDuplicadas(condFechas, fLog)
            ' The UNION stacks source orders on top of forecasts that have no Linea, so both
            ' tables must expose the same columns. Identical rows collapse into one.
            Dim sql As String = "SELECT P.* FROM (Select P.* FROM ELVONEX_Pedidos P"
            sql &= " WHERE 0<1 "
            If condFechas <> "" Then sql &= condFechas
            sql &= " UNION Select P.* FROM ELVONEX_Prevision P"
            sql &= " WHERE P.Linea Is NULL "
            If condFechas <> "" Then sql &= condFechas
            ' This ordering must match the plan query's ordering and the key order used by
            ' Prevision_EsMayor. The merge walk assumes both lists advance through the keys in the
            ' same sequence.
            sql &= ") P ORDER BY CAST(P.FechaEntrega As Date),P.TipoCliente,P.CodCliente,P.CodCentro,P.CodArticulo,P.CodPedido"
            Dim dtPedidos As DataTable = _DB.DataTable(sql)
            Dim m As Integer = 0
            If dtPedidos IsNot Nothing Then m = dtPedidos.Rows.Count
            fLog.NuevaLinea(m & " REGISTROS DE PEDIDOS Y PREVISIONES")
            If m > 0 Then
                ' Plan lines are summed per origin, order code and key, so several detail rows of
                ' one key count as one group when compared with a source row.
                sql = "Select P.Origen,P.CodPedido,P.FechaEntrega,P.TipoCliente,P.Cliente,P.Centro,P.CodArticulo"
                sql &= ",SUM(P.Unidades) Unidades,SUM(P.Cajas) Cajas,SUM(P.Pales) Pales,SUM(P.Peso_kg) Peso_kg"
                sql &= ",SUM(P.UdPrevision) UdPrevision,SUM(P.CajasPrevision) CajasPrevision,SUM(P.PalesPrevision) PalesPrevision,SUM(P.kgPrevision) kgPrevision"
                sql &= ",SUM(P.UdPedido) UdPedido,SUM(P.CajasPedido) CajasPedido,SUM(P.PalesPedido) PalesPedido,SUM(P.kgPedido) kgPedido"
                sql &= " FROM P_OrdenProdPT P WHERE 0<1" & condFechas
                sql &= " GROUP BY P.Origen,P.CodPedido,P.FechaEntrega,P.TipoCliente,P.Cliente,P.Centro,P.CodArticulo"
                sql &= " ORDER BY CAST(P.FechaEntrega As Date),P.TipoCliente,P.Cliente,P.Centro,P.CodArticulo,P.CodPedido"

                Dim dtPT As DataTable = _DB.DataTable(sql)
                Dim nPT As Integer = 0
                If dtPT IsNot Nothing Then nPT = dtPT.Rows.Count
                Dim nActualizados As Integer = 0 'Número de registros actualizados
                Dim nCreados As Integer = 0 'Número de registros creados
                ' The progress range is the larger of the two row counts. The plan loop reports i,
                ' and the trailing creation loop reports the source index.
                Dim f As New XF_BarraProgreso("Importación de pedidos y previsiones", , Math.Max(nPT, m), 75)
                f.Show()
                ' indexPT is the shared cursor into the source rows. It only moves forward, across
                ' all plan groups, which is what makes this a single merge pass.
                Dim indexPT As Integer = 0 'Posición en el Rowset de pedidos-Previsiones 
                ' prevAnterior holds the source row read just before, so consecutive orders for
                ' the same key can be detected.
                Dim prevAnterior As DatosPrevisiones = Nothing
                For i As Integer = 0 To nPT - 1
                    f.Valor(i, "PT:" & i.ToString)
                    Dim drPT As DataRow = dtPT.Rows(i)
                    Dim datosPT As New DatosPrevisiones
                    datosPT.origen = drPT("Origen").ToString
                    datosPT.codPedido = drPT("CodPedido").ToString
                    ' Formatting to a short date and assigning the text to the Date field drops
                    ' the time of day. Keys therefore compare by calendar day, just as the CAST to
                    ' Date in the ORDER BY clauses does.
                    datosPT.fechaEntrega = Format(CDate(drPT("FechaEntrega")), "d")
                    datosPT.tipoCliente = drPT("TipoCliente").ToString
                    datosPT.cliente = drPT("Cliente").ToString
                    datosPT.centro = drPT("Centro").ToString
                    datosPT.codArticulo = drPT("CodArticulo").ToString
                    datosPT.unidades = A_Integer_O(drPT("Unidades"))
                    datosPT.cajas = A_Decimal_O(drPT("Cajas"))
                    datosPT.pales = A_Decimal_O(drPT("Pales"))
                    datosPT.kg = A_Decimal_O(drPT("Peso_kg"))
                    datosPT.udPrev = A_Integer_O(drPT("UdPrevision"))
                    datosPT.cajasPrev = A_Decimal_O(drPT("CajasPrevision"))
                    datosPT.palesPrev = A_Decimal_O(drPT("PalesPrevision"))
                    datosPT.kgPrev = A_Decimal_O(drPT("kgPrevision"))
                    datosPT.udPedido = A_Integer_O(drPT("UdPedido"))
                    datosPT.cajasPedido = A_Decimal_O(drPT("CajasPedido"))
                    datosPT.palesPedido = A_Decimal_O(drPT("PalesPedido"))
                    datosPT.kgPedido = A_Decimal_O(drPT("kgPedido"))
                    ' The inner loop consumes source rows that sort before the current plan group,
                    ' stops at the first one that sorts after it, and consumes exactly one on a
                    ' key match.
                    While indexPT <= m - 1
                        Dim dr As DataRow = dtPedidos.Rows(indexPT)
                        Dim tipo As String = dr("Tipo").ToString
                        Dim datosPrev As New DatosPrevisiones
                        datosPrev.origen = tipo
                        datosPrev.codPedido = dr("CodPedido").ToString
                        datosPrev.fechaEntrega = Format(CDate(dr("FechaEntrega")), "d")
                        datosPrev.tipoCliente = dr("TipoCliente").ToString
                        datosPrev.cliente = dr("CodCliente").ToString
                        datosPrev.centro = dr("CodCentro").ToString
                        datosPrev.codArticulo = dr("CodArticulo").ToString
                        datosPrev.udPrev = A_Integer_O(dr("UdPrevision"))
                        datosPrev.cajasPrev = A_Decimal_O(dr("CajasPrevision"))
                        ' Pallets come from boxes divided by the source's boxes per pallet. For
                        ' example, 120 boxes with 40 per pallet give 3 pallets. A zero or missing
                        ' figure gives 0 pallets instead of a division by zero.
                        Dim cajasPale As Integer = A_Integer_O(dr("Cajas/Pale"))
                        If cajasPale <> 0 Then
                            datosPrev.palesPrev = datosPrev.cajasPrev / cajasPale
                        Else
                            datosPrev.palesPrev = 0
                        End If
                        datosPrev.kgPrev = A_Decimal_O(dr("kgPrevision"))
                        datosPrev.udPedido = A_Integer_O(dr("UdPedido"))
                        datosPrev.cajasPedido = A_Decimal_O(dr("CajasPedido"))
                        If cajasPale <> 0 Then
                            datosPrev.palesPedido = datosPrev.cajasPedido / cajasPale
                        Else
                            datosPrev.palesPedido = 0
                        End If
                        datosPrev.kgPedido = A_Decimal_O(dr("kgPedido"))

                        ' This chooses which quantity set becomes the effective amount: forecast
                        ' figures for forecasts, order figures for orders, and the current plan
                        ' group's own totals for any other source type.
                        Select Case tipo
                            Case "Prevision" 'El origen siempre son previsiones
                                datosPrev.unidades = datosPrev.udPrev
                                datosPrev.cajas = datosPrev.cajasPrev
                                datosPrev.pales = datosPrev.palesPrev
                                datosPrev.kg = datosPrev.kgPrev
                            Case "Pedido"
                                datosPrev.unidades = datosPrev.udPedido
                                datosPrev.cajas = datosPrev.cajasPedido
                                datosPrev.pales = datosPrev.palesPedido
                                datosPrev.kg = datosPrev.kgPedido
                                ' Applies when the previous source row had the same key, was also
                                ' an order, and had another order number. In that case only the
                                ' first order of a key, in sort order, keeps the forecast figures.
                                If Prevision_EsIgual(prevAnterior, datosPrev) Then
                                    If prevAnterior.origen = datosPrev.origen And prevAnterior.codPedido <> datosPrev.codPedido Then
                                        'En estos casos, mandan los datos de la linea de pedido, por lo que se le ponen a 0
                                        'Los datos de previsión
                                        datosPrev.udPrev = 0
                                        datosPrev.cajasPrev = 0
                                        datosPrev.palesPrev = 0
                                        datosPrev.kgPrev = 0
                                    End If
                                End If
                            Case Else
                                datosPrev.unidades = datosPT.unidades
                                datosPrev.cajas = datosPT.cajas
                                datosPrev.pales = datosPT.pales
                                datosPrev.kg = datosPT.kg
                        End Select
                        ' Updated for every source row read, whatever its type, so the check above
                        ' always looks at the row read just before.
                        prevAnterior = datosPrev
                        ' The key match ignores origin and order number. A forecast plan group
                        ' matches any source row of its key, while an order group matches only the
                        ' same order number.
                        If Prevision_EsIgual(datosPT, datosPrev) Then
                            ' When an order arrives for a key that so far has only a forecast
                            ' line, the origins differ, so the update branch rewrites that
                            ' forecast line. Origen and CodPedido are taken from the source row,
                            ' which turns the line into the order's line.
                            If datosPT.origen = "Prevision" OrElse datosPT.codPedido = datosPrev.codPedido Then 'Además del pedido la prevision no tiene número de pedido
                                'Llevo lo mismo
                                'Pedido,Articulo con el mismo orden
                                Select Case datosPT.origen
                                    Case "Manual"
                                        'Los manuales los obvio siempre
                                    Case "Pedido", "Prevision"
                                        ' The row counts as unchanged when every quantity agrees,
                                        ' with decimals compared within 0.001. A forecast figure
                                        ' also counts as equal when the source's value is 0, so
                                        ' forecasts zeroed for second and later orders do not
                                        ' trigger updates.
                                        If (datosPT.origen = datosPrev.origen AndAlso datosPT.codPedido = datosPrev.codPedido AndAlso datosPT.unidades = datosPrev.unidades) And
                                            Math.Abs(datosPT.pales - datosPrev.pales) < 0.001 And
                                            Math.Abs(datosPT.cajas - datosPrev.cajas) < 0.001 And
                                            datosPT.kg = datosPrev.kg And
                                            datosPT.udPedido = datosPrev.udPedido And
                                            Math.Abs(datosPT.cajasPedido - datosPrev.cajasPedido) < 0.001 And
                                            datosPT.kgPedido = datosPrev.kgPedido And
                                               (datosPT.udPrev = datosPrev.udPrev OrElse datosPrev.udPrev = 0) And
                                            (Math.Abs(datosPT.cajasPrev - datosPrev.cajasPrev) < 0.001 OrElse datosPrev.cajasPrev = 0) And
                                            (datosPT.kgPrev = datosPrev.kgPrev OrElse datosPrev.kgPrev = 0) Then
                                            'No he cambiado nada
                                        Else

                                            ' Reads the individual plan rows behind the group, in
                                            ' Detalle order. A null CodPedido matches an empty one
                                            ' through COALESCE, and the date is passed with its
                                            ' second argument set to True.
                                            sql = "SELECT P.* FROM P_OrdenProdPT P"
                                            sql = sql & " WHERE 0<1 " & condFechas
                                            sql = sql & " AND P.Origen=" & _DB.SQL.PonComillas(datosPT.origen)
                                            sql = sql & " AND COALESCE(P.CodPedido,'')=COALESCE(" & _DB.SQL.PonComillas(datosPT.codPedido) & ",'')"
                                            sql = sql & " AND P.TipoCliente=" & _DB.SQL.PonComillas(datosPT.tipoCliente)
                                            sql = sql & " AND P.Cliente=" & _DB.SQL.PonComillas(datosPT.cliente)
                                            sql = sql & " AND P.Centro=" & _DB.SQL.PonComillas(datosPT.centro)
                                            sql = sql & " AND P.CodArticulo=" & _DB.SQL.PonComillas(datosPT.codArticulo)
                                            sql = sql & " AND P.FechaEntrega=" & _DB.SQL.A_Fecha(datosPT.fechaEntrega, True)
                                            sql = sql & " ORDER BY P.Detalle"
                                            Dim dtPTEncontrados As DataTable = _DB.DataTable(sql)
                                            If dtPTEncontrados Is Nothing Then
                                                MsgBox("No se ha encontrado el registro:" & sql)
                                            Else
                                                Dim nencontrados As Integer = dtPTEncontrados.Rows.Count
                                                If nencontrados > 1 Then
                                                    fLog.NuevaLinea("*** Sólo debería haber un registro: " & sql)
                                                End If
                                                Dim j As Integer = 0
                                                Dim temporal As New DatosPrevisiones
                                                ' Structure assignment copies, so subtracting from
                                                ' temporal leaves datosPrev untouched. For example,
                                                ' with a source of 100 units and plan rows of 60 and
                                                ' then 30 units, the first row only subtracts 60,
                                                ' and the last row is rewritten to the 40 units
                                                ' left.
                                                temporal = datosPrev
                                                For Each drPTE As DataRow In dtPTEncontrados.Rows
                                                    'Cuando cambia el pedido y mantiene la previsión

                                                    j += 1
                                                    'Quitamos las unidades simplemente
                                                    If j = nencontrados Then
                                                        Dim borrado As Boolean = False
                                                        Dim codigoPT As String = Me._StrP.OrdenProdPt.DimeCodigo(drPTE)
                                                        Dim campos As String = codigoPT & ": " & Format(datosPrev.fechaEntrega, "d") & "-" & datosPrev.tipoCliente & "-" &
                                                            datosPrev.cliente & "-" & datosPrev.centro & "-" & datosPrev.codArticulo
                                                        Dim op = drPTE("OrdenProd").ToString
                                                        Dim lineaOP As Integer = A_Integer_O(drPTE("Linea"))
                                                        Dim ot = drPTE("OrdenTrabajo").ToString
                                                        ' A line whose work order is active or finished is
                                                        ' logged and left alone. A provisional or definitive
                                                        ' work order only adds a warning, and the line is
                                                        ' still updated.
                                                        If ot <> "" Then
                                                            Select Case _StrP.OrdenesTrabajo.DimeEstadoOrdenTrabajo(ot)
                                                                Case StrTrazaCore.__Core.__Empresa.__Produccion.EstadosOrdenesTrabajo.Activa
                                                                    fLog.NuevaLinea("**** No puedo actualizar por OT activa:" & ot & " ---- " & campos)
                                                                    ' borrado here only means "do not update". Nothing
                                                                    ' is deleted.
                                                                    borrado = True
                                                                Case StrTrazaCore.__Core.__Empresa.__Produccion.EstadosOrdenesTrabajo.Finalizada
                                                                    fLog.NuevaLinea("**** No puedo actualizar por OT finalizada:" & ot & " ---- " & campos)
                                                                    borrado = True
                                                                Case StrTrazaCore.__Core.__Empresa.__Produccion.EstadosOrdenesTrabajo.Provisional
                                                                    fLog.NuevaLinea("**** OJO. se ha cambiado una OT provisional:" & ot & " ---- " & campos)
                                                                Case StrTrazaCore.__Core.__Empresa.__Produccion.EstadosOrdenesTrabajo.Definitiva
                                                                    fLog.NuevaLinea("**** OJO. Se ha cambiado una OT definitiva:" & ot & " ---- " & campos)
                                                            End Select
                                                        End If
                                                        If Not borrado Then
                                                            Dim origen As String = dr("Tipo").ToString
                                                            Dim codPedido As String = dr("CodPedido").ToString
                                                            Dim linea As Integer = __DB.__A_Integer(dr("Linea"))
                                                            ' The plan row is found by its own code and gets the
                                                            ' origin, order number and order line of the source
                                                            ' row plus the remaining quantities. On success the
                                                            ' source order line is stamped with this plan row's
                                                            ' order and line.
                                                            If Me._StrP.OrdenProdPt.Actualizar(codigoPT,
                                                               {"Origen", "CodPedido", "LineaPedido", "Unidades", "Cajas", "Peso_kg", "UdPrevision", "CajasPrevision", "kgPrevision",
                                                                 "UdPedido", "CajasPedido", "kgPedido", "Pales", "PalesPrevision", "PalesPedido"},
                                                              {origen, codPedido, linea, temporal.unidades,
                                                                 temporal.cajas, temporal.kg, temporal.udPrev,
                                                                 temporal.cajasPrev,
                                                                 temporal.kgPrev, temporal.udPedido, temporal.cajasPedido, temporal.kgPedido, temporal.pales,
                                                                 temporal.palesPrev, temporal.palesPedido}) Then
                                                                _StrP.OrdenesProd.ActualizarPedido(op, lineaOP, codPedido, linea)
                                                                fLog.NuevaLinea("· Actualizado " & campos)
                                                                nActualizados += 1
                                                            Else
                                                                fLog.NuevaLinea("*** Error actualizando " & campos)
                                                            End If
                                                        End If
                                                    Else
                                                        temporal.unidades -= A_Integer_O(drPTE("Unidades"))
                                                        temporal.cajas -= A_Decimal_O(drPTE("Cajas"))
                                                        temporal.pales -= A_Decimal_O(drPTE("Pales"))
                                                        temporal.kg -= A_Decimal_O(drPTE("Peso_kg"))
                                                        temporal.udPrev -= A_Integer_O(drPTE("UdPrevision"))
                                                        temporal.cajasPrev -= A_Decimal_O(drPTE("CajasPrevision"))
                                                        temporal.palesPrev -= A_Decimal_O(drPTE("PalesPrevision"))
                                                        temporal.kgPrev -= A_Decimal_O(drPTE("kgPrevision"))
                                                        temporal.udPedido -= A_Integer_O(drPTE("UdPedido"))
                                                        temporal.cajasPedido -= A_Decimal_O(drPTE("CajasPedido"))
                                                        temporal.palesPedido -= A_Decimal_O(drPTE("PalesPedido"))
                                                        temporal.kgPedido -= A_Decimal_O(drPTE("kgPedido"))
                                                    End If
                                                Next
                                            End If


                                        End If
                                End Select

                            Else
                                ' Reached only when the plan group is neither a forecast nor the
                                ' same order. The source row becomes a new line in the order named
                                ' PTE- followed by the delivery date as yyMMdd, six digits.
                                If datosPrev.codPedido <> datosPT.codPedido Then
                                    If Not _StrP.OrdenesProd.GrabarLineaPT("PTE-" & Format(CDate(dr("FechaEntrega")), "yyMMdd"), dr) Then
                                        fLog.NuevaLinea("Error creando registro " & dr.ToString)
                                    Else
                                        nCreados += 1
                                    End If
                                Else
                                    'Habrá más de un pedido
                                End If
                            End If
                            ' Exactly one source row is used per matching plan group. A second
                            ' order of the same key then pairs with the next plan group, since
                            ' both lists are also sorted by order number.
                            indexPT += 1
                            Exit While
                        Else

                            ' The plan group sorts after this source row, so the source row has no
                            ' plan line yet. It is created, and the walk moves to the next source
                            ' row.
                            If Prevision_EsMayor(datosPT, datosPrev) Then
                                If Not _StrP.OrdenesProd.GrabarLineaPT("PTE-" & Format(CDate(dr("FechaEntrega")), "yyMMdd"), dr) Then
                                    fLog.NuevaLinea("Error creando registro " & dr.ToString)
                                Else
                                    nCreados += 1
                                End If
                                indexPT += 1
                            Else
                                'Es menor desde ahora hay siempre menores
                                Exit While
                            End If
                        End If
                    End While
                Next
                ' Every source row left after the last plan group sorts beyond all existing lines,
                ' so each one is created in its day's PTE- order.
                While indexPT <= m - 1
                    f.Valor(indexPT, "Creando registro " & indexPT.ToString & "/" & m.ToString)
                    Dim drPT As DataRow = dtPedidos.Rows(indexPT)
                    If Not _StrP.OrdenesProd.GrabarLineaPT("PTE-" & Format(CDate(drPT("FechaEntrega")), "yyMMdd"), drPT) Then
                        fLog.NuevaLinea("Error creando registro " & drPT.ToString)
                    Else
                        nCreados += 1
                    End If
                    indexPT += 1
                    If indexPT > m - 1 Then Exit While
                End While
                fLog.NuevaLinea(nActualizados & " registros actualizados")
                fLog.NuevaLinea(nCreados & " registros creados")

                'Lineas de producción
                sql = "SELECT DISTINCT P.OrdenProd FROM P_OrdenProdPT P WHERE 0<1" & condFechas
                Dim dtLineas As DataTable = _DB.DataTable(sql)
                If dtLineas IsNot Nothing Then
                    For Each drL As DataRow In dtLineas.Rows
                        Dim ordenProd As String = drL(0).ToString
                        f.Valor(0, "Lineas y recursos de " & ordenProd)

                        Me.QuataVan.OrdenProdPt.AsignarLineaProduccionDefecto(ordenProd, fLog)
                        Me.QuataVan.AsignarRecursosDefecto(ordenProd, fLog)
                    Next
                End If
                ' Runs last, after all creations, so duplicates made by this run are removed as
                ' well.
                BorrarDuplicadosProduccion(condFechas, f)
                f.Close()
            Else
                MsgBox("¡No hay pedidos/previsiones!")
            End If
            Return True
        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' One key (origin, order number, delivery day, customer type, customer, centre, article) with
    ''' three quantity sets: effective (unidades, cajas, pales, kg), forecast (Prev) and order
    ''' (Pedido). The import fills it both from plan groups and from source rows, so the two can be
    ''' compared field by field.
    ''' </summary>
    Public Structure DatosPrevisiones
        Dim origen As String
        Dim codPedido As String
        ''' <summary>
        ''' Holds only the day in practice, because the import assigns short-date text to it.
        ''' </summary>
        Dim fechaEntrega As Date
        Dim tipoCliente As String
        Dim cliente As String
        Dim centro As String
        Dim codArticulo As String
        Dim unidades As Integer
        Dim cajas As Decimal
        Dim pales As Decimal
        Dim kg As Decimal
        Dim udPrev As Integer
        Dim cajasPrev As Decimal
        Dim palesPrev As Decimal
        Dim kgPrev As Decimal
        Dim udPedido As Integer
        Dim cajasPedido As Decimal
        Dim palesPedido As Decimal
        Dim kgPedido As Decimal
    End Structure
    ''' <summary>
    ''' Asks for the production date before anything is copied. Cancelling or typing something that
    ''' is not a date returns Nothing with no clone created. After the base clone, the new order
    ''' gets that date, the adjusted lot and, only if a valid date is entered, a sacrifice date.
    ''' </summary>
    Public Overrides Function Clonar(Codigo As String, CodigoNuevo As String) As Object
        Dim fechaStr As String = ""
        If Not StrInputBox("Fecha de producción", fechaStr) Then Return Nothing
        If Not IsDate(fechaStr) Then Return Nothing

        Dim Fecha As Date = CDate(fechaStr)
        Dim drCl As Object = MyBase.Clonar(Codigo, CodigoNuevo)
        If drCl Is Nothing Then Return Nothing
        ' The lot is read from the source order, because the clone has not yet been given its new
        ' values.
        Dim loteDespiece As String = Me.ValorCampo_s(Codigo, "LoteDespiece")
        Dim loteDespieceNEW As String = loteDespiece
        'Por si tienen lote diferentes a la modalidad procedente
        If loteDespieceNEW.Length = 12 AndAlso loteDespieceNEW.Substring(0, 1) = "6" Then
            ' Keeps the first four characters and the last five, and puts the Julian day of the
            ' new production date at index 4. For example, "600012345678" becomes "6000", then the
            ' day text, then "45678". If the day text is three characters long, the lot keeps its
            ' 12 characters.
            loteDespieceNEW = loteDespiece.Substring(0, 4) & Datos.Fecha.DiaJuliano_s(Fecha) & loteDespiece.Substring(7, 5)
        End If

        Dim fechaSa As String = ""
        If StrInputBox("Fecha de sacrificio", fechaSa) AndAlso IsDate(fechaSa) Then
            ' FechaDeclaracionLote is cleared so the clone's lot is declared again. A sacrifice
            ' date is stored only when a valid date is entered.
            Actualizar(CodigoNuevo, {"Fecha", "LoteDespiece", "FechaSacrificio", "FechaDeclaracionLote"}, {Fecha, loteDespieceNEW, CDate(fechaSa), "NULL"})
        Else
            Actualizar(CodigoNuevo, {"Fecha", "LoteDespiece", "FechaDeclaracionLote"}, {Fecha, loteDespieceNEW, "NULL"})
        End If
        Return drCl
    End Function

    ''' <summary>
    ''' Groups non-manual plan lines with Detalle=1 by origin, order number, delivery date, customer
    ''' type, customer, centre and article, and keeps only groups with more than one line. In each
    ''' group the line with the lowest Orden is kept and the others are deleted through
    ''' OrdenProdPt.Borrar_C. Each deletion is logged, and a logging failure is ignored. The method
    ''' always returns True.
    ''' </summary>
    Private Function BorrarDuplicadosProduccion(filtro As String, ff As XF_BarraProgreso) As Boolean
        Dim sql As String = "SELECT P.Origen,P.CodPedido,P.FechaEntrega,P.TipoCliente,P.Cliente,P.Centro,P.CodArticulo,COUNT(P.CodArticulo) N FROM P_OrdenProdPT P"
        sql &= " WHERE P.Detalle=1 and P.Origen <>'Manual' " & filtro
        sql &= " GROUP BY P.Origen,P.CodPedido,P.FechaEntrega,P.TipoCliente,P.Cliente,P.Centro,P.CodArticulo"
        sql &= " HAVING COUNT(P.CodArticulo)>1"
        Dim contadorBorrar As Integer = 0
        Dim dtOrigen As DataTable = _DB.DataTable(sql)
        If dtOrigen IsNot Nothing Then
            For Each dr As DataRow In dtOrigen.Rows
                Dim origen As String = dr(0).ToString
                Dim codPedido As String = dr(1).ToString
                Dim fechaEntrega As Date = dr(2)
                Dim tipoCliente As String = dr(3).ToString
                Dim Cliente As String = dr(4).ToString
                Dim centro As String = dr(5).ToString
                Dim codArticulo As String = dr(6).ToString
                Dim n As Integer = A_Integer_O(dr(7))
                If n > 1 Then
                    sql = "SELECT * FROM P_OrdenProdPT P WHERE 0<1 " & filtro
                    sql = sql & " AND P.Origen=" & _DB.SQL.PonComillas(origen)
                    ' A group whose order number is null arrives here as an empty string, and
                    ' COALESCE on both sides matches the null and empty rows again.
                    sql = sql & " AND COALESCE(P.CodPedido,'')=COALESCE(" & _DB.SQL.PonComillas(codPedido) & ",'')"
                    sql = sql & " AND P.FechaEntrega=" & _DB.SQL.A_Fecha(fechaEntrega)
                    sql = sql & " AND P.TipoCliente=" & _DB.SQL.PonComillas(tipoCliente)
                    sql = sql & " AND P.Cliente=" & _DB.SQL.PonComillas(Cliente)
                    sql = sql & " AND P.Centro=" & _DB.SQL.PonComillas(centro)
                    sql = sql & " AND P.CodArticulo=" & _DB.SQL.PonComillas(codArticulo)
                    sql = sql & " AND P.Detalle=1"
                    sql = sql & " ORDER BY P.Orden"
                    Dim dtUnicos As DataTable = _DB.DataTable(sql)
                    ' The loop starts at index 1, so the first row, the lowest Orden, survives.
                    ' With three duplicates at Orden 2, 5 and 7, the rows at 5 and 7 are deleted.
                    For i As Integer = 1 To dtUnicos.Rows.Count - 1
                        Dim condi As String = Me.QuataVan.OrdenProdPt.Condicion(dtUnicos.Rows(i))
                        Me.QuataVan.OrdenProdPt.Borrar_C(condi)
                        Try
                            Me.QuataVan.Core.Conexion.Log.Registrar("ElemPlan", Me.QuataVan.OrdenProdPt.DimeCodigo(dtUnicos.Rows(i)), "BorrarDup", _StrP.Core.Identificacion.Usuario.Codigo)
                        Catch : End Try
                        contadorBorrar += 1
                        ff.Valor(0, "Borrando duplicado " & contadorBorrar.ToString)
                    Next
                End If
            Next
        End If
        Return True
    End Function
    ''' <summary>
    ''' True when delivery day, customer type, customer, centre and article all match. Origin and
    ''' order number are not compared, and any exception gives False.
    ''' </summary>
    Private Function Prevision_EsIgual(DatosPT As DatosPrevisiones, DatosPed As DatosPrevisiones) As Boolean
        Try
            If DatosPT.fechaEntrega = DatosPed.fechaEntrega Then
                If DatosPT.tipoCliente = DatosPed.tipoCliente Then
                    If DatosPT.cliente = DatosPed.cliente Then
                        If DatosPT.centro = DatosPed.centro Then
                            If DatosPT.codArticulo = DatosPed.codArticulo Then
                                Return True
                            End If
                        End If
                    End If
                End If
            End If
            Return False
        Catch : Return False
        End Try
    End Function
    ''' <summary>
    ''' Compares the keys field by field, in the same order as the import's ORDER BY. It returns
    ''' True only when the first key is strictly later. For example, with the same day, type and
    ''' customer, centre "02" against "01" gives True whatever the articles are. Equal keys give
    ''' False.
    ''' </summary>
    Private Function Prevision_EsMayor(DatosMayor As DatosPrevisiones, menor As DatosPrevisiones) As Boolean
        If DatosMayor.fechaEntrega = menor.fechaEntrega Then
            If DatosMayor.tipoCliente = menor.tipoCliente Then
                If DatosMayor.cliente = menor.cliente Then
                    If DatosMayor.centro = menor.centro Then
                        If DatosMayor.codArticulo > menor.codArticulo Then
                            Return True
                        End If
                    ElseIf DatosMayor.centro > menor.centro Then
                        Return True
                    End If
                ElseIf DatosMayor.cliente > menor.cliente Then
                    Return True
                End If
            ElseIf DatosMayor.tipoCliente > menor.tipoCliente Then
                Return True
            End If
        ElseIf DatosMayor.fechaEntrega > menor.fechaEntrega Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Turns one source row (columns Tipo, CodCliente, CodCentro and so on, not the plan-line
    ''' layout) into a new Pendiente plan line of ordenProd with destination "Expedicion". Orders
    ''' use their order quantities and forecasts their forecast quantities. Any other type leaves
    ''' the effective quantities at 0.
    ''' </summary>
    Public Function GrabarLineaPT(ordenProd As String, dr As DataRow) As Boolean
        Dim tipo As String = Datos.A_Texto(dr("Tipo"))
        Dim codPedido As String = Datos.A_Texto(dr("CodPedido"))
        Dim linea As Integer = __DB.__A_Integer(dr("Linea"))
        Dim codArticulo As String = Datos.A_Texto(dr("CodArticulo"))
        Dim udPrev As Integer = __DB.__A_Integer(dr("UdPrevision"))
        Dim cajasPrev As Decimal = __DB.__A_Decimal(dr("CajasPrevision"))
        Dim kgPrev As Decimal = __DB.__A_Decimal(dr("kgPrevision"))
        Dim udPed As Integer = __DB.__A_Integer(dr("UdPedido"))
        Dim cajasPed As Decimal = __DB.__A_Decimal(dr("CajasPedido"))
        Dim kgPed As Decimal = __DB.__A_Decimal(dr("kgPedido"))
        Dim unidades As Integer
        Dim cajas As Decimal
        Dim peso_kg As Decimal
        Select Case tipo
            Case "Pedido"
                unidades = udPed
                cajas = cajasPed
                peso_kg = kgPed
            Case "Prevision"
                unidades = udPrev
                cajas = cajasPrev
                peso_kg = kgPrev
        End Select
        Dim destino As String = Datos.A_Texto(dr("TipoCliente"))
        Dim cliente As String = Datos.A_Texto(dr("CodCliente"))
        Dim centro As String = Datos.A_Texto(dr("CodCentro"))
        Dim fecha As Date = dr("FechaEntrega")
        Return GenerarLineaProduccionCorte(ordenProd,
                                           codArticulo, unidades, cajas, peso_kg, tipo, "Expedicion", codPedido, linea, destino, cliente, centro, fecha,
                                           udPed, cajasPed, kgPed,
                                           udPrev, cajasPrev, kgPrev, __Core.__Empresa.__Produccion.__OrdenProdPt.Estados.Pendiente)
    End Function
    ''' <summary>
    ''' Renumbers Orden as 1, 2, 3… in the current sort order, with ties broken by template, phase,
    ''' line and detail. Rows that already hold their number are not written. For example, Orden
    ''' values 2, 5 and 5 become 1, 2 and 3, with all three rows updated. An order without lines
    ''' returns True.
    ''' </summary>
    Public Function ColocarOrdenPT(op As String) As Boolean
        Dim sql As String = "Select OrdenProd,Plantilla,Fase,Linea,Detalle,Orden FROM P_OrdenProdPT"
        Dim condi As String = " WHERE OrdenProd=" & _DB.SQL.PonComillas(op)
        sql = sql & condi
        sql = sql & " ORDER BY Orden,Plantilla,Fase,Linea,Detalle"
        Dim dt As DataTable = _DB.DataTable(sql)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return True
        Dim n As Integer = 0
        For Each dr As DataRow In dt.Rows
            n += 1
            Dim orden As Integer = A_Integer_O(dr("Orden"))
            If orden = n Then Continue For
            sql = "UPDATE P_OrdenProdPT Set ORDEN=" & n
            sql = sql & condi
            sql = sql & " And Plantilla=" & _DB.SQL.PonComillas(dr("Plantilla").ToString)
            sql = sql & " And Fase=" & _DB.SQL.PonComillas(dr("Fase").ToString)
            sql = sql & " And Linea=" & dr("Linea").ToString
            sql = sql & " And Detalle=" & dr("Detalle").ToString
            _DB.EjecutarSql(sql)
        Next
        Return True
    End Function
    ''' <summary>
    ''' Builds a summary query over plan lines. Each flag adds its columns to both SELECT and GROUP
    ''' BY and a suffix to codListado, which is appended to and never cleared. For example, porOP
    ''' and porArticulo add "_OP_ART". With no flags there is no GROUP BY and the result is one
    ''' total row. condicionWhere must use the aliases joined here: P, OP, T, TC, A, ENV, TCJ and C.
    ''' </summary>
    Public Function SqlListaResumen(porOP As Boolean, porOrigen As Boolean, porFechaProd As Boolean, porFechaEntrega As Boolean,
                               porTipoCliente As Boolean, porCliente As Boolean, porCentro As Boolean, porArticulo As Boolean,
                                    porLineaProd As Boolean, porOT As Boolean, porEstado As Boolean, condicionWhere As String,
                                    ByRef codListado As String) As String
        Dim campos As String = ""
        Dim grupos As String = ""
        If porOP Then
            campos &= ",P.OrdenProd"
            grupos &= ",P.OrdenProd"
            codListado &= "_OP"
        End If
        If porOrigen Then
            campos &= ",P.Origen"
            grupos &= ",P.Origen"
            codListado &= "_ORI"
        End If
        If porFechaProd Then
            campos &= ",OP.Fecha FechaProduccion"
            grupos &= ",OP.Fecha"
            codListado &= "_FPRO"
        End If
        If porFechaEntrega Then
            campos &= ",P.FechaEntrega"
            grupos &= ",P.FechaEntrega"
            codListado &= "_FENT"
        End If
        If porTipoCliente Then
            campos &= ",P.TipoCliente"
            grupos &= ",P.TipoCliente"
            codListado &= "_TCLI"
        End If
        If porCliente Then
            campos &= ",P.Cliente, T.Nombre NombreCliente"
            grupos &= ",P.Cliente, T.Nombre"
            codListado &= "_CLI"
        End If
        If porCentro Then
            campos &= ",P.Centro, TC.Nombre NombreCentro"
            grupos &= ",P.Centro, TC.Nombre"
            codListado &= "_CEN"
        End If
        If porArticulo Then
            campos &= ",P.CodArticulo,A.Nombre"
            grupos &= ",P.CodArticulo,A.Nombre"
            codListado &= "_ART"
        End If
        If porLineaProd Then
            campos &= ",P.LineaProduccion"
            grupos &= ",P.LineaProduccion"
            codListado &= "_LINP"
        End If
        If porOT Then
            campos &= ",P.OrdenTrabajo"
            grupos &= ",P.OrdenTrabajo"
            codListado &= "_OT"
        End If
        If porEstado Then
            campos &= ",P.Estado"
            grupos &= ",P.Estado"
            codListado &= "_ST"
        End If
        campos &= ",CAST(SUM(P.Pales) AS DECIMAL(8,2)) As Pales"
        campos &= ",CAST(SUM(P.Cajas) AS DECIMAL(12,2)) Cajas"
        campos &= ",CAST(SUM(P.Unidades) AS INT) As Unidades"
        campos &= ",CAST(SUM(P.Peso_kg) AS DECIMAL(12,2)) kg"
        campos &= ",CAST(SUM(P.PalesPedido) AS DECIMAL(8,2)) As PalesPedido"
        campos &= ",CAST(SUM(P.PalesPrevision) AS DECIMAL(8,2)) As PalesPrevision"
        ' The Dif columns are effective minus forecast. For example, 10 pallets planned against 8
        ' forecast gives 2.
        campos &= ",CAST(SUM(P.Pales)-SUM(P.PalesPrevision) AS DECIMAL(8,2)) As DifPales"
        campos &= ",CAST(SUM(P.CajasPedido) AS DECIMAL(12,2)) CajasPedido"
        campos &= ",CAST(SUM(P.CajasPrevision) AS DECIMAL(12,2)) CajasPrevision"
        campos &= ",CAST(SUM(P.Cajas)-SUM(P.CajasPrevision) AS DECIMAL(12,2)) DifCajas"
        campos &= ",CAST(SUM(P.UdPedido) AS INT) UdPedido"
        campos &= ",CAST(SUM(P.UdPrevision) AS INT) UdPrevision"
        campos &= ",CAST(SUM(P.Unidades)-SUM(P.UdPrevision) AS INT) DifUd"
        campos &= ",CAST(SUM(P.kgPedido) AS DECIMAL(12,2)) kgPedido"
        campos &= ",CAST(SUM(P.kgPrevision) AS DECIMAL(12,2)) kgPrevision"
        campos &= ",CAST(SUM(P.Peso_kg)-SUM(P.kgPrevision) AS DECIMAL(12,2)) Dif_kg"
        ' Each line contributes Peso_kg divided by kg_Minuto minutes. A zero rate gives null
        ' through NULLIF, so that line adds no time. For example, 600 kg at 10 kg/min plus 300 kg
        ' at 5 kg/min give 120 minutes, so 2 hours.
        campos &= ",CAST(SUM(P.Peso_kg/NULLIF(P.kg_Minuto, 0))/60 AS DECIMAL(8,2)) Horas"
        campos &= ",CAST((SUM(P.Pales))/NULLIF(SUM(P.Peso_kg/NULLIF(P.kg_Minuto, 0))/60,0) AS DECIMAL(8,2)) [Pales/hora]"
        campos &= ",CAST(SUM(P.Personas*P.Peso_kg/NULLIF(P.kg_Minuto, 0))/60 AS DECIMAL(12,2)) Horas_x_Personas"
        ' This is a weighted average rate: total kg over total minutes. Using the lines above, 900
        ' kg over 120 minutes gives 7.5.
        campos &= ",CAST(SUM(P.Peso_kg)/NULLIF(SUM(P.Peso_kg/NULLIF(P.kg_Minuto, 0)),0) AS DECIMAL(8,4)) kg_Minuto"
        campos &= ",CAST(SUM(P.Peso_kg/NULLIF(P.kg_Minuto, 0)) AS DECIMAL(12,2)) Minutos"
        ' At least one measure is always added, so campos always starts with a comma and the trim
        ' always applies.
        If campos.Substring(0, 1) = "," Then campos = campos.Substring(1)
        Dim sql As String = "SELECT " & campos
        sql &= " FROM P_OrdenProdPT P"
        sql &= " LEFT JOIN P_OrdenProd OP On OP.OrdenProd=P.OrdenProd"
        sql &= " LEFT JOIN TB_TERCEROS T On T.COD_TERCERO=P.Cliente"
        sql &= " LEFT JOIN TB_CENTROS TC On TC.COD_TERCERO=P.Cliente And TC.COD_CENTRO=P.Centro And TC.COD_TIPO=P.TipoCliente"
        sql &= " LEFT JOIN ARTICULOS A On A.COD_ARTICULO=P.CodArticulo"
        sql &= " LEFT JOIN dbo.TB_ENVASES As ENV On ENV.COD_ENVASE = A.ENVASE "
        sql &= " LEFT JOIN dbo.TB_TIPOS_CAJA As TCJ On TCJ.CODIGO = A.TIPO_CAJA"
        sql &= " LEFT JOIN dbo.TB_PEDIDOS As C On C.COD_PEDIDO=P.CodPedido"
        If condicionWhere <> "" Then sql &= " WHERE " & condicionWhere
        If grupos <> "" Then
            If grupos.Substring(0, 1) = "," Then grupos = grupos.Substring(1)
            sql &= " GROUP BY " & grupos
        End If
        Return sql
    End Function

    ''' <summary>
    ''' Lays out start times one after another. The first unfinished line in Orden order starts at
    ''' the order's date plus horaInicio. Each next line starts when the previous one ends, plus
    ''' minutosCambioRef when the article changes. Only rows whose stored FechaPrevista differs are
    ''' written. The condition must refer to the aliases OP and OPT. A badly formed time returns
    ''' False before any work is done, and a logging failure is shown but does not stop the run.
    ''' </summary>
    Public Function CalcularHorasPrevistas(condicion_OP_LineaProd As String, horaInicio As String, minutosCambioRef As Integer) As Boolean
        If horaInicio = "" Then
        Else
            If Not IsDate(Format(Now, "d") & " " & horaInicio) Then
                MsgBox("La hora es incorrecta:" & horaInicio)
                Return False
            End If
        End If
        Try
            _StrP.Core.Conexion.Log.Registrar("HorasPlan", "OPC", "Horas", _StrP.Core.Identificacion.Usuario.Codigo, condicion_OP_LineaProd)
        Catch ex As Exception
            MostrarError(ex)
        End Try
        Dim sql As String = "SELECT OPT.OrdenProd,OPT.Plantilla,OPT.Fase,OPT.Linea,OPT.Detalle,OPT.Orden"
        sql &= ",OPT.LineaProduccion"
        sql &= ",OPT.kg_Minuto"
        sql &= ",OPT.FechaPrevista,OPT.Peso_kg/NULLIF(OPT.kg_Minuto,0) Minutos"
        sql &= ",OPT.Peso_kg/NULLIF(OPT.kg_Minuto,0)/60 Horas"
        sql &= ",OP.Fecha"
        sql &= ",OPT.Estado"
        sql &= ",OPT.CodArticulo"
        sql &= " FROM P_OrdenProd OP"
        sql &= " JOIN P_OrdenProdPT OPT ON OPT.OrdenProd=OP.OrdenProd"
        sql &= " WHERE " & condicion_OP_LineaProd
        sql &= " ORDER BY OPT.Orden"
        Dim dtLinea As DataTable = _DB.DataTable(sql)
        Dim contador As Integer = 0
        Dim articuloOrDefault As String = ""
        Dim fechaPrevistaAnterior As Date
        For Each dr As DataRow In dtLinea.Rows
            Dim estadoPT As String = dr("Estado").ToString
            ' Finished lines are skipped entirely. They take no time and do not count as the
            ' previous article for the changeover check.
            If estadoPT = "Finalizada" Then Continue For
            contador += 1
            Dim codArticuloFila As String = dr("CodArticulo").ToString
            If contador = 1 Then
                ' The first counted row fixes the day for the whole run, even when the condition
                ' covers several orders.
                fechaPrevistaAnterior = Format(CDate(dr("Fecha")), "d") & " " & horaInicio
                articuloOrDefault = codArticuloFila
            Else
                If codArticuloFila = articuloOrDefault Then

                ElseIf minutosCambioRef <> 0 Then
                    ' Example: start at 06:00, and a first line of 600 kg at 10 kg/min takes 60
                    ' minutes. A second line with another article and a 15-minute changeover then
                    ' starts at 07:15.
                    fechaPrevistaAnterior = DateAdd(DateInterval.Minute, minutosCambioRef, fechaPrevistaAnterior)
                End If
            End If
            Dim fechaPrevista As Date
            If IsDate(dr("FechaPrevista")) Then fechaPrevista = dr("FechaPrevista")
            ' A null FechaPrevista leaves fechaPrevista at its default, which differs from any
            ' real start, so such rows are always written.
            If fechaPrevista = fechaPrevistaAnterior Then

            Else
                sql = "UPDATE P_OrdenProdPT SET HoraPrevista='" & Format(fechaPrevistaAnterior, "HH:mm") & "'"
                sql &= ",FechaPrevista=" & _DB.SQL.A_Fecha(fechaPrevistaAnterior, True)
                sql = sql & " WHERE OrdenProd=" & _DB.SQL.PonComillas(dr(0).ToString)
                sql = sql & " AND Plantilla=" & _DB.SQL.PonComillas(dr(1).ToString)
                sql = sql & " AND Fase=" & _DB.SQL.PonComillas(dr(2).ToString)
                sql = sql & " AND Linea=" & dr(3).ToString
                sql = sql & " AND Detalle=" & dr(4).ToString
                _DB.EjecutarSql(sql)
            End If
            Dim minutos As Double = A_Double_O(dr("Minutos"))
            ' Minutos is null when kg_Minuto is 0. That row's contribution is whatever A_Double_O
            ' returns for null.
            fechaPrevistaAnterior = DateAdd(DateInterval.Minute, minutos, fechaPrevistaAnterior)
            articuloOrDefault = codArticuloFila

        Next

        Return True
    End Function
    ''' <summary>
    ''' Per-line timing listing. The planned end is FechaPrevista plus the duration converted to
    ''' days (kg/kg_Minuto/60/24). For example, 06:00 plus 90 minutes gives 07:30. The end is null
    ''' when the rate is 0. Customer and centre values from the AC join override the article's
    ''' defaults when they are non-zero or non-null. The condition must use the aliases OP and OPT.
    ''' </summary>
    Public Function SqlListaTiempos(condi_OP_OPT As String) As String
        Dim sql As String = "SELECT OPT.OrdenProd,OPT.Plantilla,OPT.Fase,OPT.Linea,OPT.Detalle,OPT.Orden"
        sql &= ",OPT.CodArticulo, A.Nombre"
        sql &= ",CAST(OPT.Pales AS DECIMAL(12,6)) Pales,CAST(OPT.Cajas AS DECIMAL(12,2)) Cajas"
        sql &= ",CAST(OPT.Unidades AS INT) [Barquetas]"
        sql &= ",CAST(OPT.Peso_kg AS DECIMAL(12,2)) Peso_kg,OPT.LineaProduccion"
        sql &= ",OPT.Recursos,OPT.Personas,OPT.kg_Minuto"
        sql &= ",OPT.FechaPrevista"
        sql &= ",CAST(OPT.FechaPrevista + CAST(OPT.Peso_kg/NULLIF(OPT.kg_Minuto,0)/60/24 AS float) AS DATETIME) AS FechaFinPrevista"
        sql &= ",OPT.HoraPrevista"
        sql &= ",CAST(OPT.FechaPrevista + CAST(OPT.Peso_kg/NULLIF(OPT.kg_Minuto,0)/60/24 AS float) AS TIME(0)) AS HoraFinPrevista"
        sql &= ",CAST(OPT.Peso_kg/NULLIF(OPT.kg_Minuto,0) As Decimal(12,2)) Minutos"
        sql &= ",CAST(OPT.Peso_kg/NULLIF(OPT.kg_Minuto,0)/60 As Decimal(12,4)) Horas"
        sql &= ",OPT.CENTRO CodCentro, TCE.NOMBRE NombreCentro"
        sql &= ",OPT.Estado,OPT.OrdenTrabajo,OPT.Linea_OT"
        sql &= ",C.Fecha_Pedido FechaPedido,OPT.FechaEntrega FechaEntrega"
        sql &= ",CAST(OPT.PalesProd AS DECIMAL(12,6)) PalesProd,CAST(OPT.CajasProd AS DECIMAL(12,2)) CajasProd"
        sql &= ",CAST(OPT.UnidadesProd AS INT) [UnidadesProd]"
        sql &= ",OPT.Cliente,T.Nombre NombreCliente"
        sql &= ",OPT.Destino,OPT.CodPedido,OPT.LineaPedido"
        sql &= ",C.Tipo_Tercero TipoCliente"
        sql &= ",L.Uds BarquetasPedido,L.Peso kgPedido"
        sql &= ",A.Peso_Medio PesoMedioBarqueta,COALESCE(NULLIF(AC.UDS_CAJA,0),A.UDS_CAJA) [Barquetas/caja]"
        sql &= ",COALESCE(NULLIF(AC.CAJAS_PALET,0),A.CAJAS_PALET) [Cajas/pale]"
        sql &= ",A.Envase CodEnvase,ENV.Descripcion NombreEnvase"
        sql &= ",COALESCE(NULLIF(TC.TARA,0),A.TARA) TaraCaja,COALESCE(AC.TipoCaja,A.TIPO_CAJA) CodCaja,TC.Nombre NombreCaja"
        sql &= ",A.Familia,A.Tipo_Articulo TipoArticulo,A.Clase"
        sql &= ",A.FactorCalculoUd,A.COD_EAN Ean13"
        sql &= ",A.Dias_Caducidad_Fresco DiasCaducidad,A.DiasRetirada"
        sql &= ",OPT.Origen"
        sql &= ",OPT.FechaGeneracionPalets"
        sql &= " FROM P_OrdenProd OP"
        sql &= " JOIN P_OrdenProdPT OPT ON OPT.OrdenProd=OP.OrdenProd"
        sql &= " LEFT JOIN TB_TERCEROS T ON T.COD_TERCERO=OPT.CLIENTE"
        sql &= " LEFT JOIN TB_CENTROS TCE ON TCE.COD_TERCERO=OPT.CLIENTE AND TCE.COD_CENTRO=OPT.CENTRO AND TCE.COD_TIPO=OPT.TipoCliente"
        sql &= " LEFT JOIN TB_PEDIDOS C ON C.COD_PEDIDO=OPT.CodPedido"
        sql &= " LEFT JOIN TB_ELEM_PEDIDO L ON L.COD_PEDIDO=OPT.CodPedido And L.SIGES_NMLINEA=OPT.LineaPedido"
        sql &= " LEFT JOIN ARTICULOS A ON A.COD_ARTICULO=opt.CODARTICULO"
        sql &= " LEFT JOIN TB_ENVASES ENV ON ENV.COD_ENVASE=A.ENVASE"
        sql &= " LEFT JOIN TB_DESCRIP_ARTICULOS2 AC ON AC.COD_TERCERO=TCE.COD_TERCERO AND AC.COD_CENTRO=TCE.COD_CENTRO AND AC.COD_ARTICULO=A.COD_ARTICULO"
        sql &= " LEFT JOIN TB_TIPOS_CAJA TC ON TC.CODIGO=COALESCE(AC.TipoCaja,A.TIPO_CAJA)"
        sql &= " WHERE " & condi_OP_OPT
        sql &= " ORDER BY OPT.Orden"
        Return sql
    End Function
    ''' <summary>
    ''' Per-line listing for production, without planned times. Besides the fields in
    ''' SqlListaTiempos it adds pallet type and tare, weight limits, tray tare and the price unit.
    ''' The pallet tare is looked up in the same box-type table, with a fixed fallback when it is
    ''' missing or zero.
    ''' </summary>
    Public Function SqlListaLineas(condi_OP_OPT As String) As String
        Dim sql As String = "SELECT OPT.OrdenProd,OPT.Plantilla,OPT.Fase,OPT.Linea,OPT.Detalle,OPT.Orden"
        sql &= ",OPT.CodArticulo, A.Nombre"
        sql &= ",CAST(OPT.Pales AS DECIMAL(12,4)) Pales,CAST(OPT.Cajas AS DECIMAL(12,2)) Cajas"
        sql &= ",CAST(OPT.Unidades AS INT) [Barquetas],CAST(OPT.Peso_kg AS DECIMAL(12,2)) Peso_kg,OPT.LineaProduccion"
        sql &= ",OPT.Recursos,OPT.Personas,OPT.kg_Minuto,CAST(OPT.Peso_kg/NULLIF(OPT.kg_Minuto,0) AS DECIMAL(12,2)) Minutos"
        sql &= ",CAST(OPT.Peso_kg/NULLIF(OPT.kg_Minuto,0)/60 AS DECIMAL(12,4)) Horas"
        sql &= ",C.Fecha_Pedido FechaPedido,OPT.FechaEntrega FechaEntrega"
        sql &= ",OPT.CENTRO CodCentro, TCE.NOMBRE NombreCentro"
        sql &= ",OPT.OrdenTrabajo,OPT.Linea_OT"
        sql &= ",OPT.Destino,OPT.CodPedido,OPT.LineaPedido,OPT.Cliente"
        sql &= ",T.Nombre NombreCliente,C.Tipo_Tercero TipoCliente"
        sql &= ",L.Uds BarquetasPedido,L.Peso kgPedido"
        sql &= ",A.Peso_Medio PesoMedioBarqueta,COALESCE(NULLIF(AC.UDS_CAJA,0),A.UDS_CAJA) [Barquetas/caja]"
        sql &= ",COALESCE(NULLIF(AC.CAJAS_PALET,0),A.CAJAS_PALET) [Cajas/pale]"
        sql &= ",COALESCE(AC.TipoPalet,A.TIPO_PALET) TipoPale,COALESCE(NULLIF(TPL.TARA,0),18.5) TaraPale"
        sql &= ",A.Peso_Min PesoMin, A.Peso_Max PesoMax"
        sql &= ",COALESCE(NULLIF(AC.TARA_BQTA,0),A.TARA_BQTA) TaraBarqueta"
        sql &= ",A.Envase CodEnvase,ENV.Descripcion NombreEnvase"
        sql &= ",COALESCE(NULLIF(TC.TARA,0),A.TARA) TaraCaja,COALESCE(AC.TipoCaja,A.TIPO_CAJA) CodCaja,TC.Nombre NombreCaja"
        sql &= ",A.Familia,A.Tipo_Articulo TipoArticulo,A.Clase"
        sql &= ",A.FactorCalculoUd,A.COD_EAN Ean13"
        sql &= ",A.Dias_Caducidad_Fresco DiasCaducidad,A.DiasRetirada"
        ' Price type 1 shows as '/ud'. Every other value, including null from a missing order
        ' line, shows as '/kg'.
        sql &= ",CASE L.Tipo_Precio WHEN 1 THEN '/ud' ELSE '/kg' END TipoPrecio"
        sql &= ",OPT.Origen"
        sql &= " FROM P_OrdenProd OP"
        sql &= " JOIN P_OrdenProdPT OPT ON OPT.OrdenProd=OP.OrdenProd"
        sql &= " LEFT JOIN TB_TERCEROS T ON T.COD_TERCERO=OPT.CLIENTE"
        sql &= " LEFT JOIN TB_CENTROS TCE ON TCE.COD_TERCERO=OPT.CLIENTE AND TCE.COD_CENTRO=OPT.CENTRO AND TCE.COD_TIPO=OPT.TipoCliente"
        sql &= " LEFT JOIN TB_PEDIDOS C ON C.COD_PEDIDO=OPT.CodPedido"
        sql &= " LEFT JOIN TB_ELEM_PEDIDO L ON L.COD_PEDIDO=OPT.CodPedido And L.SIGES_NMLINEA=OPT.LineaPedido"
        sql &= " LEFT JOIN ARTICULOS A ON A.COD_ARTICULO=opt.CODARTICULO"
        sql &= " LEFT JOIN TB_ENVASES ENV ON ENV.COD_ENVASE=A.ENVASE"
        sql &= " LEFT JOIN TB_DESCRIP_ARTICULOS2 AC ON AC.COD_TERCERO=TCE.COD_TERCERO AND AC.COD_CENTRO=TCE.COD_CENTRO AND AC.COD_ARTICULO=A.COD_ARTICULO"
        sql &= " LEFT JOIN TB_TIPOS_CAJA TC ON TC.CODIGO=COALESCE(AC.TipoCaja,A.TIPO_CAJA)"
        sql &= " LEFT JOIN TB_TIPOS_CAJA As TPL On TPL.CODIGO = COALESCE(AC.TipoPalet,A.TIPO_PALET)"
        sql &= " WHERE " & condi_OP_OPT
        sql &= " ORDER BY OPT.Orden"
        Return sql
    End Function
    ''' <summary>
    ''' A filter exactly equal to "TipoOrden='Corte'" opens the cut-order screen instead of the base
    ''' form. Otherwise, after the base form returns OK, the new order's template, if any, gets its
    ''' phases generated and the order opens in the editor. The base form's result is returned, not
    ''' the editor's. Exceptions give Abort.
    ''' </summary>
    Public Overrides Function WinPantallaNuevo(Optional ByRef NuevoId As Integer = -1, Optional ByRef CodigoNuevo As String = "", Optional Tabs() As String = Nothing, Optional CamposTab() As String = Nothing, Optional Filtro As String = "") As DialogResult
        Try
            If Filtro = "TipoOrden='Corte'" Then
                Dim f As New FOrdenCorte(QuataVan, "", "Corte")
                Return f.ShowDialog
            End If
            Dim Rs As DialogResult = MyBase.WinPantallaNuevo(NuevoId, CodigoNuevo, Tabs, CamposTab, Filtro)
            If Rs = Windows.Forms.DialogResult.OK Then
                Dim ordenProd As String = CodigoNuevo
                Dim plantilla As String = Me.DimePlantilla(ordenProd)
                If plantilla = "" Then Return Rs
                _StrP.OrdenProdFases.GeneraFases(ordenProd, plantilla)
                WinPantallaEditar(ordenProd, Filtro)
                Return Rs
            End If
            Return Rs
        Catch ex As Exception
            MostrarError(ex)
            Return Windows.Forms.DialogResult.Abort
        End Try
    End Function
    Public Overloads Function DimePlantilla(OrdenProd As String) As String
        Return ValorCampo(OrdenProd, "Plantilla").ToString
    End Function
    Public Overloads Function DimeTipoOrden(OrdenProd As String) As String
        Return ValorCampo(OrdenProd, "TipoOrden").ToString
    End Function

    ''' <summary>
    ''' Cut orders, chosen by filter or by stored type, open in FOrdenCorte. The "&lt;Original&gt;"
    ''' marker opens the base editor with the marker removed. An order without a template opens the
    ''' base editor first, and if a template was chosen there, its phases are generated before the
    ''' template screen opens.
    ''' </summary>
    Public Overrides Function WinPantallaEditar(ByRef Codigo As String, Optional Filtro As String = "") As DialogResult
        Try
            Dim tipoOrden As String = DimeTipoOrden(Codigo)
            If Filtro = "TipoOrden='Corte'" Or tipoOrden = "Corte" Then
                'Es una orden de corte y tiene un tratamiento distinto
                Dim f As New FOrdenCorte(QuataVan, Codigo, "Corte")
                Return f.ShowDialog
            End If

            If InStr(Filtro, "<Original>") > 0 Then
                'usado para visualizar la plantilla original
                Filtro = Filtro.Replace("<Original>", "")
                Return MyBase.WinPantallaEditar(Codigo, Filtro)
            End If
            Dim plantilla As String = DimePlantilla(Codigo)
            If plantilla = "" Then
                Dim rs As DialogResult = MyBase.WinPantallaEditar(Codigo)
                plantilla = DimePlantilla(Codigo)
                If plantilla <> "" Then
                    _StrP.OrdenProdFases.GeneraFases(Codigo, plantilla)
                Else
                    Return rs 'Salimos sin más
                End If
            End If
            Dim f2 As New FormPlantilla(_StrP, Codigo, False)
            Return f2.ShowDialog

        Catch ex As Exception
            MostrarError(ex)
            Return Windows.Forms.DialogResult.Abort
        End Try
    End Function
    ''' <summary>
    ''' True when at least one P_OrdenProdPT row satisfies the condition. The order's unique
    ''' condition is applied as is to the plan-line table.
    ''' </summary>
    Private Function HayOTs(condicionUnica As String) As Boolean
        Dim sql As String = "SELECT TOP 1 OrdenProd FROM P_OrdenProdPT"
        sql = sql & " WHERE " & condicionUnica
        Dim dt As DataTable = _DB.DataTable(sql)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Refuses when plan lines match the condition. Otherwise it deletes the phases matching the
    ''' same condition before deleting the order itself.
    ''' </summary>
    Public Overrides Function Borrar_C(CondicionUnica As String) As Boolean
        If HayOTs(CondicionUnica) Then Throw New Exception("No se puede borrar la órden de producción sin borrar antes las OTs.")
        _StrP.OrdenProdFases.Borrar_C(CondicionUnica)
        Return MyBase.Borrar_C(CondicionUnica)
    End Function
    Public Overrides Function Borrar(Codigo As String) As Boolean
        ' Phases are deleted one at a time in descending ORDEN, each addressed by the code
        ' "order,template,phase", before the MV_PartidasLinPlan rows and finally the order.
        Dim dtFases As DataTable = _StrP.OrdenProdFases.DataTable("Plantilla,Fase", "OrdenProd=" & _StrP.dbE.SQL.PonComillas(Codigo), "ORDEN DESC")
        If dtFases IsNot Nothing Then
            For Each drFase As DataRow In dtFases.Rows
                Dim plantilla As String = drFase(0).ToString
                Dim Fase As String = drFase(1).ToString
                _StrP.OrdenProdFases.Borrar(Codigo & "," & plantilla & "," & Fase)
            Next
        End If
        _StrP.dbE.EjecutarSql("DELETE FROM MV_PartidasLinPlan WHERE OrdenProd=" & Codigo.SQL_EntreComillas("'"))
        Return MyBase.Borrar(Codigo)
    End Function
    ''' <summary>
    ''' Swaps the lines at ordenActual with the nearest lower Orden (subir) or higher Orden that has
    ''' rows. The neighbours are parked at 9999, the current rows take the neighbour's number, and
    ''' the parked rows take ordenActual. For example, moving 5 up with no rows at 4 but rows at 3:
    ''' 3 goes to 9999, 5 becomes 3, and 9999 becomes 5. The search gives up at 0 or at 100 without
    ''' changing anything. Rows already at 9999 would be treated as parked.
    ''' </summary>
    Private Function MoverOrdenCentro(op As String, subir As Boolean, ordenActual As Integer) As Boolean
        Dim sql As String
        Dim nuevoOrden As Integer
        Dim maxOrden As Integer = 100
        Dim condi_op As String = Condicion(op)

        If subir Then
            nuevoOrden = ordenActual - 1
        Else
            nuevoOrden = ordenActual + 1
        End If
        Do
            sql = "UPDATE P_OrdenProdPT SET Orden=9999 WHERE Orden=" & nuevoOrden & " AND " & condi_op
            If _DB.EjecutarSql(sql) = 0 Then
                If subir Then
                    nuevoOrden -= 1
                    If nuevoOrden <= 0 Then Return False
                Else
                    nuevoOrden += 1
                    If nuevoOrden >= maxOrden Then Return False
                End If
            Else
                Exit Do
            End If
        Loop
        sql = "UPDATE P_OrdenProdPT SET Orden=" & nuevoOrden & " WHERE Orden=" & ordenActual & " AND " & condi_op
        _DB.EjecutarSql(sql)
        sql = "UPDATE P_OrdenProdPT SET Orden=" & ordenActual & " WHERE Orden=9999 AND " & condi_op
        _DB.EjecutarSql(sql)
        Return True
    End Function
    ''' <summary>
    ''' Only for pending or provisional orders. First every line of the same customer and centre
    ''' gets the lowest Orden of its group, so each centre becomes one block. For example, lines at
    ''' 3, 4 and 7 all become 3. Then MoverOrdenCentro moves the whole block by one position. Any
    ''' other state shows a message and returns False.
    ''' </summary>
    Public Function AsignarOrdenCentro(op As String, subir As Boolean, ordenActual As Integer) As Boolean
        Dim sql As String
        Try

            Dim estado As EstadosOrdenesCorte = DimeEstadoOrdenCorte(op)
            If estado = EstadosOrdenesCorte.Pendiente Then
                sql = "Select MIN(OPT.Orden) Orden"
                sql = sql & ",C.Fecha_Entrega FechaEntrega,OPT.Cliente"
                sql = sql & ",C.Nombre_Tercero NombreCliente,C.Tipo_Tercero TipoCliente"
                sql &= ", C.COD_CENTRO CodCentro, C.NOMBRE_CENTRO NombreCentro"
                sql = sql & ",SUM(OPT.Unidades) Cajas,SUM(OPT.Peso_kg) kg"
                sql = sql & " FROM P_OrdenProdPT OPT"
                sql = sql & " LEFT JOIN TB_PEDIDOS C On C.COD_PEDIDO=OPT.CodPedido"
                Dim condi As String = "OPT.OrdenProd=" & _DB.SQL.PonComillas(op)
                sql = sql & " WHERE " & condi
                sql = sql & " GROUP BY C.Fecha_Entrega,OPT.Cliente"
                sql = sql & ",C.Nombre_Tercero,C.Tipo_Tercero"
                sql &= ", C.COD_CENTRO, C.NOMBRE_CENTRO "
                sql = sql & " ORDER BY MIN(OPT.Orden)"
                Dim dt As DataTable = _DB.DataTable(sql)

                If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return False

                For Each dr As DataRow In dt.Rows
                    Dim orden As Integer = A_Integer_O(dr("Orden"))
                    Dim cliente As String = dr("Cliente").ToString
                    Dim centro As String = dr("CodCentro").ToString
                    sql = "UPDATE P_OrdenProdPT Set Orden=" & orden.ToString
                    sql = sql & " FROM P_OrdenProdPT OPT"
                    ' The inner JOIN means lines without a matching order header are never
                    ' renumbered here.
                    sql = sql & " JOIN TB_PEDIDOS C On C.COD_PEDIDO=OPT.CodPedido"
                    sql = sql & " WHERE " & condi
                    sql = sql & " And C.COD_TERCERO=" & _DB.SQL.PonComillas(cliente)
                    sql = sql & " And C.COD_CENTRO=" & _DB.SQL.PonComillas(centro)
                    Dim ff As Integer = _DB.EjecutarSql(sql)
                    If ff <> 0 Then
                    End If
                Next
                Return MoverOrdenCentro(op, subir, ordenActual)
            Else
                MsgBox("La orden no es provisional y no puede ser modificada")
                Return False
            End If

        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The "Generar O.T." button is added, and the Nuevo button hidden, only when the form was just
    ''' created, so reopening an existing form does not add a second button.
    ''' </summary>
    Public Overrides Function WinPantallaMaestro(Optional FormPadre As Form = Nothing, Optional Filtro As String = "", Optional ForzarRecarga As Boolean = False) As Form
        Dim Rs As FMaestro = WinForm_Maestro(FormPadre, Filtro)
        If Rs.FormularioRecienCreado Then
            Dim bs As New BarButtonItem
            bs.Caption = "Generar O.T."
            AddHandler bs.ItemClick, AddressOf BBI_GenerarOTs_ItemClick
            Rs.Z_BarManager.Bars(0).AddItem(bs)
            StrDX.__XtraBar.__BarButtonItem(Rs.Z_BarManager.Bars(0), "TSB_Nuevo").Visibility = BarItemVisibility.Never
        End If

        Rs.Mostrar()
        Return Rs
    End Function
    ''' <summary>
    ''' The sender is treated as the BarManager, and its form supplies the selected rows. Each
    ''' selected order runs GenerarOTs into one shared message list, which is shown once at the end.
    ''' </summary>
    Private Sub BBI_GenerarOTs_ItemClick(sender As Object, e As ItemClickEventArgs)
        Try
            Dim bm As BarManager = sender
            Dim f As StrMaestroDX.FMaestro = bm.Form
            Dim FormPadre As Form = Nothing
            Try
                FormPadre = f.MdiParent
            Catch ex As Exception
            End Try
            Dim dt As DataTable = f.Seleccion
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                MsgBox("Seleccione la orden de producción")
            Else
                Dim fLog As New FListaMensajes
                For Each dr As DataRow In dt.Rows
                    Dim ordenProd As String = dr("OrdenProd").ToString

                    GenerarOTs(ordenProd, fLog)
                Next
                fLog.ShowDialog()
            End If
        Catch ex As Exception
            MostrarError(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Gives one plan line a work order and returns its code, or "" when the line is not found or
    ''' has no article. The newest provisional work order of the same production order and
    ''' production line is reused only if its article matches. Otherwise a new "OT-" code is
    ''' created. For example, if that line's newest provisional work order is another article, a new
    ''' one is made even when an older provisional one has this article.
    ''' </summary>
    Private Function GenerarOT(op As String, plantilla As String, fase As String, linea_op As Integer, detalle As Integer, fLog As FListaMensajes) As String
        Dim sql As String = "Select C.Fecha, L.CodArticulo, A.Nombre"
        sql &= ",L.CodPedido, L.LineaPedido, L.Cliente"
        sql &= ",L.Unidades, L.Peso_kg, A.kg_Minuto, A.PorcProdAdicional"
        sql &= ",L.OrdenTrabajo,L.LineaProduccion"
        sql &= " FROM " & Tabla & " C"
        sql &= " JOIN " & _StrP.OrdenProdPt.Tabla & " L ON L.OrdenProd=C.OrdenProd"
        sql &= " LEFT JOIN ARTICULOS A ON A.COD_ARTICULO=L.CodArticulo"
        sql &= " WHERE C.OrdenProd=" & _DB.SQL.PonComillas(op)
        sql &= " AND L.Plantilla=" & _DB.SQL.PonComillas(plantilla)
        sql &= " AND L.Fase=" & _DB.SQL.PonComillas(fase)
        sql &= " AND L.Linea=" & linea_op.ToString & " AND L.Detalle=" & detalle.ToString
        Dim dr As DataRow = _DB.DimeDataRow(sql)
        If dr Is Nothing Then Return ""
        Dim codArticulo As String = dr("CodArticulo").ToString
        Dim lineaProduccion As String = dr("LineaProduccion").ToString
        If codArticulo = "" Then
            fLog.NuevaLinea("*** ERROR: Artículo no definido en línea OP:" & op & "-Plantilla:" & plantilla & "-Fase:" & fase & "-Línea:" & linea_op.ToString & "-Detalle:" & detalle.ToString)
            Return ""
        End If
        Dim OT As String = ""
        'Buscamos la posible OT
        sql = "SELECT OT.OrdenTrabajo,OT.CodArticulo,OT.LineaProduccion "
        sql &= " FROM P_OrdenTrabajo OT"
        sql &= " WHERE OT.OrdenProd=" & _DB.SQL.PonComillas(op)
        sql &= " AND OT.LineaProduccion=" & _DB.SQL.PonComillas(lineaProduccion)
        sql &= " AND OT.Estado='Provisional'"
        sql &= " ORDER BY OT.OrdenTrabajo DESC"
        Dim dr_OT As DataRow = _DB.DimeDataRow(sql)
        'Busco la primera OT libre, que no esté cerrada
        Dim Repetida As Boolean
        Dim orden As Integer
        If dr_OT Is Nothing Then
            Repetida = False
        Else
            'Vemos si es del mismo tipo
            If dr_OT("CodArticulo").ToString = codArticulo Then
                If dr_OT("LineaProduccion").ToString = lineaProduccion Then
                    OT = dr_OT("OrdenTrabajo").ToString
                    ' Orden 0 is kept for a reused work order, but only new work orders are
                    ' written through GrabarCabeceraOT, so this value is never stored.
                    orden = 0 'Lo sobreescribo siempre
                    Repetida = True
                End If
            Else
                Repetida = False
            End If
        End If
        If Not Repetida Then
            OT = _StrP.OrdenesTrabajo.NuevoCodigo("OrdenTrabajo Like 'OT-%'")
            If OT = "" Or OT = "000001" Then OT = "OT-0000001"
            orden = 1
        End If
        Dim unidades As Decimal = A_Decimal_O(dr("Unidades"))
        Dim peso_kg As Decimal = A_Decimal_O(dr("Peso_kg"))
        Dim prodAdicional As Decimal = A_Decimal_O(dr("PorcProdAdicional"))
        ' The additional-production percentage raises the quantities. For example, 1000 kg with 5
        ' gives 1050 kg. A zero or missing percentage leaves them unchanged.
        If prodAdicional <> Nothing Then
            unidades = unidades * (1 + prodAdicional / 100)
            peso_kg = peso_kg * (1 + prodAdicional / 100)
        End If
        Dim kg_minuto = A_Decimal_O(dr("kg_Minuto"))
        ' A missing or zero rate falls back to 7 kg/min, so the duration division never divides by
        ' zero. For example, 1050 kg gives 150 minutes.
        If kg_minuto = Nothing Then
            kg_minuto = 7
        End If
        Dim duracion As Decimal = peso_kg / kg_minuto
        Dim codPedido As String = dr("CodPedido").ToString
        Dim cliente As String = dr("Cliente").ToString
        Dim lineaPedido As Integer = A_Integer_O(dr("LineaPedido"))
        ' The plan line is marked with the work order before the header exists. A new work order
        ' gets its header with the computed duration, and a reused one has its planned duration
        ' recalculated.
        Dim r As Boolean = GrabarLineaOT(op, plantilla, fase, linea_op, detalle, OT, fLog)
        If Not Repetida Then
            Dim Nombre As String = dr("Nombre").ToString
            Dim fecha As Date = dr("Fecha")
            GrabarCabeceraOT(op, OT, orden, lineaProduccion, codArticulo, Nombre, fecha, duracion, fLog)
        Else
            _StrP.OrdenesTrabajo.CalcularDuracionPrevista_min(OT)
        End If

        Return OT
    End Function
    ''' <summary>
    ''' Finished orders are refused. Every other state, including in production, goes ahead. Only
    ''' lines without a work order and with an article are taken, and with marcadasLinea_OT only
    ''' those whose Linea_OT is -1. All lines are validated before any work order is created, so one
    ''' missing article or production line stops the whole run with nothing written.
    ''' </summary>
    Public Function GenerarOTs(op As String, fLog As FListaMensajes, Optional marcadasLinea_OT As Boolean = False) As Boolean
        Select Case DimeEstadoOrdenCorte(op)
            Case EstadosOrdenesCorte.Pendiente

            Case EstadosOrdenesCorte.OT_Generadas, EstadosOrdenesCorte.OT_Definitivas

            Case EstadosOrdenesCorte.Finalizada
                fLog.NuevaLinea("** Error: La orden de producción " & op & " ya está finalizada")
                Return False
        End Select
        Dim sql As String = "Select C.Fecha, L.CodArticulo, A.Nombre"
        sql &= ", L.CodPedido, L.LineaPedido, L.Cliente"
        sql &= ", L.Unidades, L.Peso_kg, A.kg_Minuto, A.PorcProdAdicional"
        sql &= ", L.Plantilla, L.Fase, L.Linea, L.Detalle,L.LineaProduccion"
        sql &= " FROM " & Tabla & " C"
        sql &= " JOIN " & _StrP.OrdenProdPt.Tabla & " L ON L.OrdenProd=C.OrdenProd"
        sql &= " LEFT JOIN ARTICULOS A ON A.COD_ARTICULO=L.CodArticulo"
        sql &= " WHERE C.OrdenProd=" & _DB.SQL.PonComillas(op)
        sql &= " And L.OrdenTrabajo Is NULL And L.CodArticulo Is Not NULL"
        If marcadasLinea_OT Then sql &= " AND L.Linea_OT=-1"
        sql &= " ORDER BY L.Orden"
        Dim dt As DataTable = _DB.DataTable(sql)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            fLog.NuevaLinea("** ERROR: La orden de producción " & op & " no tiene elementos pendientes de generar la OT")
            Return False
        End If
        For Each dr As DataRow In dt.Rows
            Dim plantilla As String = dr("Plantilla").ToString
            Dim fase As String = dr("Fase").ToString
            Dim linea_op As Integer = A_Integer_O(dr("Linea"))
            Dim detalle As Integer = A_Integer_O(dr("Detalle"))
            Dim lineaProduccion As String = dr("LineaProduccion").ToString
            Dim codArticulo As String = dr("CodArticulo").ToString
            If codArticulo = "" Then
                fLog.NuevaLinea("*** ERROR: Artículo no definido en línea OP:" & op & "-Plantilla:" & plantilla & "-Fase:" & fase & "-Línea:" & linea_op.ToString & "-Detalle:" & detalle.ToString)
                Return False
            End If
            If lineaProduccion = "" Then
                fLog.NuevaLinea("*** ERROR: Línea de producción no definida en línea OP:" & op & "-Plantilla:" & plantilla & "-Fase:" & fase & "-Línea:" & linea_op.ToString & "-Detalle:" & detalle.ToString)
                Return False
            End If
        Next
        Dim OT_Act As String = ""
        Dim CodArticulo_Act As String = ""
        Dim i As Integer = 0
        ' Lines are handled in Orden order, so consecutive lines of the same article on the same
        ' production line end up in the same provisional work order.
        For Each dr As DataRow In dt.Rows
            i += 1
            Dim plantilla As String = dr("Plantilla").ToString
            Dim fase As String = dr("Fase").ToString
            Dim linea_op As Integer = A_Integer_O(dr("Linea"))
            Dim detalle As Integer = A_Integer_O(dr("Detalle"))
            Dim lineaProduccion As String = dr("LineaProduccion").ToString
            Dim codArticulo As String = dr("CodArticulo").ToString
            Dim OT As String = GenerarOT(op, plantilla, fase, linea_op, detalle, fLog)
            CodArticulo_Act = codArticulo
            OT_Act = lineaProduccion
        Next
        ' The order's state is recomputed only after all lines have their work orders.
        ComprobarEstados(op)
        fLog.NuevaLinea("Finalizada la generación de OTs para " & op)
        Return True
    End Function
    ''' <summary>
    ''' Reads the distinct line states and keeps the lowest enum value as the order's state. For
    ''' example, lines in Pendiente and OT_GENERADA give Pendiente, and lines all in OT_GENERADA
    ''' give OT_Generadas. Line states not listed in the Select leave the order unchanged. An order
    ''' without lines returns True and is not changed.
    ''' </summary>
    Public Function ComprobarEstados(op As String) As Boolean
        Try


            Dim sql As String = "SELECT DISTINCT Estado FROM " & _StrP.OrdenProdPt.Tabla
            sql &= " WHERE OrdenProd=" & _DB.SQL.PonComillas(op)
            Dim dt As DataTable = _DB.DataTable(sql)
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return True
            Dim n As Integer = 0
            Dim estadoActual As __Core.__Empresa.__Produccion.__OrdenProdPt.Estados
            For Each dr As DataRow In dt.Rows
                n += 1
                Dim estadoLinea As __Core.__Empresa.__Produccion.__OrdenProdPt.Estados = __Core.__Empresa.__Produccion.__OrdenProdPt.__DimeEstadoDadoNombre(dr(0).ToString)
                If n = 1 Then
                    estadoActual = estadoLinea
                Else
                    If estadoLinea < estadoActual Then estadoActual = estadoLinea
                End If
            Next
            Select Case estadoActual
                Case __Core.__Empresa.__Produccion.__OrdenProdPt.Estados.Pendiente
                    _CambiarEstado(op, EstadosOrdenesCorte.Pendiente)
                Case __Core.__Empresa.__Produccion.__OrdenProdPt.Estados.OT_GENERADA
                    _CambiarEstado(op, EstadosOrdenesCorte.OT_Generadas)
                Case __Core.__Empresa.__Produccion.__OrdenProdPt.Estados.OT_EnProduccion
                    _CambiarEstado(op, EstadosOrdenesCorte.OT_EnProduccion)
                Case __Core.__Empresa.__Produccion.__OrdenProdPt.Estados.Finalizada
                    _CambiarEstado(op, EstadosOrdenesCorte.Finalizada)
            End Select
            Return True
        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills the lookup with the distinct production lines used by the order's plan lines. Codes
    ''' not found in P_LineasProduccion still appear, with a null name.
    ''' </summary>
    Public Function RellenaComoLineasProduccion(SL_LineaProd As SearchLookUpEdit, op As String) As Boolean
        Dim sql As String = "SELECT DISTINCT PT.LineaProduccion,LP.Nombre FROM " & _StrP.OrdenProdPt.Tabla & " PT"
        sql = sql & " LEFT JOIN P_LineasProduccion LP ON LP.LineaProduccion=PT.LineaProduccion"
        sql = sql & " WHERE PT.OrdenProd=" & _StrP.dbE.SQL.PonComillas(op)
        sql = sql & " ORDER BY PT.LineaProduccion"
        Dim dt As DataTable = _StrP.dbE.DataTable(sql)

        Return StrDX.ClXtraEditors.SearchLookupEdit.Rellenar(SL_LineaProd, dt, , True, "LineaProduccion", "LineaProduccion")
    End Function
    Private Function GrabarLineaOT(OP As String, plantilla As String, fase As String, linea_op As Integer, detalle As Integer, OT As String,
                                   fLog As FListaMensajes) As Boolean
        ' The plan line's code is the comma-joined key "order,template,phase,line,detail", which
        ' is what OrdenProdPt.Actualizar expects as the code.
        Dim condi As String = OP & "," & plantilla & "," & fase & "," & linea_op.ToString & "," & detalle
        If _StrP.OrdenProdPt.Actualizar(condi, {"OrdenTrabajo"}, {OT}) Then
            Return True
        Else
            fLog.NuevaLinea("** Ha fallado marcar la orden de producción como generada la OT: " & condi)
            Return False
        End If
    End Function
    Private Function GrabarCabeceraOT(OP As String, OT As String, orden As Integer, lineaProduccion As String, codArticulo As String,
                                      nombre As String,
                                      fecha As Date, duracion_min As Decimal, fLog As FListaMensajes) As Boolean
        Dim campos() As String = {"OrdenTrabajo", "OrdenProd", "Orden", "LineaProduccion", "CodArticulo", "Nombre",
                                    "Estado", "Fecha", "DuracionPrevista_min"}
        ' Every header starts as "Provisional", which is the state GenerarOT searches for when
        ' deciding whether to reuse a work order. CInt rounds to the nearest integer with ties to
        ' even, so 150.5 minutes is stored as 150 and 151.5 as 152.
        Dim valores() As Object = {OT, OP, orden, lineaProduccion, codArticulo, nombre, "Provisional", fecha, CInt(duracion_min)}
        Dim r As Object = _StrP.OrdenesTrabajo.Nuevo(campos, valores)
        If r Is Nothing OrElse r.ToString = "" Then
            fLog.NuevaLinea("*** Error grabando la orden de trabajo: " & OT)
            Return False
        Else
            fLog.NuevaLinea("·Generada la orden de trabajo: " & OT & " - " & codArticulo & " " & nombre)
            Return True
        End If
    End Function
    ''' <summary>
    ''' Moves one plan line into ordenProd. It becomes line MAX(Linea)+1 there, or 1 in an empty
    ''' order, with Detalle 1 and a state taken from the target's prefix. Lines that OrdenProdPt
    ''' refuses to update show a message and return False. Order-origin lines also re-stamp their
    ''' order line with the new order and line. A failure there only warns, and True is still
    ''' returned.
    ''' </summary>
    Public Function CambiarCodigoDeOP(drPT As DataRow, ordenProd As String) As Boolean
        If _StrP.OrdenProdPt.PuedoActualizar(drPT) Then
        Else
            MsgBox("No puedo actualizar el elemento. Estado=" & drPT("Estado").ToString)
            Return False
        End If
        Dim linea = 0
        Dim ee = _DB.DimeValorCampo("SELECT MAX(Linea) FROM " & _StrP.OrdenProdPt.Tabla & " WHERE OrdenProd=" & _DB.SQL.PonComillas(ordenProd))
        If ee = "" Then
            linea = 1
        Else
            linea = CInt(ee) + 1
        End If
        Dim estado As __Core.__Empresa.__Produccion.__OrdenProdPt.Estados
        ' The target code must be at least three characters long, or Substring throws. "OPC"
        ' targets give OT_GENERADA, while "PTE" and anything else give Pendiente.
        If ordenProd.Substring(0, 3) = "PTE" Then
            estado = __Core.__Empresa.__Produccion.__OrdenProdPt.Estados.Pendiente
        ElseIf ordenProd.Substring(0, 3) = "OPC" Then
            estado = __Core.__Empresa.__Produccion.__OrdenProdPt.Estados.OT_GENERADA
        Else
            estado = __Core.__Empresa.__Produccion.__OrdenProdPt.Estados.Pendiente
        End If
        Dim cOPT As String = QuataVan.OrdenProdPt.DimeCodigo(drPT)
        If QuataVan.OrdenProdPt.Actualizar(cOPT, {"OrdenProd", "Linea", "Detalle", "Estado"}, {ordenProd, linea, 1, estado.ToString}, Nothing, "", False, False, False) Then
            If drPT("Origen").ToString = "Pedido" Then
                Dim codPedido As String = drPT("CodPedido").ToString
                Dim lineaPedido As Integer = A_Integer_O(drPT("LineaPedido"))
                If codPedido <> "" And codPedido <> "Prevision" Then
                    Dim sql As String = "UPDATE TB_ELEM_PEDIDO SET"
                    sql = sql & " OP_Codigo=" & _DB.SQL.PonComillas(ordenProd)
                    sql = sql & ",OP_Linea=" & linea.ToString
                    sql = sql & " WHERE COD_PEDIDO=" & _DB.SQL.PonComillas(codPedido)
                    sql = sql & " AND SIGES_NMLINEA=" & lineaPedido.ToString
                    If _DB.EjecutarSql(sql) Then
                        Return True
                    Else
                        MsgBox("Se ha creado la línea, pero hubo errores marcando el pedido: " & codPedido)
                        Return True
                    End If
                Else
                    Return True
                End If
            Else
                Return True
            End If
        End If
        Return False
    End Function
    Public Function GenerarLineaProduccionCorte(ordenProd As String, codArticulo As String, unidades As Integer, cajas As Decimal, peso_kg As Decimal,
                                      origen As String, destino As String, codPedido As String, lineaPedido As Integer, tipoCliente As String, cliente As String, centro As String, fecha As Date,
                                      udPed As Integer, cajasPed As Decimal, kgPed As Decimal,
                                      udPrev As Integer, cajasPrev As Decimal, kgPrev As Decimal,
                                      estado As __Core.__Empresa.__Produccion.__OrdenProdPt.Estados) As Boolean
        ' The last order and line number are kept between calls. A run of inserts into the same
        ' order counts up from the last number, and MAX(Linea) is read again so lines added to
        ' that order by other paths are not reused.
        Static _LineaProd_Ordentrabajo As Integer
        Static _LineaProd_ordenProd As String
        Dim linea As Integer
        Dim ee = _DB.DimeValorCampo("SELECT MAX(Linea) FROM " & _StrP.OrdenProdPt.Tabla & " WHERE OrdenProd=" & _DB.SQL.PonComillas(ordenProd))
        If _LineaProd_ordenProd = ordenProd Then
            linea = _LineaProd_Ordentrabajo + 1
            If ee <> "" AndAlso CInt(ee) >= linea Then linea = CInt(ee) + 1
        Else

            If ee = "" Then
                linea = 1
            Else
                linea = CInt(ee) + 1
            End If

        End If
        _LineaProd_ordenProd = ordenProd
        _LineaProd_Ordentrabajo = linea
        Dim campos() As String = {"OrdenProd", "Plantilla", "Fase", "Linea", "Detalle", "Orden", "Destino", "Origen", "Estado"}
        ' Every line created here goes into template "Corte", phase "1", detail 1, with Orden
        ' equal to its line number, so new lines list in creation order.
        Dim valores() = {ordenProd, "Corte", "1", linea, 1, linea, destino, origen, estado.ToString}
        Dim pales, palesPrev, palesPed As Decimal
        pales = Nothing
        palesPrev = Nothing
        palesPed = Nothing
        ' Boxes per pallet come from the customer and centre's article data when non-zero, and
        ' from the article otherwise. For example, 120 boxes at 40 per pallet give 3 pallets. With
        ' no figure the pallet values stay 0. An unknown article shows a message, but the line is
        ' still created without article, name or family.
        If codArticulo <> "" Then
            Dim sql As String = "SELECT A.NOMBRE,A.FAMILIA,COALESCE(NULLIF(AC.CAJAS_PALET,0),A.CAJAS_PALET) CAJAS_PALET"
            sql &= " FROM ARTICULOS A"
            sql &= " LEFT JOIN TB_DESCRIP_ARTICULOS2 AC ON AC.COD_TERCERO=" & cliente.SQL_EntreComillas("'") & " AND AC.COD_CENTRO=" & centro.SQL_EntreComillas("'") & " AND AC.COD_ARTICULO=A.COD_ARTICULO"
            sql &= " WHERE A.COD_ARTICULO=" & _DB.SQL.PonComillas(codArticulo)
            Dim dr As DataRow = _DB.DimeDataRow(sql)
            If dr Is Nothing Then
                MsgBox("Artículo no encontrado " & codArticulo)
            Else
                _DB.CV_Incrementar(campos, valores, "CodArticulo", codArticulo)
                _DB.CV_Incrementar(campos, valores, "Nombre", dr(0).ToString)
                _DB.CV_Incrementar(campos, valores, "Familia", dr(1).ToString)
                Dim cajasPalet As Integer = A_Integer_O(dr(2))
                If cajasPalet <> Nothing Then
                    pales = cajas / cajasPalet
                    palesPrev = cajasPrev / cajasPalet
                    palesPed = cajasPed / cajasPalet
                End If
            End If
        End If
        ' Each call adds one column and its value to the insert lists, so the insert carries the
        ' key fields above plus all the quantities, the order reference, the customer and the
        ' delivery date.
        _DB.CV_Incrementar(campos, valores, "Unidades", unidades)
        _DB.CV_Incrementar(campos, valores, "Cajas", cajas)
        _DB.CV_Incrementar(campos, valores, "Pales", pales)
        _DB.CV_Incrementar(campos, valores, "Peso_kg", peso_kg)
        _DB.CV_Incrementar(campos, valores, "UdPrevision", udPrev)
        _DB.CV_Incrementar(campos, valores, "CajasPrevision", cajasPrev)
        _DB.CV_Incrementar(campos, valores, "PalesPrevision", palesPrev)
        _DB.CV_Incrementar(campos, valores, "kgPrevision", kgPrev)
        _DB.CV_Incrementar(campos, valores, "UdPedido", udPed)
        _DB.CV_Incrementar(campos, valores, "CajasPedido", cajasPed)
        _DB.CV_Incrementar(campos, valores, "PalesPedido", palesPed)
        _DB.CV_Incrementar(campos, valores, "kgPedido", kgPed)
        _DB.CV_Incrementar(campos, valores, "CodPedido", codPedido)
        _DB.CV_Incrementar(campos, valores, "LineaPedido", lineaPedido)
        _DB.CV_Incrementar(campos, valores, "TipoCliente", tipoCliente)
        _DB.CV_Incrementar(campos, valores, "Cliente", cliente)
        _DB.CV_Incrementar(campos, valores, "Centro", centro)
        _DB.CV_Incrementar(campos, valores, "FechaEntrega", fecha)
        ' The flag is set on the shared OrdenProdPt object and stays set after this call.
        _StrP.OrdenProdPt.OmitirLogCrear = True
        Dim r As Object = _StrP.OrdenProdPt.Nuevo(campos, valores)
        If r Is Nothing Then Return False
        ' Returns False only when the insert gives Nothing. Otherwise the result of
        ' ActualizarPedido is returned, and that method always returns True.
        Return ActualizarPedido(ordenProd, linea, codPedido, lineaPedido)
    End Function
    ''' <summary>
    ''' Stamps the source order line with the production order and line that now carry it. It acts
    ''' only for a real order number (not empty and not "Prevision") with a non-zero line. A failed
    ''' update only shows a message, and the method always returns True.
    ''' </summary>
    Public Function ActualizarPedido(ordenProd As String, linea_OP As Integer, codPedido As String, lineaPedido As Integer) As Boolean
        If (codPedido <> "" AndAlso codPedido <> "Prevision") And
            lineaPedido <> 0 Then
            Dim sql As String = "UPDATE TB_ELEM_PEDIDO SET"
            sql = sql & " OP_Codigo=" & _DB.SQL.PonComillas(ordenProd)
            sql = sql & ",OP_Linea=" & linea_OP.ToString
            sql = sql & " WHERE COD_PEDIDO=" & _DB.SQL.PonComillas(codPedido)
            sql = sql & " AND SIGES_NMLINEA=" & lineaPedido.ToString
            If _DB.EjecutarSql(sql) Then
                Return True
            Else
                MsgBox("Se ha creado la línea, pero hubo errores marcando el pedido")
                Return True
            End If
        End If
        Return True 'No hay pedido
    End Function

End Class
