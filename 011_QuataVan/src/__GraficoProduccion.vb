' Draws a one-day production timeline on a PictureBox and lets the user drill into it with the
' mouse. The chart has one row per production line (orders produced that day) or one row per
' customer center (orders delivered that day), under a 0–24 h axis. The Paint handler calls
' Dibujar(Graphics), which loads the rows, draws the axis and has DibujarLinea or
' DibujarPlataforma draw each row's bars. MouseMove maps the pointer to a row in _puntoRaton, and
' Click turns that row into a filter and invalidates the box. Drawing and hit-testing share
' _altoLinea, _nLineas and _dtLineas, so hit-testing only finds rows after a paint has filled
' them.
Imports System.Drawing.Drawing2D
Imports SL.Dibujo
Imports SW
Imports StrExtensiones

Public Class __GraficoProduccion

    ''' <summary>
    ''' Chooses what a chart row is. Line mode queries by production date (OP.Fecha), platform mode
    ''' by delivery date (PT.FechaEntrega).
    ''' </summary>
    Public Enum tiposGrafico As Integer
        porLineaProduccion = 0
        porPlataforma = 1
    End Enum

    ''' <summary>
    ''' Describes the row under the mouse pointer. Click reads it to set the drill-down filter.
    ''' </summary>
    Public Structure puntos
        Public x As Single
        Public y As Single
        Public indiceLinea As Integer
        Public lineaProduccion As String
        Public tipoCliente As String
        Public cliente As String
        Public centro As String
    End Structure
    ''' <summary>
    ''' Article filter, added to every query through DimeFiltroSucesivo with ";" as the separator,
    ''' and shown in the header when not empty.
    ''' </summary>
    Public Property filtroArticulo As String

    Private _db As __DB
    Private _tipoGrafico As tiposGrafico
    Private _fuente As New Font("Courier New", 12)
    Private _fuentePeque As New Font("Courier New", 9)
    ''' <summary>
    ''' X of 00:00 and of 24:00 on the time axis. Dibujar sets them to 100 and to the surface width
    ''' minus 30.
    ''' </summary>
    Private _X0 As Single
    Private _X24 As Single
    ''' <summary>
    ''' Rows of the chart. In line mode column 0 is the line; in platform mode columns 0–2 are
    ''' customer type, customer and center. LineaEnCota and CentroEnCota read these columns by
    ''' position.
    ''' </summary>
    Private _dtLineas As DataTable
    Private _nLineas As Integer
    ''' <summary>
    ''' Height of one row in pixels, set by CalcAltoLinea. It stays 0 until the first draw, and the
    ''' hit-test functions return "" while it is 0.
    ''' </summary>
    Private _altoLinea As Single
    Private _pict1 As PictureBox
    Private _img As Image
    ''' <summary>
    ''' True when the next paint must query the rows again. Dibujar(tipo) sets it and MouseMove
    ''' clears it.
    ''' </summary>
    Private _recalcular As Boolean
    ''' <summary>
    ''' Line currently drilled into ("" means none). _lineaProduccionForzada is the line fixed by
    ''' the constructor, which a click cannot clear.
    ''' </summary>
    Private _lineaProduccion As String
    Private _lineaProduccionForzada As String
    ''' <summary>
    ''' Customer type, customer and center of the drilled-into platform row. All three are empty
    ''' when no row is selected, and Click sets or clears them together.
    ''' </summary>
    Private _tipoCli As String
    Private _Cliente As String
    Private _Centro As String
    Private _ancho As Single
    Private _alto As Single
    ''' <summary>
    ''' Makes only the first paint clear the surface to white.
    ''' </summary>
    Private _borrar As Boolean
    Private _puntoRaton As puntos

    ''' <summary>
    ''' Passing lineaProduccion_ fixes the chart to that line from the start, and Click then ignores
    ''' clicks in line mode. The handlers hook the chart into the PictureBox's Paint, MouseMove and
    ''' Click events.
    ''' </summary>
    Public Sub New(db_ As __DB, pict1_ As PictureBox, fecha_ As Date, tipo_ As tiposGrafico, Optional ByVal lineaProduccion_ As String = "")

        _db = db_
        _tipoGrafico = tipo_
        fecha = fecha_
        _pict1 = pict1_
        _lineaProduccionForzada = lineaProduccion_
        _lineaProduccion = lineaProduccion_
        AddHandler _pict1.Paint, AddressOf Pict1_Paint
        AddHandler _pict1.MouseMove, AddressOf Pict1_MouseMove
        AddHandler _pict1.Click, AddressOf Pict1_Click
        _borrar = True
    End Sub

    Public Property fecha As Date

    ''' <summary>
    ''' If drawing throws, the exception text is painted at the top-left so the error does not
    ''' escape the Paint event.
    ''' </summary>
    Private Sub Pict1_Paint(sender As Object, e As PaintEventArgs)
        Try
            If _borrar Then
                e.Graphics.Clear(Color.White)
                _borrar = False
            End If
            Dibujar(e.Graphics)
        Catch ex As Exception
            Using fuenteError As New Font("Courier New", 8)
                e.Graphics.DrawString(ex.ToString, fuenteError, Brushes.Black, New PointF(0, 0))
            End Using
        End Try
    End Sub


    ''' <summary>
    ''' Toggles drill-down. With no filter, the row under the pointer becomes the filter; with a
    ''' filter, a click clears it. A forced line is never changed. Any exception is swallowed.
    ''' </summary>
    Private Sub Pict1_Click(sender As Object, e As EventArgs)
        Try
            If _tipoGrafico = tiposGrafico.porLineaProduccion Then
                If _lineaProduccionForzada <> "" Then
                ElseIf _lineaProduccion = "" Then
                    _lineaProduccion = _puntoRaton.lineaProduccion
                Else
                    _lineaProduccion = ""
                End If
            Else
                ' Platform mode sets or clears all three keys together, so a single non-empty key
                ' is enough for the next click to clear the filter.
                If _Centro = "" And _tipoCli = "" And _Cliente = "" Then
                    _Centro = _puntoRaton.centro
                    _tipoCli = _puntoRaton.tipoCliente
                    _Cliente = _puntoRaton.cliente
                Else
                    _Centro = ""
                    _tipoCli = ""
                    _Cliente = ""
                End If
            End If
            ' Asks for a full recalculation, because the filter changes the SQL of every query.
            Dibujar(_tipoGrafico)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only records which row is under the pointer and repaints when it changes. In line mode
    ''' tracking stops once a line is selected, so the stored line stays the selected one.
    ''' </summary>
    Private Sub Pict1_MouseMove(sender As Object, e As MouseEventArgs)
        Try
            Select Case _tipoGrafico
                Case tiposGrafico.porLineaProduccion
                    If _lineaProduccion = "" Then
                        Dim lineaAnterior As String = _puntoRaton.lineaProduccion
                        _puntoRaton.x = e.X
                        _puntoRaton.y = e.Y
                        ' Row index and line name come from the pointer's Y through LineaEnCota.
                        ' Moving within the same row causes no repaint.
                        _puntoRaton.lineaProduccion = LineaEnCota(_puntoRaton.y, _puntoRaton.indiceLinea)
                        If _puntoRaton.lineaProduccion <> lineaAnterior Then
                            _recalcular = False
                            _pict1.Invalidate()
                        End If
                    End If
                Case tiposGrafico.porPlataforma
                    Dim tipoclienteAnterior As String = _puntoRaton.tipoCliente
                    Dim clienteAnterior As String = _puntoRaton.cliente
                    Dim centroAnterior As String = _puntoRaton.centro
                    _puntoRaton.x = e.X
                    _puntoRaton.y = e.Y
                    ' CentroEnCota writes the customer type and customer straight into _puntoRaton
                    ' through ByRef, and returns the center.
                    _puntoRaton.centro = CentroEnCota(_puntoRaton.y, _puntoRaton.indiceLinea, _puntoRaton.tipoCliente, _puntoRaton.cliente)
                    If _puntoRaton.tipoCliente <> tipoclienteAnterior OrElse _puntoRaton.cliente <> clienteAnterior OrElse _puntoRaton.centro <> centroAnterior Then
                        _recalcular = False
                        _pict1.Invalidate()
                    End If
            End Select

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Requests a redraw in the given mode. The real work happens in the next Paint through
    ''' Dibujar(Graphics). It always returns True.
    ''' </summary>
    Public Function Dibujar(tipo As tiposGrafico) As Boolean
        _recalcular = True
        If _tipoGrafico <> tipo Then
            _tipoGrafico = tipo
        End If
        _pict1.Invalidate()
        Return True
    End Function

    ''' <summary>
    ''' Row height is the smaller of 50 and (height − 100) / (nLineas + 2). The two extra slots
    ''' leave room for the axis row. Example: height 600 and 18 rows give 500 / 20 = 25. Height 80
    ''' gives a negative value, so 100 is used instead, and 0 rows give 100 / 2 = 50. Callers may
    ''' call it again for a drill-down, which changes the row height seen by later hit-tests.
    ''' </summary>
    Private Function CalcAltoLinea(nLineas As Integer) As Boolean
        _altoLinea = 50
        Dim alto As Single = _alto - 100
        If alto < 0 Then alto = 100
        Dim altoPorLinea As Single = alto / (nLineas + 2)
        If altoPorLinea < _altoLinea Then _altoLinea = altoPorLinea
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the whole chart on the given Graphics when a recalculation was requested or no
    ''' image is stored. Otherwise it reuses _img. In both cases the header with the active filters
    ''' is drawn last.
    ''' </summary>
    Public Function Dibujar(gr As Graphics) As Boolean

        Dim vista As New __Vista("Planta", __Vista.TiposVista.VistaPlanta, 0, 0)
        vista.EscalaX = 1
        vista.EscalaZ = 1
        Dim d As New __Dibujo(gr, vista, __Dibujo.Dispositivos.Pantalla)
        d.fuenteDefecto = _fuente
        ' The size comes from the clip bounds, so row heights and the time axis scale with the
        ' area being painted.
        _ancho = d.superficie.ClipBounds.Width
        _alto = d.superficie.ClipBounds.Height
        Dim sql As String
        Dim campos As String
        If _recalcular OrElse _img Is Nothing Then

            _X0 = 100
            _X24 = _ancho - 30

            If _tipoGrafico = tiposGrafico.porLineaProduccion Then
                campos = "PT.LineaProduccion"
            Else 'tipoGrafico.porPlataforma
                ' The column order here must match the fila(0..2) reads in Dibujar and
                ' CentroEnCota. Platform mode also resets the line filter to the forced line.
                campos = "PT.TipoCliente,PT.Cliente,PT.Centro,TC.HoraCarga"
                _puntoRaton.lineaProduccion = _lineaProduccionForzada
                _lineaProduccion = _lineaProduccionForzada
            End If

            sql = "SELECT distinct " & campos & " FROM P_OrdenProdPT PT"
            sql += " JOIN P_OrdenProd OP ON OP.OrdenProd=PT.OrdenProd"

            If _tipoGrafico = tiposGrafico.porLineaProduccion Then
                sql += " WHERE OP.Fecha=" & _db.SQL.A_Fecha(_fecha)
            Else
                ' Left join so a center with no TB_CENTROS entry still gets a row, with a null
                ' HoraCarga.
                sql += " LEFT JOIN TB_CENTROS TC ON TC.COD_TERCERO=PT.Cliente AND TC.COD_TIPO=PT.TipoCliente AND TC.Cod_CENTRO=Pt.Centro "
                sql += " WHERE PT.FechaEntrega=" & _db.SQL.A_Fecha(_fecha)
            End If

            If _lineaProduccion <> "" Then sql += " AND PT.LineaProduccion=" & _db.SQL.PonComillas(_lineaProduccion)
            If _tipoCli <> "" Then sql += " AND PT.TipoCliente=" & _db.SQL.PonComillas(_tipoCli)
            If _Cliente <> "" Then sql += " AND PT.Cliente=" & _db.SQL.PonComillas(_Cliente)
            If _Centro <> "" Then sql += " AND PT.Centro=" & _db.SQL.PonComillas(_Centro)

            If filtroArticulo <> "" Then
                sql += _db.SQL.DimeFiltroSucesivo("PT", "CodArticulo", filtroArticulo, , , ";")
            End If

            If _tipoGrafico = tiposGrafico.porLineaProduccion Then
                sql += " ORDER BY " & campos
            Else
                ' Grouping by the same columns removes duplicates, and ordering by HoraCarga lists
                ' centers by load hour.
                sql += " GROUP BY PT.TipoCliente,PT.Cliente,PT.Centro,TC.HoraCarga"
                sql += " ORDER BY TC.HORACARGA "
            End If

            _dtLineas = _db.DataTable(sql)
            If _dtLineas Is Nothing OrElse _dtLineas.Rows.Count = 0 Then
                d.Texto("No hay líneas en la fecha " & Format(_fecha, "d"), 0, 100)
            Else
                _nLineas = _dtLineas.Rows.Count

                ' Row height depends on the number of rows, so it must be set before the axis line
                ' and any row is drawn.
                CalcAltoLinea(_nLineas)

                d.Linea(_X0, _altoLinea, _X24, _altoLinea)

                Dim h As Integer = 0
                ' Draws 25 ticks (0 to 24). Hour 24 uses 23:59:59, a time CDate can parse in place
                ' of 24:00, so the last tick falls almost exactly on _X24.
                For h = 0 To 24
                    Dim t As String
                    If h = 24 Then
                        t = " 23:59:59"
                    Else
                        t = " " & Format(h, "") & ":00"
                    End If
                    Dim xHora As Single = x_Hora(CDate(Format(_fecha, "d") & t))
                    d.Texto(Format(h, ""), xHora, _altoLinea / 2)
                    d.LineaR(xHora, _altoLinea * 2 / 3, 0, _altoLinea / 4)
                Next

                Dim indiceBarra As Integer = 0
                For Each fila As DataRow In _dtLineas.Rows
                    ' Numbering starts at 1, so the first row is at CotaLinea(1) = 2 × _altoLinea,
                    ' just under the axis that sits at _altoLinea.
                    indiceBarra += 1

                    If _tipoGrafico = tiposGrafico.porLineaProduccion Then
                        DibujarLinea(d, fila(0).ToString, indiceBarra)
                    Else
                        DibujarPlataforma(d, fila(0).ToString, fila(1).ToString, fila(2).ToString, indiceBarra)
                    End If
                Next
                ' Red vertical line at the current time. It falls outside the axis when _fecha is
                ' not today.
                Dim x As Single = x_Hora(Now)

                d.LineaR(x, 0, 0, _alto, Pens.Red)
            End If
        Else
            _pict1.Image = _img
        End If
        d.superficie = gr

        If _lineaProduccion <> "" OrElse filtroArticulo <> "" Then
            Dim texto = ""
            If _lineaProduccion <> "" Then
                texto += "Linea:" & _lineaProduccion & "   "
            End If
            If filtroArticulo <> "" Then
                texto += "Art:" & filtroArticulo
            End If
            d.Texto(texto, 0, 0)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Maps a date-time linearly, one day across the axis width: x = _X0 + (days since _fecha) ×
    ''' (_X24 − _X0). Example: _X0 = 100 and _X24 = 970 put 12:00 on _fecha at 100 + 0.5 × 870 =
    ''' 535. Times on other days fall outside the axis.
    ''' </summary>
    Private Function x_Hora(fechaHora As Date) As Single
        Dim anchoReal As Single = _X24 - _X0
        Return CSng(_X0 + ((fechaHora.ToOADate - _fecha.ToOADate) * anchoReal))
    End Function

    ''' <summary>
    ''' Top Y of a row. Row 1 is at 2 × _altoLinea because the slot at _altoLinea holds the axis.
    ''' </summary>
    Private Function CotaLinea(indiceLinea As Integer) As Single
        Return ((indiceLinea + 1) * _altoLinea)
    End Function

    ''' <summary>
    ''' Inverse of CotaLinea: index = floor(y / _altoLinea) − 1. Example: with _altoLinea 50, y =
    ''' 130 gives 2 − 1 = 1, which is _dtLineas row 0. y = 60 gives 0, which is the axis, so the
    ''' result is "" and the index is reset to 0.
    ''' </summary>
    Private Function LineaEnCota(cota As Single, Optional ByRef indiceLinea As Integer = 0) As String
        If _altoLinea = 0 Then Return ""
        indiceLinea = CInt(Math.Floor(cota / _altoLinea) - 1)

        If indiceLinea > 0 AndAlso indiceLinea <= _nLineas Then
            Return _dtLineas.Rows(indiceLinea - 1)(0).ToString
        End If
        indiceLinea = 0
        Return ""
    End Function

    ''' <summary>
    ''' Same hit-test as LineaEnCota, but for platform rows. The customer type and customer are
    ''' returned through ByRef and the center as the result. Outside the rows only the index is
    ''' reset.
    ''' </summary>
    Private Function CentroEnCota(cota As Single, Optional ByRef indiceLinea As Integer = 0, Optional ByRef tipoCliente As String = "", Optional ByRef cliente As String = "") As String
        If _altoLinea = 0 Then Return ""
        indiceLinea = CInt(Math.Floor(cota / _altoLinea) - 1)

        If indiceLinea > 0 AndAlso indiceLinea <= _nLineas Then
            tipoCliente = _dtLineas.Rows(indiceLinea - 1)(0).ToString
            cliente = _dtLineas.Rows(indiceLinea - 1)(1).ToString
            Return _dtLineas.Rows(indiceLinea - 1)(2).ToString
        End If
        indiceLinea = 0
        Return ""
    End Function

    ''' <summary>
    ''' Draws one center row: a label, then one bar per work order delivered on _fecha. The bar
    ''' starts at the earliest planned time and spans the summed minutes. Green covers the share
    ''' UnidadesProd / Unidades, red the rest. When a center is drilled into, each order gets its
    ''' own row with text, and totals follow.
    ''' </summary>
    Private Function DibujarPlataforma(d As __Dibujo, tipoCliente As String, cliente As String, centro As String, indiceBarra As Integer) As Boolean
        Dim y As Single = CotaLinea(indiceBarra)

        Try
            Dim sql As String
            Dim Dr As DataTable
            Dim nombreCentro As String

            ' Drilled-in view shows the code with a 6-character name and, underneath, the load
            ' hour. The normal view puts name and load hour in one label.
            If _tipoCli <> "" OrElse _Cliente <> "" OrElse _Centro <> "" Then
                nombreCentro = _db.DimeValorCampo("SELECT LEFT(NOMBRE,6) FROM TB_CENTROS WHERE COD_TIPO=" & _db.SQL.PonComillas(tipoCliente) & " AND COD_TERCERO=" & _db.SQL.PonComillas(cliente) & " AND COD_CENTRO=" & _db.SQL.PonComillas(centro))
                d.Texto(centro & " " & nombreCentro, 0, y)
                nombreCentro = _db.DimeValorCampo("SELECT COALESCE(HORACARGA,'') FROM TB_CENTROS WHERE COD_TIPO=" & _db.SQL.PonComillas(tipoCliente) & " AND COD_TERCERO=" & _db.SQL.PonComillas(cliente) & " AND COD_CENTRO=" & _db.SQL.PonComillas(centro))
                d.Texto(nombreCentro, 50, y + 12)
            Else
                nombreCentro = _db.DimeValorCampo("SELECT LEFT(NOMBRE,6)+'.'+COALESCE(HORACARGA,'') FROM TB_CENTROS WHERE COD_TIPO=" & _db.SQL.PonComillas(tipoCliente) & " AND COD_TERCERO=" & _db.SQL.PonComillas(cliente) & " AND COD_CENTRO=" & _db.SQL.PonComillas(centro))
                d.Texto(centro & " " & nombreCentro, 0, y)
            End If

            sql = "SELECT PT.OrdenTrabajo,PT.CodArticulo,A.Nombre"
            ' NULLIF turns a zero kg_Minuto into NULL, so the division gives NULL instead of a
            ' divide-by-zero error.
            sql += ",MIN(PT.FECHAPREVISTA),SUM(PT.Peso_kg/NULLIF(PT.kg_Minuto,0)) Minutos"
            sql += ",SUM(PT.Unidades) Unidades,SUM(PT.UnidadesProd) UnidadesProd"
            sql += ",PT.LineaProduccion"
            sql += " FROM P_OrdenProdPt PT"
            sql += " JOIN P_OrdenProd OP ON OP.OrdenProd =PT.OrdenProd"
            sql += " LEFT JOIN ARTICULOS A ON A.COD_ARTICULO=PT.CodArticulo "

            ' Keeps only orders whose production date is on or after the delivery date.
            sql += " WHERE CAST(PT.FechaEntrega AS DATE)=" & _db.SQL.A_Fecha(_fecha) & " AND CAST(OP.Fecha as date)>=CAST(PT.FechaEntrega AS DATE)"

            If filtroArticulo <> "" Then
                sql += _db.SQL.DimeFiltroSucesivo("PT", "Codarticulo", filtroArticulo, , , ";")
            End If

            If _lineaProduccion <> "" Then sql += " And PT.LineaProduccion =" & _db.SQL.PonComillas(_lineaProduccion)
            If tipoCliente <> "" Then sql += " And PT.TipoCliente =" & _db.SQL.PonComillas(tipoCliente)
            If cliente <> "" Then sql += " And PT.Cliente =" & _db.SQL.PonComillas(cliente)
            If centro <> "" Then sql += " And PT.Centro =" & _db.SQL.PonComillas(centro)

            sql += " GROUP BY PT.OrdenTrabajo,PT.CodArticulo,A.Nombre,PT.LineaProduccion"
            sql += " ORDER BY MIN(PT.FECHAPREVISTA)"

            Dr = _db.DataTable(sql)
            If Dr Is Nothing OrElse Dr.Rows.Count = 0 Then Return True

            ' Five extra slots leave room for the totals and the center name under the order rows.
            ' This changes _altoLinea for the rest of the drawing and for later hit-tests.
            If _tipoCli <> "" OrElse _Cliente <> "" OrElse _Centro <> "" Then CalcAltoLinea(Dr.Rows.Count + 5)

            Dim totMinutos As Integer = 0
            Dim totTotMinutos As Integer = 0

            For Each fila As DataRow In Dr.Rows
                Dim ordenTrabajo As String = fila(0).ToString
                Dim cod_Articulo As String = fila(1).ToString
                Dim Nombre As String = fila(2).ToString
                Dim FechaPrevista As Date
                If IsDate(fila(3)) Then
                    FechaPrevista = fila(3)
                Else
                    FechaPrevista = fecha
                End If
                ' Column 4 is the duration in minutes. The values named totalMinutos and
                ' minutosHechos come from columns 5 and 6, the summed Unidades and UnidadesProd.
                Dim minutos As Integer = A_Integer_O(fila(4))
                Dim totalMinutos As Integer = A_Integer_O(fila(5))
                Dim minutosHechos As Integer = A_Integer_O(fila(6))
                Dim LineaProduccion As String = fila(7).ToString

                totTotMinutos += totalMinutos
                totMinutos += minutosHechos
                ' Orders with zero units draw nothing, which also keeps the division below from
                ' dividing by zero.
                If totalMinutos = 0 Then Continue For

                Dim x0 As Single = x_Hora(FechaPrevista)
                Dim x00 As Single
                Dim fec1 As Date = DateAdd(DateInterval.Minute, CDbl(minutos), FechaPrevista)
                x00 = x_Hora(fec1)

                ' Example: 30 of 120 units gives p = 0.25, so green fills the first quarter of the
                ' bar.
                Dim p As Single = minutosHechos / totalMinutos

                Dim xp As Single = x0 + ((x00 - x0) * p)

                ' Bar height is at least 15 px even when rows are very small.
                d.Rectangulo(x0, y, x00, y + Math.Max(15, _altoLinea - 20), Pens.Black)
                d.RellenaRectangulo(x0, y, xp, y + Math.Max(15, _altoLinea - 20), Brushes.Green)
                d.RellenaRectangulo(xp, y, x00, y + Math.Max(15, _altoLinea - 20), Brushes.Red)
                If _tipoCli <> "" OrElse _Cliente <> "" OrElse _Centro <> "" Then
                    d.Texto(Format(minutosHechos, "") & " de " & Format(totalMinutos, "") & " (" & Format(p, "0.0%") & ")", _X0 + 20, y, , _fuentePeque)
                    d.Texto(ordenTrabajo & "-" & LineaProduccion & "-" & cod_Articulo & " " & Nombre, x00, y, , _fuentePeque)
                    ' Only the drilled-in view moves to a new row per order. Otherwise every bar
                    ' of the center shares one row.
                    y += _altoLinea
                End If
            Next
            If _tipoCli <> "" OrElse _Cliente <> "" OrElse _Centro <> "" Then
                If totTotMinutos <> 0 Then
                    Dim p As Single = totMinutos / totTotMinutos
                    d.Texto("TOTALES: " & Format(totMinutos, "") & " de " & Format(totTotMinutos, "") & " (" & Format(p, "0.0%") & ")", _X0, y, ,
                            _fuente)
                    nombreCentro = _db.DimeValorCampo("SELECT NOMBRE FROM TB_CENTROS WHERE COD_TIPO=" & _db.SQL.PonComillas(_tipoCli) &
                                                      " AND COD_TERCERO=" & _db.SQL.PonComillas(_Cliente) & " AND COD_CENTRO=" & _db.SQL.PonComillas(_Centro))
                    y += _altoLinea
                    d.Texto(nombreCentro, _X0, y, , _fuente)
                End If
            End If
            Return True
        Catch ex As Exception
            d.Texto(ex.ToString, 0, y)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Draws one production line row with a bar per (work order, article, delivery date, planned
    ''' time) group. When this line is drilled into, rows are split by work order, with progress
    ''' text per order and a grand total.
    ''' </summary>
    Private Function DibujarLinea(d As __Dibujo, lineaProd As String, indiceLinea As Integer) As Boolean
        Dim y As Single = CotaLinea(indiceLinea)

        Try
            Dim sql As String
            Dim Dr As DataTable

            ' Counts runs of consecutive equal work orders in planned-time order. For example A,
            ' A, B, A gives 3. Row height is resized to fit that many rows before anything is
            ' drawn.
            If _lineaProduccion <> "" Then
                sql = "Select PT.OrdenTrabajo, PT.CodArticulo, A.Nombre"
                sql += ", PT.FechaPrevista, SUM(PT.Peso_kg / NULLIF(PT.kg_Minuto, 0)) Minutos"
                sql += ", SUM(PT.Unidades) Unidades, SUM(PT.UnidadesProd) UnidadesProd"
                sql += ",CAST(PT.FechaEntrega AS DATE) FechaEntrega"
                sql += " From P_OrdenProdPt PT"
                sql += " Join P_OrdenProd OP On OP.OrdenProd =PT.OrdenProd"
                sql += " Left JOIN ARTICULOS A On A.COD_ARTICULO=PT.CodArticulo "
                sql += " WHERE OP.FECHA=" & _db.SQL.A_Fecha(_fecha)

                sql += " And PT.LineaProduccion =" & _db.SQL.PonComillas(lineaProd)

                sql += " GROUP BY PT.OrdenTrabajo, PT.CodArticulo, a.nOMBRE,CAST(PT.FechaEntrega AS DATE),PT.FechaPrevista"
                sql += " ORDER BY PT.FechaPrevista"

                Dr = _db.DataTable(sql)
                Dim trabajoAnterior As String = ""
                If Dr Is Nothing OrElse Dr.Rows.Count = 0 Then
                Else
                    Dim numeroLineas As Integer = 1
                    For Each fila2 As DataRow In Dr.Rows
                        Dim ordenTrabajo As String = fila2(0).ToString
                        If ordenTrabajo <> trabajoAnterior And trabajoAnterior <> "" Then
                            numeroLineas += 1
                        End If
                        trabajoAnterior = ordenTrabajo
                    Next
                    CalcAltoLinea(numeroLineas)
                End If
            End If

            d.Texto(lineaProd, 0, y)

            ' The query repeats the sizing query above. Columns: 0 order, 1 article, 2 name, 3
            ' planned time, 4 minutes, 5 units, 6 units produced, 7 delivery date.
            sql = "Select PT.OrdenTrabajo, PT.CodArticulo, A.Nombre"
            sql += ", PT.FechaPrevista, SUM(PT.Peso_kg / NULLIF(PT.kg_Minuto, 0)) Minutos"
            sql += ", SUM(PT.Unidades) Unidades, SUM(PT.UnidadesProd) UnidadesProd"
            sql += ",CAST(PT.FechaEntrega AS DATE) FechaEntrega"
            sql += " From P_OrdenProdPt PT"
            sql += " Join P_OrdenProd OP On OP.OrdenProd =PT.OrdenProd"
            sql += " Left JOIN ARTICULOS A On A.COD_ARTICULO=PT.CodArticulo "
            sql += " WHERE OP.FECHA=" & _db.SQL.A_Fecha(_fecha)

            sql += " And PT.LineaProduccion =" & _db.SQL.PonComillas(lineaProd)

            sql += " GROUP BY PT.OrdenTrabajo, PT.CodArticulo, a.nOMBRE,CAST(PT.FechaEntrega AS DATE),PT.FechaPrevista"
            sql += " ORDER BY PT.FechaPrevista"

            Dr = _db.DataTable(sql)
            If Dr Is Nothing OrElse Dr.Rows.Count = 0 Then Return True

            Dim TotTrabajoHecho As Integer = 0
            Dim TotTrabajo As Integer = 0
            Dim ultimoTrabajo As String = ""
            Dim trabajoHecho As Integer = 0
            Dim trabajo As Integer = 0
            Dim ultimoCodart As String = ""
            Dim ultimoNombre As String = ""
            Dim xInicio As Single = -1

            For Each fila As DataRow In Dr.Rows
                Dim ordenTrabajo As String = fila(0).ToString

                ' When the work order changes in the drilled-in view, the finished order's
                ' progress and label are written and drawing moves down one row. xInicio places
                ' the label at that order's first bar.
                If ordenTrabajo <> ultimoTrabajo And ultimoTrabajo <> "" Then
                    If _lineaProduccion <> "" AndAlso trabajo <> 0 Then
                        Dim p As Single = trabajoHecho / trabajo
                        d.Texto(Format(trabajoHecho, "") & " de " & Format(trabajo, "") & " (" & Format(p, "0.0%") & ")", _X0, y, , _fuentePeque)
                        d.Texto(ultimoTrabajo & " - " & ultimoCodart & " " & ultimoNombre, xInicio, y, , _fuentePeque)
                        xInicio = -1
                        y += _altoLinea
                        trabajoHecho = 0
                        trabajo = 0
                    End If
                End If

                Dim cod_Articulo As String = fila(1).ToString
                Dim Nombre As String = fila(2).ToString
                Dim FechaPrevista As Date
                If IsDate(fila(3)) Then
                    FechaPrevista = fila(3)
                Else
                    FechaPrevista = fecha
                End If
                Dim minutos As Integer = A_Integer_O(fila(4))
                Dim totalMinutos As Integer = A_Integer_O(fila(5))
                Dim minutosHechos As Integer = A_Integer_O(fila(6))
                Dim fechaEntrega As Date
                If IsDate(fila(7)) Then
                    fechaEntrega = fila(7)
                Else
                    fechaEntrega = _fecha
                End If

                trabajoHecho += minutosHechos
                trabajo += totalMinutos
                TotTrabajoHecho += minutosHechos
                TotTrabajo += totalMinutos

                Dim x0 As Single = x_Hora(FechaPrevista)
                If xInicio = -1 Then xInicio = x0
                If minutos <> 0 Then
                    Dim fec1 As Date = DateAdd(DateInterval.Minute, CDbl(minutos), FechaPrevista)
                    Dim x1 As Single = x_Hora(fec1)
                    ' A bar is drawn only when its duration is non-zero. A zero unit total gives 0
                    ' % done instead of dividing by zero.
                    Dim p As Single = If(totalMinutos <> 0, minutosHechos / totalMinutos, 0)

                    Dim x2 As Single = x0 + ((x1 - x0) * p)

                    d.RellenaRectangulo(x0, y, x2, y + _altoLinea - 20, Brushes.LightGreen)
                    ' The pending part is orange when the delivery date is the chart day and light
                    ' blue otherwise. The comparison works on whole dates because the SQL casts
                    ' FechaEntrega to DATE.
                    If fechaEntrega = _fecha Then
                        d.RellenaRectangulo(x2, y, x1, y + _altoLinea - 20, Brushes.Orange)
                    Else
                        d.RellenaRectangulo(x2, y, x1, y + _altoLinea - 20, Brushes.LightBlue)
                    End If
                End If
                ultimoTrabajo = ordenTrabajo
                ultimoCodart = cod_Articulo
                ultimoNombre = Nombre
            Next
            ' Flushes the last order, since the loop only writes an order's text when the next
            ' order begins.
            If ultimoTrabajo <> "" Then
                If _lineaProduccion <> "" AndAlso trabajo <> 0 Then
                    Dim p As Single = trabajoHecho / trabajo
                    d.Texto(Format(trabajoHecho, "") & " de " & Format(trabajo, "") & " (" & Format(p, "0.0%") & ")", _X0, y, , _fuentePeque)
                    d.Texto(ultimoTrabajo & " - " & ultimoCodart & " " & ultimoNombre, xInicio, y, , _fuentePeque)
                    xInicio = -1
                    y += _altoLinea
                End If
            End If
            ' Grand total over every group of the line, including groups whose bars were skipped
            ' for zero minutes.
            If _lineaProduccion <> "" Then
                If TotTrabajo <> 0 Then
                    Dim p As Single = TotTrabajoHecho / TotTrabajo
                    d.Texto("TOTALES: " & Format(TotTrabajoHecho, "") & " de " & Format(TotTrabajo, "") & " (" & Format(p, "0.0%") & ")", _X0, y, ,
                            _fuente)
                End If
            End If
            Return True
        Catch ex As Exception
            d.Texto(ex.ToString, 0, y)
            Return False
        End Try
    End Function

End Class
