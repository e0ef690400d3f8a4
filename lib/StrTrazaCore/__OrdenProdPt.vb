Imports VALRITO.Types

Partial Public Class __Core

    Partial Public Class __Empresa

        Partial Public Class __Produccion

            ' The product lines of the orders: their lists, their production line and resources, their order, and their detail
            ' (a line split in rows, one an article, by Detalle).
            Partial Public Class __OrdenProdPt

                Private Shared ReadOnly Cantidades As String() = {"Unidades", "Cajas", "Pales", "Peso_kg"}
                Private Shared ReadOnly Producidas As String() = {"UnidadesProd", "CajasProd", "PalesProd", "kgProd"}

                ''' <summary>The lines (alias P, whose customer and centre answer also as CodCliente, CodCentro) with their article (A) and order (OP), for a WHERE to follow.</summary>
                Public Function DimeSqlListaDetallePT() As String
                    Return "SELECT P.*,P.Peso_kg kg,A.NOMBRE NombreArticulo,A.Clase,A.Tipo_Articulo TipoArticulo,OP.Fecha FechaProduccion,OP.Estado EstadoOrden" &
                           " FROM (SELECT *,Cliente CodCliente,Centro CodCentro FROM " & Tabla & ") P LEFT JOIN ARTICULOS A ON A.COD_ARTICULO=P.CodArticulo LEFT JOIN P_OrdenProd OP ON OP.OrdenProd=P.OrdenProd"
                End Function

                ''' <summary>Whether the line may still be changed: it is not yet in production.</summary>
                Public Function PuedoActualizar(Fila As DataRow) As Boolean
                    Return __DimeEstadoDadoNombre(ValorCampo_s(DimeCodigo(Fila), "Estado")) < Estados.OT_EnProduccion
                End Function

                ''' <summary>
                ''' Puts the line on a production line: LineaProduccion, or its article's (LINEA_PR) when it starts with "~".
                ''' False, with the reason in Log, when the line can't be changed or there is no line to give it.
                ''' </summary>
                Public Function AsignarLineaProduccion(Fila As DataRow, LineaProduccion As String, Log As SW.FListaMensajes) As Boolean
                    Dim codigo = DimeCodigo(Fila)
                    Dim dr = DataRow(codigo)
                    If dr Is Nothing OrElse Not PuedoActualizar(dr) Then
                        Log?.NuevaLinea("No se puede cambiar la línea de producción de " & codigo)
                        Return False
                    End If
                    Dim linea = LineaProduccion
                    If linea.StartsWith("~") Then linea = _core.Empresa.Articulos.ValorCampo_s(DataRow_.GetValue_s(dr("CodArticulo")), "LINEA_PR")
                    If linea = "" Then
                        Log?.NuevaLinea("El artículo " & DataRow_.GetValue_s(dr("CodArticulo")) & " no tiene línea de producción (" & codigo & ")")
                        Return False
                    End If
                    Return Actualizar(codigo, {"LineaProduccion"}, {linea})
                End Function

                ''' <summary>Puts every line of the order that has no production line on its article's; how many got one.</summary>
                Public Function AsignarLineaProduccionDefecto(OrdenProd As String, Log As SW.FListaMensajes) As Integer
                    Dim n = 0
                    For Each fila As DataRow In DataTable("*", "OrdenProd=" & Db.ToSql(OrdenProd) & " AND COALESCE(LineaProduccion,'')=''", "Orden", False, True).Rows
                        If AsignarLineaProduccion(fila, "~OP", Log) Then n += 1
                    Next
                    Return n
                End Function

                ''' <summary>Gives the line the place Orden among its order's lines; the lines between move one place towards its old one.</summary>
                Public Function CambiarOrden(Codigo As String, Reducir As Boolean, Orden As Integer) As Boolean
                    Dim dr = DataRow(Codigo)
                    If dr Is Nothing Then Return False
                    Dim actual = DataRow_.GetValue_int(dr("Orden"))
                    If Orden < actual Then
                        Db.ExecuteWithParameters("UPDATE " & Tabla & " SET Orden=Orden+1 WHERE OrdenProd=@p0 AND Orden>=@p1 AND Orden<@p2", dr("OrdenProd"), Orden, actual)
                    ElseIf Orden > actual Then
                        Db.ExecuteWithParameters("UPDATE " & Tabla & " SET Orden=Orden-1 WHERE OrdenProd=@p0 AND Orden>@p1 AND Orden<=@p2", dr("OrdenProd"), actual, Orden)
                    End If
                    Return Actualizar(Codigo, {"Orden"}, {Orden})
                End Function

                ''' <summary>
                ''' Orders the lines that have no work order yet by the sequence of P_Ordenacion (the lowest Orden of the rules
                ''' whose customer type, customer, centre and article fit; an empty one fits all), after the lines that have one.
                ''' </summary>
                Public Function AplicarSecuenciaTipo(OrdenProd As String) As Boolean
                    Dim dt = Db.GetDataTableWithParameters("SELECT P.OrdenProd,P.Plantilla,P.Fase,P.Linea,P.Detalle,P.Orden,P.OrdenTrabajo," &
                        "(SELECT MIN(S.Orden) FROM P_Ordenacion S WHERE (S.TipoCliente IS NULL OR S.TipoCliente=P.TipoCliente) AND (S.Cliente IS NULL OR S.Cliente=P.Cliente)" &
                        " AND (S.Centro IS NULL OR S.Centro=P.Centro) AND (S.CodArticulo IS NULL OR S.CodArticulo=P.CodArticulo)) Secuencia" &
                        " FROM " & Tabla & " P WHERE P.OrdenProd=@p0", OrdenProd)
                    Dim filas = dt.Rows.Cast(Of DataRow)()
                    Dim n = filas.Where(Function(r) DataRow_.GetValue_s(r("OrdenTrabajo")) <> "").Select(Function(r) DataRow_.GetValue_int(r("Orden"))).DefaultIfEmpty(0).Max()
                    For Each r In filas.Where(Function(x) DataRow_.GetValue_s(x("OrdenTrabajo")) = "") _
                                       .OrderBy(Function(x) If(x("Secuencia") Is DBNull.Value, Integer.MaxValue, DataRow_.GetValue_int(x("Secuencia")))) _
                                       .ThenBy(Function(x) DataRow_.GetValue_int(x("Orden"))).ToList()
                        n += 1
                        If Not Actualizar(r, {"Orden"}, {n}) Then Return False
                    Next
                    Return True
                End Function

                ''' <summary>The code of a new detail of the line of Fila (the next Detalle).</summary>
                Private Function CodigoDetalleNuevo(Fila As DataRow) As String
                    Dim d = DataRow_.GetValue_int(Db.GetQueryValueWithParameters("SELECT MAX(Detalle) FROM " & Tabla & " WHERE OrdenProd=@p0 AND Plantilla=@p1 AND Fase=@p2 AND Linea=@p3",
                                                                                Fila("OrdenProd"), Fila("Plantilla"), Fila("Fase"), Fila("Linea")))
                    Return String.Join(",", Fila("OrdenProd"), Fila("Plantilla"), Fila("Fase"), Fila("Linea"), d + 1)
                End Function

                ''' <summary>
                ''' Splits the line: what is produced stays in it, what is still to produce goes to a new detail of the line
                ''' (same work order, nothing produced). The new detail's code, "" when there is no such line.
                ''' </summary>
                Public Function Dividir_PT(Codigo As String) As String
                    Dim dr = DataRow(Codigo)
                    If dr Is Nothing Then Return ""
                    Dim nuevo = CodigoDetalleNuevo(dr)
                    If Clonar(Codigo, nuevo) Is Nothing Then Return ""
                    Dim hecho = Producidas.Select(Function(c) DataRow_.GetValue_decimal(dr(c))).ToArray()
                    Dim resto = Cantidades.Select(Function(c, i) DataRow_.GetValue_decimal(dr(c)) - hecho(i)).ToArray()
                    Actualizar(nuevo, Cantidades.Concat(Producidas).ToArray(), resto.Cast(Of Object)().Concat({0, 0, 0, 0}.Cast(Of Object)()).ToArray())
                    Actualizar(Codigo, Cantidades, hecho.Cast(Of Object)().ToArray())
                    Return nuevo
                End Function

                ''' <summary>A copy of the line as a new detail still to produce, with no work order; its code ("" when there is no such line).</summary>
                Public Function Duplicar_PT(Codigo As String) As String
                    Dim dr = DataRow(Codigo)
                    If dr Is Nothing Then Return ""
                    Dim nuevo = CodigoDetalleNuevo(dr)
                    If Clonar(Codigo, nuevo) Is Nothing Then Return ""
                    Actualizar(nuevo, Producidas.Concat({"OrdenTrabajo", "Linea_OT", "Estado"}).ToArray(), {0, 0, 0, 0, "NULL", 0, Estados.Pendiente.ToString()})
                    Return nuevo
                End Function

                ''' <summary>Takes the articles off the line: its first detail stays, with no article or quantity; the others go.</summary>
                Public Function EliminarDetalle(OrdenProd As String, Plantilla As String, Fase As String, Linea As Integer) As Boolean
                    Dim w = " WHERE OrdenProd=@p0 AND Plantilla=@p1 AND Fase=@p2 AND Linea=@p3"
                    Dim primero = DataRow_.GetValue_int(Db.GetQueryValueWithParameters("SELECT MIN(Detalle) FROM " & Tabla & w, OrdenProd, Plantilla, Fase, Linea))
                    Db.ExecuteWithParameters("DELETE FROM " & Tabla & w & " AND Detalle>@p4", OrdenProd, Plantilla, Fase, Linea, primero)
                    Return Db.ExecuteWithParameters("UPDATE " & Tabla & " SET CodArticulo=NULL,Unidades=0,Cajas=0,Pales=0,Peso_kg=0,Lote=NULL,Destino=NULL,CodPedido=NULL," &
                                                    "LineaPedido=NULL,Cliente=NULL" & w & " AND Detalle=@p4", OrdenProd, Plantilla, Fase, Linea, primero) > 0
                End Function

                ''' <summary>
                ''' Puts the articles on the line, each with its units (weight: units by the article's PESO_MEDIO), lot and, when
                ''' given, destination, customer order and line, customer: the first in the line's detail that has no article yet,
                ''' the others as new details. Articles with no units are left out. False when there is no such line.
                ''' </summary>
                Public Function GenerarDetalle(OrdenProd As String, Plantilla As String, Fase As String, Linea As Integer, Articulos As String(), Unidades As Decimal(),
                                               Lotes As String(), Optional Destinos As String() = Nothing, Optional Pedidos As String() = Nothing,
                                               Optional LineasPedido As Integer() = Nothing, Optional Clientes As String() = Nothing) As Boolean
                    Dim filas = DataTable("*", "OrdenProd=" & Db.ToSql(OrdenProd) & " AND Plantilla=" & Db.ToSql(Plantilla) & " AND Fase=" & Db.ToSql(Fase) & " AND Linea=" & Linea, "Detalle", False, True)
                    If filas.Rows.Count = 0 Then Return False
                    Dim libre = filas.Rows.Cast(Of DataRow)().FirstOrDefault(Function(r) DataRow_.GetValue_s(r("CodArticulo")) = "")
                    For i = 0 To Articulos.Length - 1
                        If Unidades(i) = 0 Then Continue For
                        Dim art = _core.Empresa.Articulos.DataRow(Articulos(i))
                        Dim c As New List(Of String) From {"CodArticulo", "Nombre", "Unidades", "Peso_kg", "Lote"}
                        Dim v As New List(Of Object) From {Articulos(i), If(art Is Nothing, "NULL", art("NOMBRE")),
                                                           Unidades(i), Unidades(i) * If(art Is Nothing, 0D, DataRow_.GetValue_decimal(art("PESO_MEDIO"))), If(Lotes?(i), "")}
                        If Destinos IsNot Nothing Then c.AddRange({"Destino", "CodPedido", "LineaPedido", "Cliente"}) : v.AddRange({Destinos(i), Pedidos(i), LineasPedido(i), Clientes(i)})
                        Dim codigo As String
                        If libre IsNot Nothing Then
                            codigo = DimeCodigo(libre)
                            libre = Nothing
                        Else
                            codigo = CodigoDetalleNuevo(filas.Rows(0))
                            If Clonar(DimeCodigo(filas.Rows(0)), codigo) Is Nothing Then Return False
                            c.AddRange(Producidas) : v.AddRange({0, 0, 0, 0})
                        End If
                        If Not Actualizar(codigo, c.ToArray(), v.ToArray()) Then Return False
                    Next
                    Return True
                End Function

            End Class

        End Class

    End Class

End Class
