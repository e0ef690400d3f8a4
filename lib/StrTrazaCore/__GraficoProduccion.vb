Imports VALRITO.Data
Imports VALRITO.Types

Partial Public Class __Core
    Partial Public Class __Empresa
        Partial Public Class __Produccion

            ''' <summary>
            ''' A 24-hour timeline of the day's work orders drawn on a PictureBox: one bar per production line (Tiempo; also
            ''' Evolucion, the line of a packing station) or per delivery point (Proyecto), green for what is produced.
            ''' A click on a row shows its orders one by one; another click goes back.
            ''' </summary>
            Partial Public Class __GraficoProduccion

                Public Enum tiposGrafico
                    Evolucion
                    Tiempo
                    Proyecto
                    _CajasPorHoras
                    _CajasPorHorasPorPlataformas
                    Extrusion
                End Enum

                ''' <summary>
                ''' Read by the per-hour chart as well, where only the forced line filters the
                ''' boxes; a line picked by a click does not.
                ''' </summary>
                Private ReadOnly _db As IDb
                Private ReadOnly _pict As PictureBox
                Private ReadOnly _fuente As New Font("Courier New", 12)
                Private ReadOnly _fuentePeque As New Font("Courier New", 9)
                Private ReadOnly _lineaForzada As String
                Private _tipo As tiposGrafico
                ''' <summary>
                ''' Horizontal extent of the 24 hours and the height of one row. Dibujar sets them
                ''' on each paint, and FilaEn reads them to map a click to a row.
                ''' </summary>
                Private _x0, _x24, _altoLinea As Single
                ''' <summary>
                ''' Rows of the last paint (lines, or delivery points). Pulsar reads their first
                ''' column(s) to know what was clicked.
                ''' </summary>
                Private _filas As DataTable
                Private _linea As String
                Private _tipoCli, _cliente, _centro As String
                ''' <summary>
                ''' Y of the last mouse move over the picture. Click carries no position, so Pulsar
                ''' uses this value instead.
                ''' </summary>
                Private _raton As Integer

                ''' <summary>
                ''' Changing these properties does not redraw by itself; the new values are used on
                ''' the next paint, for example after Dibujar(Tipo).
                ''' </summary>
                Public Property fecha As Date
                Public Property filtroArticulo As String = ""

                ''' <summary>Linea: the line the chart is fixed to ("" for all).</summary>
                Public Sub New(Db As IDb, Pict As PictureBox, Fecha As Date, Tipo As tiposGrafico, Optional Linea As String = "")
                    _db = Db
                    _pict = Pict
                    Me.fecha = Fecha
                    _tipo = Tipo
                    ' _lineaForzada stays fixed for the chart's life, while _linea is the line
                    ' currently shown and changes with clicks.
                    _lineaForzada = Linea
                    _linea = Linea
                    _tipoCli = "" : _cliente = "" : _centro = ""
                    AddHandler _pict.Paint, AddressOf Pintar
                    AddHandler _pict.MouseMove, Sub(s, e) _raton = e.Y
                    AddHandler _pict.Click, AddressOf Pulsar
                End Sub

                ''' <summary>
                ''' True for every kind except Proyecto, including the two per-hour kinds, which
                ''' Pintar sends elsewhere before this is read.
                ''' </summary>
                Private ReadOnly Property PorLineas As Boolean
                    Get
                        Return _tipo <> tiposGrafico.Proyecto
                    End Get
                End Property

                ''' <summary>
                ''' True once a delivery point has been picked by a click in the Proyecto chart.
                ''' </summary>
                Private ReadOnly Property Detalle As Boolean
                    Get
                        Return _tipoCli <> "" OrElse _cliente <> "" OrElse _centro <> ""
                    End Get
                End Property

                ''' <summary>Draws the chart again (of the kind Tipo) with the date and filter now set.</summary>
                Public Function Dibujar(Tipo As tiposGrafico) As Boolean
                    If Tipo = tiposGrafico.Extrusion Then Throw New NotImplementedException()
                    _tipo = Tipo
                    ' Invalidate raises Paint, so Pintar runs the queries again with the current
                    ' date, filter and selection.
                    _pict.Invalidate()
                    Return True
                End Function

                Private Sub Pulsar(sender As Object, e As EventArgs)
                    Dim i = FilaEn(_raton)
                    If PorLineas Then
                        ' With a forced line, clicks change nothing. Otherwise the first click
                        ' picks the clicked row's line and the next click goes back to all lines.
                        If _lineaForzada <> "" Then
                        ElseIf _linea = "" Then
                            If i >= 0 Then _linea = DataRow_.GetValue_s(_filas.Rows(i)(0))
                        Else
                            _linea = ""
                        End If
                    ElseIf Detalle Then
                        _tipoCli = "" : _cliente = "" : _centro = ""
                    ElseIf i >= 0 Then
                        _tipoCli = DataRow_.GetValue_s(_filas.Rows(i)(0))
                        _cliente = DataRow_.GetValue_s(_filas.Rows(i)(1))
                        _centro = DataRow_.GetValue_s(_filas.Rows(i)(2))
                    End If
                    _pict.Invalidate()
                End Sub

                ''' <summary>The row (0-based) drawn at height Y, -1 for none.</summary>
                Private Function FilaEn(Y As Integer) As Integer
                    If _altoLinea = 0 OrElse _filas Is Nothing Then Return -1
                    ' Rows are drawn from 2 * _altoLinea down, so two bands are subtracted. For
                    ' example, Y = 130 with _altoLinea = 50 gives floor(2.6) - 2 = 0, the first
                    ' row. The mapping counts each row as one _altoLinea high.
                    Dim i = CInt(Math.Floor(Y / _altoLinea)) - 2
                    Return If(i >= 0 AndAlso i < _filas.Rows.Count, i, -1)
                End Function

                Private Sub Pintar(sender As Object, e As PaintEventArgs)
                    Dim g = e.Graphics
                    Try
                        g.Clear(Color.White)
                        If PorHoras Then
                            DibujarCajasPorHoras(g, _pict.ClientSize.Width, _pict.ClientSize.Height)
                        Else
                            Dibujar(g, _pict.ClientSize.Width, _pict.ClientSize.Height)
                        End If
                    Catch ex As Exception
                        g.DrawString(ex.Message, _fuentePeque, Brushes.Black, 0, 0)
                    End Try
                End Sub

                ''' <summary>rows of the lines (or delivery points), the hour scale, one bar per row, and now.</summary>
                Private Sub Dibujar(g As Graphics, Ancho As Single, Alto As Single)
                    ' 100 px on the left are kept for the row labels and 30 px on the right as a
                    ' margin.
                    _x0 = 100
                    _x24 = Ancho - 30
                    Dim sql As String
                    If PorLineas Then
                        sql = "SELECT DISTINCT PT.LineaProduccion FROM P_OrdenProdPT PT JOIN P_OrdenProd OP ON OP.OrdenProd=PT.OrdenProd WHERE OP.Fecha=" & _db.ToSql(fecha.Date)
                    Else
                        ' Resets any line picked while a line-based kind was shown, so the
                        ' delivery-point query is filtered only by the forced line.
                        _linea = _lineaForzada
                        sql = "SELECT PT.TipoCliente,PT.Cliente,PT.Centro,TC.HoraCarga FROM P_OrdenProdPT PT JOIN P_OrdenProd OP ON OP.OrdenProd=PT.OrdenProd" &
                              " LEFT JOIN TB_CENTROS TC ON TC.COD_TERCERO=PT.Cliente AND TC.COD_TIPO=PT.TipoCliente AND TC.Cod_CENTRO=PT.Centro" &
                              " WHERE PT.FechaEntrega=" & _db.ToSql(fecha.Date)
                    End If
                    If _linea <> "" Then sql &= " AND PT.LineaProduccion=" & _db.ToSql(_linea)
                    If _tipoCli <> "" Then sql &= " AND PT.TipoCliente=" & _db.ToSql(_tipoCli)
                    If _cliente <> "" Then sql &= " AND PT.Cliente=" & _db.ToSql(_cliente)
                    If _centro <> "" Then sql &= " AND PT.Centro=" & _db.ToSql(_centro)
                    If filtroArticulo <> "" Then sql &= _db.GetSqlFilter("PT", "CodArticulo", filtroArticulo, Type_.BasicDataTypes.StringType)
                    ' Lines come out once each through DISTINCT. Delivery points are deduplicated
                    ' by the GROUP BY and listed by their load time.
                    sql &= If(PorLineas, " ORDER BY PT.LineaProduccion", " GROUP BY PT.TipoCliente,PT.Cliente,PT.Centro,TC.HoraCarga ORDER BY TC.HoraCarga")
                    _filas = _db.GetDataTable(sql)
                    If _filas.Rows.Count = 0 Then
                        g.DrawString("No hay líneas en la fecha " & Format(fecha, "d"), _fuente, Brushes.Black, 0, 100)
                        Return
                    End If
                    ' Each row gets the space left after 100 px, with 2 extra rows for the scale,
                    ' capped at 50 px. For example, Alto 600 with 8 rows gives 500 / 10 = 50; Alto
                    ' 300 with 10 rows gives 200 / 12 ≈ 16.7.
                    _altoLinea = Math.Min(50, Math.Max(100, Alto - 100) / (_filas.Rows.Count + 2))
                    g.DrawLine(Pens.Black, _x0, _altoLinea, _x24, _altoLinea)
                    ' 25 ticks, from 0 to 24 hours, with each label half a row from the top.
                    For h = 0 To 24
                        Dim x = XHora(fecha.Date.AddHours(h))
                        g.DrawString(h.ToString(), _fuente, Brushes.Black, x, _altoLinea / 2)
                        g.DrawLine(Pens.Black, x, _altoLinea * 2 / 3, x, _altoLinea * 2 / 3 + _altoLinea / 4)
                    Next
                    ' Rows start below the hour scale, which takes the first two bands.
                    Dim y = 2 * _altoLinea
                    For Each fila As DataRow In _filas.Rows
                        If PorLineas Then
                            ' When a line is chosen, that line is drawn with each order on its own
                            ' row and its figures; otherwise each line is a single bar row.
                            y = DibujarFila(g, "PT.LineaProduccion=" & _db.ToSql(fila(0)) & " AND OP.Fecha=" & _db.ToSql(fecha.Date), DataRow_.GetValue_s(fila(0)), y, _linea <> "")
                        Else
                            ' A point's orders are only those delivered on the chart date whose
                            ' production order date is on or after that delivery date.
                            Dim cond = "PT.TipoCliente=" & _db.ToSql(fila(0)) & " AND PT.Cliente=" & _db.ToSql(fila(1)) & " AND PT.Centro=" & _db.ToSql(fila(2)) &
                                       " AND CAST(PT.FechaEntrega AS DATE)=" & _db.ToSql(fecha.Date) & " AND CAST(OP.Fecha AS DATE)>=CAST(PT.FechaEntrega AS DATE)"
                            Dim centro = " FROM TB_CENTROS WHERE COD_TIPO=" & _db.ToSql(fila(0)) & " AND COD_TERCERO=" & _db.ToSql(fila(1)) & " AND COD_CENTRO=" & _db.ToSql(fila(2))
                            ' In the detail the load time goes under the name, away from the figures of the orders.
                            If Detalle Then g.DrawString(_db.GetQueryValue_s("SELECT COALESCE(HORACARGA,'')" & centro), _fuentePeque, Brushes.Black, 50, y + 12)
                            ' The label uses the first 6 characters of the centre's name, plus "."
                            ' and the load time when not in the detail.
                            Dim nombre = _db.GetQueryValue_s("SELECT LEFT(NOMBRE,6)" & If(Detalle, "", "+'.'+COALESCE(HORACARGA,'')") & centro)
                            y = DibujarFila(g, cond, DataRow_.GetValue_s(fila(2)) & " " & nombre, y, Detalle)
                        End If
                    Next
                    ' The red line marks the current moment; it falls outside the 0–24 span when
                    ' the chart date is not today.
                    g.DrawLine(Pens.Red, XHora(Now), 0, XHora(Now), Alto)
                    Dim titulo = If(_linea <> "", "Linea:" & _linea & "   ", "") & If(filtroArticulo <> "", "Art:" & filtroArticulo, "")
                    If titulo <> "" Then g.DrawString(titulo, _fuente, Brushes.Black, 0, 0)
                End Sub

                Private Function XHora(Momento As Date) As Single
                    ' OLE Automation dates count days, so one day maps onto _x0.._x24. For
                    ' example, with _x0 = 100 and _x24 = 1000, 06:00 is 0.25 day and lands at 100
                    ' + 0.25 × 900 = 325.
                    Return CSng(_x0 + (Momento.ToOADate() - fecha.Date.ToOADate()) * (_x24 - _x0))
                End Function

                ''' <summary>
                ''' The orders of one row, each a bar from its planned start over its planned minutes (kg / kg per minute), green for the
                ''' share of units produced; with PorOrden each order on a row of its own with its figures. The height after the row.
                ''' </summary>
                Private Function DibujarFila(g As Graphics, Condicion As String, Rotulo As String, y As Single, PorOrden As Boolean) As Single
                    g.DrawString(Rotulo, _fuente, Brushes.Black, 0, y)
                    Dim sql = "SELECT PT.OrdenTrabajo, PT.CodArticulo, A.Nombre, MIN(PT.FechaPrevista) FechaPrevista, SUM(PT.Peso_kg / NULLIF(PT.kg_Minuto, 0)) Minutos," &
                              " SUM(PT.Unidades) Unidades, SUM(PT.UnidadesProd) UnidadesProd, CAST(PT.FechaEntrega AS DATE) FechaEntrega" &
                              " FROM P_OrdenProdPt PT JOIN P_OrdenProd OP ON OP.OrdenProd=PT.OrdenProd LEFT JOIN ARTICULOS A ON A.COD_ARTICULO=PT.CodArticulo" &
                              " WHERE " & Condicion & If(filtroArticulo <> "", _db.GetSqlFilter("PT", "CodArticulo", filtroArticulo, Type_.BasicDataTypes.StringType), "") &
                              " GROUP BY PT.OrdenTrabajo, PT.CodArticulo, A.Nombre, CAST(PT.FechaEntrega AS DATE) ORDER BY MIN(PT.FechaPrevista)"
                    ' Totals of units ordered and produced on the row. They include orders skipped
                    ' below for having no units or minutes.
                    Dim hechos = 0, total = 0
                    ' Bars are 20 px shorter than the row but never under 15 px.
                    Dim alto = Math.Max(15, _altoLinea - 20)
                    For Each f As DataRow In _db.GetDataTable(sql).Rows
                        Dim inicio = If(IsDate(f("FechaPrevista")), CDate(f("FechaPrevista")), fecha)
                        Dim minutos = DataRow_.GetValue_int(f("Minutos"))
                        Dim uds = DataRow_.GetValue_int(f("Unidades")), udsProd = DataRow_.GetValue_int(f("UnidadesProd"))
                        total += uds : hechos += udsProd
                        ' Minutos is null when kg_Minuto is 0 (NULLIF), so such orders get no bar;
                        ' neither do orders with no units.
                        If uds = 0 OrElse minutos = 0 Then Continue For
                        Dim x0 = XHora(inicio), x1 = XHora(inicio.AddMinutes(minutos))
                        Dim p = CSng(udsProd / uds)
                        ' The green share is capped at the bar's length. For example, 150 produced
                        ' of 100 gives p = 1.5, and the bar is all green.
                        Dim x2 = x0 + (x1 - x0) * Math.Min(1, p)
                        g.FillRectangle(Brushes.LightGreen, x0, y, x2 - x0, alto)
                        Dim mismoDia = IsDate(f("FechaEntrega")) AndAlso CDate(f("FechaEntrega")).Date = fecha.Date
                        ' The rest of the bar is orange when the delivery is on the chart date and
                        ' light blue otherwise; Math.Max keeps the width from going negative.
                        g.FillRectangle(If(mismoDia, Brushes.Orange, Brushes.LightBlue), x2, y, Math.Max(0, x1 - x2), alto)
                        g.DrawRectangle(Pens.Black, x0, y, x1 - x0, alto)
                        If PorOrden Then
                            g.DrawString(udsProd & " de " & uds & " (" & Format(p, "0.0%") & ")", _fuentePeque, Brushes.Black, _x0, y)
                            g.DrawString(DataRow_.GetValue_s(f("OrdenTrabajo")) & " - " & DataRow_.GetValue_s(f("CodArticulo")) & " " & DataRow_.GetValue_s(f("Nombre")), _fuentePeque, Brushes.Black, x1, y)
                            y += _altoLinea
                        End If
                    Next
                    ' Skipped when there are no units, which also avoids dividing by zero.
                    If PorOrden AndAlso total <> 0 Then
                        g.DrawString("TOTALES: " & hechos & " de " & total & " (" & Format(hechos / total, "0.0%") & ")", _fuente, Brushes.Black, _x0, y)
                        y += _altoLinea
                    End If
                    ' With PorOrden, y has already moved one row per order and totals line;
                    ' otherwise the whole row takes one height.
                    Return If(PorOrden, y, y + _altoLinea)
                End Function

            End Class

        End Class
    End Class
End Class
