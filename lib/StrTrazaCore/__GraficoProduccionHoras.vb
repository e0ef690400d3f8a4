Imports VALRITO.Data
Imports VALRITO.Types

Partial Public Class __Core
    Partial Public Class __Empresa
        Partial Public Class __Produccion

            ''' <summary>The boxes produced each hour of the day (_CajasPorHoras: by line; _CajasPorHorasPorPlataformas: by delivery point).</summary>
            Partial Public Class __GraficoProduccion

                ''' <summary>
                ''' Groups take colours by their index mod 8, so a ninth group repeats the first
                ''' colour.
                ''' </summary>
                Private Shared ReadOnly Colores As Brush() = {Brushes.SteelBlue, Brushes.Orange, Brushes.SeaGreen, Brushes.IndianRed, Brushes.MediumPurple, Brushes.Goldenrod, Brushes.Teal, Brushes.SlateGray}

                Private ReadOnly Property PorHoras As Boolean
                    Get
                        Return _tipo = tiposGrafico._CajasPorHoras OrElse _tipo = tiposGrafico._CajasPorHorasPorPlataformas
                    End Get
                End Property

                ''' <summary>One column an hour, the boxes packed (the line's production, not waste) for the day's orders stacked by line (or delivery point), and the legend with their totals.</summary>
                Private Sub DibujarCajasPorHoras(g As Graphics, Ancho As Single, Alto As Single)
                    ' Grouping is by the delivery point's centre name or by production line; empty
                    ' values are grouped together as "".
                    Dim grupo = If(_tipo = tiposGrafico._CajasPorHorasPorPlataformas, "COALESCE(P.NOMBRE_CENTRO,'')", "COALESCE(E.LineaProduccion,'')")
                    ' Only finished-product records count, by the hour of their production date on
                    ' the chart day, and only those tied to a production order.
                    Dim sql = "SELECT " & grupo & " Grupo, DATEPART(HOUR, E.FECHA_PROD) Hora, SUM(E.NUM_BULTOS) Cajas FROM ELEM_RECEPCION E JOIN P_OrdenProd OP ON OP.OrdenProd=E.OpOrigen" &
                              " LEFT JOIN TB_PEDIDOS P ON P.COD_PEDIDO=E.COD_PEDIDO_VENTA WHERE E.TipoRegistro='ProductoTerminado' AND CAST(E.FECHA_PROD AS DATE)=" & _db.ToSql(fecha.Date)
                    If _lineaForzada <> "" Then sql &= " AND E.LineaProduccion=" & _db.ToSql(_lineaForzada)
                    If filtroArticulo <> "" Then sql &= _db.GetSqlFilter("E", "COD_ARTICULO", filtroArticulo, Type_.BasicDataTypes.StringType)
                    Dim filas = _db.GetDataTable(sql & " GROUP BY " & grupo & ", DATEPART(HOUR, E.FECHA_PROD)").Rows.Cast(Of DataRow)().ToArray()
                    If filas.Length = 0 Then
                        g.DrawString("No hay producción en la fecha " & Format(fecha, "d"), _fuente, Brushes.Black, 0, 100)
                        Return
                    End If
                    Dim grupos = filas.Select(Function(r) DataRow_.GetValue_s(r("Grupo"))).Distinct().OrderBy(Function(x) x).ToList()
                    ' Sums the boxes of one group in one hour from the fetched rows; it gives 0
                    ' when there are none.
                    Dim cajas = Function(h As Integer, gr As String) filas.Where(Function(r) DataRow_.GetValue_int(r("Hora")) = h AndAlso DataRow_.GetValue_s(r("Grupo")) = gr).Sum(Function(r) DataRow_.GetValue_int(r("Cajas")))
                    ' The tallest hour's stack sets the scale, with at least 1 so the division
                    ' below cannot be by zero.
                    Dim maximo = Math.Max(1, Enumerable.Range(0, 24).Max(Function(h) grupos.Sum(Function(gr) cajas(h, gr))))
                    ' Baseline 30 px above the bottom; the top of the scale sits 20 px per group
                    ' below the legend. For example, Ancho 1000 gives columns of (1000 - 60) / 24
                    ' ≈ 39.2 px.
                    Dim x0 = 50.0F, y0 = Alto - 30, arriba = 30 + 20 * grupos.Count, columna = (Ancho - x0 - 10) / 24
                    For i = 0 To grupos.Count - 1
                        Dim gr = grupos(i)
                        g.FillRectangle(Colores(i Mod Colores.Length), 0, 5 + 20 * i, 15, 15)
                        ' Groups with an empty value are shown as "(sin)", each with its boxes for
                        ' the whole day.
                        g.DrawString(If(gr = "", "(sin)", gr) & ": " & filas.Where(Function(r) DataRow_.GetValue_s(r("Grupo")) = gr).Sum(Function(r) DataRow_.GetValue_int(r("Cajas"))) & " cajas", _fuentePeque, Brushes.Black, 20, 5 + 20 * i)
                    Next
                    g.DrawLine(Pens.Black, x0, y0, Ancho - 10, y0)
                    g.DrawString(maximo.ToString(), _fuentePeque, Brushes.Black, 0, arriba)
                    For h = 0 To 23
                        Dim x = x0 + h * columna, y = y0
                        g.DrawString(h.ToString(), _fuentePeque, Brushes.Black, x + columna / 4, y0 + 5)
                        For i = 0 To grupos.Count - 1
                            ' Height is in proportion to maximo. For example, y0 = 570, arriba =
                            ' 90 and maximo = 200 make 50 boxes 480 × 50 / 200 = 120 px.
                            Dim barra = (y0 - arriba) * cajas(h, grupos(i)) / maximo
                            ' Each group's segment is stacked above the previous one, in legend
                            ' order.
                            y -= barra
                            g.FillRectangle(Colores(i Mod Colores.Length), x + 2, y, columna - 4, barra)
                        Next
                        ' The hour's total is written above its stack only when the hour has
                        ' boxes.
                        If y < y0 Then g.DrawString(CStr(grupos.Sum(Function(gr) cajas(h, gr))), _fuentePeque, Brushes.Black, x + 2, y - 15)
                    Next
                End Sub

            End Class

        End Class
    End Class
End Class
