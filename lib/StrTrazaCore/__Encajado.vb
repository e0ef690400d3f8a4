Imports System.Text.RegularExpressions
Imports VALRITO.Data
Imports VALRITO.Types

' Packing: the pallets a packing line makes by hand or with its robot (ELEM_RECEPCION, counted on the order's product
' line), their labels, the lots queued to the Bizerba labellers, and the box labels read on the line (GS1 codes).
Partial Public Class __Core
    Partial Public Class __Empresa

        Partial Public Class __ProduccionElementos

            ''' <summary>The first element of the pallet Codigo (its code, COD_PALET) and, in Ids, all of them (ID first); "" when it has none.</summary>
            Public Function IdDadoPale(Codigo As String, Optional b As Boolean = False, Optional Tipo As __ProduccionAgrupaciones.TipoAgrupaciones = __ProduccionAgrupaciones.TipoAgrupaciones.Palet,
                                       Optional ByRef Ids As DataTable = Nothing) As String
                Ids = Db.GetDataTableWithParameters("SELECT ID, COD_ARTICULO, NumCajas, NumUnidades, Lote2 FROM " & Tabla & " WHERE COD_PALET=@p0 ORDER BY ID", Codigo)
                Return If(Ids.Rows.Count = 0, "", Ids.Rows(0)(0).ToString())
            End Function

            ''' <summary>Puts the element (or every element of the pallet) Id at the location; Mensaje says why not when there is none.</summary>
            Public Function CambiarUbicacion(Id As String, Ubicacion As String, Optional b As Boolean = False, Optional ByRef Mensaje As String = "",
                                             Optional s1 As String = "", Optional s2 As String = "") As Boolean
                If Db.ExecuteWithParameters("UPDATE " & Tabla & " SET COD_UBICACION=@p0 WHERE ID=@p1 OR COD_PALET=@p1", Ubicacion, Id) > 0 Then Return True
                Mensaje = "No existe el elemento o palet " & Id
                Return False
            End Function

            ''' <summary>Whether a pallet of the article with so many boxes is labelled by hand: when they don't make a full pallet of it.</summary>
            Public Function EnfardadoSacarEtiquetaManual(CodArticulo As String, Cajas As Integer) As Boolean
                Return Cajas < _core.Empresa.Articulos.ValorCampo_int(CodArticulo, "CAJAS_PALET")
            End Function

        End Class

        Partial Public Class __Producto

            ''' <summary>
            ''' The product line of the order for the work order, article and customer order (the first of them); Nothing when
            ''' there is none.
            ''' </summary>
            Private Function LineaPT(OrdenProd As String, OrdenTrabajo As String, CodArticulo As String, CodPedido As String, Optional LineaProduccion As String = "") As DataRow
                Return _core.Db.GetDataTableWithParameters("SELECT * FROM P_OrdenProdPt WHERE OrdenProd=@p0 AND OrdenTrabajo=@p1 AND CodArticulo=@p2 AND COALESCE(CodPedido,'')=@p3" &
                                                           " AND (@p4='' OR LineaProduccion=@p4) AND FechaAnulacion IS NULL ORDER BY Orden",
                                                           OrdenProd, OrdenTrabajo, CodArticulo, If(CodPedido, ""), If(LineaProduccion, "")).Rows.Cast(Of DataRow)().FirstOrDefault()
            End Function

            ''' <summary>The condition (SQL) of the product lines of the order being packed; "" when the order has none.</summary>
            Public Function DimeCondicionPT(OrdenProd As String, OrdenTrabajo As String, Art As DefArticulo, Exp As DefExpedicion, LineaProduccion As String) As String
                If LineaPT(OrdenProd, OrdenTrabajo, Art.codArticulo, Exp.codPedido, LineaProduccion) Is Nothing Then Return ""
                Dim db = _core.Db
                Return "OrdenProd=" & db.ToSql(OrdenProd) & " AND OrdenTrabajo=" & db.ToSql(OrdenTrabajo) & " AND CodArticulo=" & db.ToSql(Art.codArticulo) &
                       " AND COALESCE(CodPedido,'')=" & db.ToSql(If(Exp.codPedido, "")) & If(LineaProduccion = "", "", " AND LineaProduccion=" & db.ToSql(LineaProduccion))
            End Function

            ''' <summary>
            ''' A new pallet of the packing line: one element a lot (their boxes, the units of full boxes, the last lot the rest),
            ''' under the code SSCC (when empty it gets the line's next pallet code, ended by the wrapping recipe NumEnfardado),
            ''' packed on Fecha, at Ubicacion, for the order. A manual pallet is labelled (and counted on the order) at once, a
            ''' robot's when it finishes, with the boxes it ends with. Its elements' IDs; Nothing when one could not be written.
            ''' </summary>
            Public Function NuevoPaletCYE(LineaProduccion As String, Fecha As Date, Exp As DefExpedicion, Art As DefArticulo, Cajas As Integer, Unidades As Integer,
                                          OrdenProd As String, OrdenTrabajo As String, Lotes As String(), CajasLote As Integer(), Ubicacion As String, Manual As Boolean,
                                          NumEnfardado As String, ByRef SSCC As String, b As Boolean, n As Integer) As String()
                If SSCC = "" Then
                    ' 8, the line's two digits, its five-digit "CE" counter and the recipe: C21's 42nd pallet of recipe 021 is 82100042021.
                    Dim linea = Format(CInt("0" & New String(LineaProduccion.Where(AddressOf Char.IsDigit).ToArray())), "00")
                    SSCC = "8" & linea & Format(_core.Empresa.Contadores.DimeNumero("CE", linea), "00000") & NumEnfardado
                End If
                Dim pt = LineaPT(OrdenProd, OrdenTrabajo, Art.codArticulo, Exp.codPedido)
                Dim ids As New List(Of String), resto = Unidades
                For i = 0 To Lotes.Length - 1
                    Dim uds = If(i = Lotes.Length - 1, resto, Math.Min(resto, CajasLote(i) * Art.udCaja))
                    resto -= uds
                    Dim id = NuevoElemento(SSCC, LineaProduccion, Fecha, Exp, Art, If(i = 0, 1, 0), CajasLote(i), uds, OrdenProd, OrdenTrabajo, Lotes(i), Ubicacion, pt)
                    If id = "" Then Return Nothing
                    ids.Add(id)
                Next
                If Manual Then EtiquetarPaletCYE(If(ids.Count > 1, SSCC, ids(0)), Exp, Art, Cajas, Unidades, OrdenProd, OrdenTrabajo, SSCC)
                Return ids.ToArray()
            End Function

            ''' <summary>An element of the pallet Palet for another lot of it (no pallet of its own); its ID.</summary>
            Public Function GrabarRegistroPaletParcialCYE(Palet As String, LineaProduccion As String, Fecha As Date, Exp As DefExpedicion, Art As DefArticulo, n As Integer,
                                                          Cajas As Integer, Unidades As Integer, OrdenProd As String, OrdenTrabajo As String, Lote As String,
                                                          Ubicacion As String, b As Boolean) As String
                Return NuevoElemento(Palet, LineaProduccion, Fecha, Exp, Art, 0, Cajas, Unidades, OrdenProd, OrdenTrabajo, Lote, Ubicacion,
                                     LineaPT(OrdenProd, OrdenTrabajo, Art.codArticulo, Exp.codPedido))
            End Function

            Private Function NuevoElemento(Palet As String, Linea As String, Fecha As Date, Exp As DefExpedicion, Art As DefArticulo, Palets As Integer, Cajas As Integer,
                                           Unidades As Integer, OrdenProd As String, OrdenTrabajo As String, Lote As String, Ubicacion As String, Pt As DataRow) As String
                Dim tara = CalculaTara(Art, Palets, Cajas, Unidades)
                Dim logistica As New __Logistica(_core, __Produccion.__TiposRegistros.tiposRegistro.ProductoTerminado, Art.codArticulo,
                                                 CDec(CalculaPesoNeto(Art, Unidades)) + tara, Palets, Cajas, False, Unidades) With {.Tara = tara}
                Return _core.Empresa.ProduccionElementos.Nuevo_PT(logistica, Date.Now, Fecha, 0, Lote, Lote, Ubicacion, "",
                    {"COD_PALET", "OpOrigen", "OtOrigen", "ParteOrigen", "ParteDestino", "LineaProduccion", "COD_PEDIDO_VENTA", "LIN_PEDIDO", "COD_CLIENTE"},
                    {Palet, OrdenProd, OrdenTrabajo, OrdenProd, OrdenTrabajo, Linea, If(Exp.codPedido, ""), If(Pt Is Nothing, "NULL", Pt("LineaPedido")), If(Exp.codCliente, "")})
            End Function

            ''' <summary>
            ''' The pallet is made: its boxes, units and weight count as produced on the order's product line (a label printed again,
            ''' with no order, counts nothing), and its label is printed at the line's label printer: of the element Id, or of the
            ''' whole pallet when Id is its code (several lots); UltimoIdEtiquetado remembers it.
            ''' </summary>
            Public Function EtiquetarPaletCYE(Id As String, Exp As DefExpedicion, Art As DefArticulo, Cajas As Integer, Unidades As Integer, OrdenProd As String,
                                              OrdenTrabajo As String, Palet As String) As Boolean
                Dim pt = LineaPT(OrdenProd, OrdenTrabajo, Art.codArticulo, Exp.codPedido)
                If pt IsNot Nothing Then
                    _core.Db.ExecuteWithParameters("UPDATE P_OrdenProdPt SET UnidadesProd=COALESCE(UnidadesProd,0)+@p0, CajasProd=COALESCE(CajasProd,0)+@p1," &
                                                   " PalesProd=COALESCE(PalesProd,0)+1, kgProd=COALESCE(kgProd,0)+@p2 WHERE OrdenProd=@p3 AND Plantilla=@p4 AND Fase=@p5 AND Linea=@p6 AND Detalle=@p7",
                                                   Unidades, Cajas, CDec(CalculaPesoNeto(Art, Unidades)), pt("OrdenProd"), pt("Plantilla"), pt("Fase"), pt("Linea"), pt("Detalle"))
                End If
                Dim ok = If(_core.Empresa.ProduccionElementos.Existe(Id), _core.Empresa.ProduccionElementos.EnviarEtiqueta("", Id, "ZEBRA", _info),
                            _core.Empresa.ProduccionAgrupaciones.SacarEtiquetaAgrupacion(Id, If(Exp.codPedido, ""), False))
                If ok Then UltimoIdEtiquetado = Id
                Return ok
            End Function

            ''' <summary>Prints the label of the element or pallet Id again.</summary>
            Public Function EnviarEtiqueta(Id As String, EstadoConservacion As String, s As String) As Boolean
                If Id = "" Then Return False
                Return EtiquetarPaletCYE(Id, New DefExpedicion, New DefArticulo, 0, 0, "", "", "")
            End Function

        End Class

        Partial Public Class __Produccion

            Partial Public Class __OrdenProdPt

                ''' <summary>The work order OrdenTrabajo of the order is being packed: its product lines with their work order generated are now in production. Whether it has any.</summary>
                Public Function ComprobarOrden(OrdenProd As String, OrdenTrabajo As String) As Boolean
                    Db.ExecuteWithParameters("UPDATE P_OrdenProdPt SET Estado=@p0 WHERE OrdenProd=@p1 AND OrdenTrabajo=@p2 AND Estado=@p3",
                                             Estados.OT_EnProduccion.ToString(), OrdenProd, OrdenTrabajo, Estados.OT_GENERADA.ToString())
                    Return DataRow_.GetValue_int(Db.GetQueryValueWithParameters("SELECT COUNT(*) FROM P_OrdenProdPt WHERE OrdenProd=@p0 AND OrdenTrabajo=@p1", OrdenProd, OrdenTrabajo)) > 0
                End Function

                ''' <summary>
                ''' The customer orders of the work order's product lines (of the line and article when given), in their order, with
                ''' their order line, customer and delivery point names, order and delivery date.
                ''' </summary>
                Private Function Pedidos(OrdenProd As String, OrdenTrabajo As String, LineaProduccion As String, CodArticulo As String, VerFinalizados As Boolean) As DataRow()
                    Return Db.GetDataTableWithParameters("SELECT PT.CodPedido, PT.LineaPedido, PT.Orden, PT.FechaEntrega, P.NOMBRE_TERCERO, P.NOMBRE_CENTRO FROM P_OrdenProdPt PT" &
                        " LEFT JOIN TB_PEDIDOS P ON P.COD_PEDIDO=PT.CodPedido WHERE PT.OrdenProd=@p0 AND PT.OrdenTrabajo=@p1 AND COALESCE(PT.CodPedido,'')<>''" &
                        " AND (@p2='' OR PT.LineaProduccion=@p2) AND (@p3='' OR PT.CodArticulo=@p3) AND PT.FechaAnulacion IS NULL" &
                        " AND (@p4=1 OR COALESCE(PT.Estado,'') NOT IN (@p5,@p6)) ORDER BY PT.Orden, PT.FechaEntrega",
                        OrdenProd, OrdenTrabajo, If(LineaProduccion, ""), If(CodArticulo, ""), If(VerFinalizados, 1, 0),
                        Estados.Finalizada.ToString(), Estados.TERMINADO_ROTO.ToString()).Rows.Cast(Of DataRow)().ToArray()
                End Function

                Private Shared Function Pedido(r As DataRow, ByRef LineaPedido As Integer, ByRef Nombre As String, ByRef Nombre2 As String, ByRef Calle As String, ByRef Orden As Integer) As String
                    If r Is Nothing Then Return ""
                    LineaPedido = DataRow_.GetValue_int(r("LineaPedido"))
                    Nombre = DataRow_.GetValue_s(r("NOMBRE_TERCERO"))
                    Nombre2 = DataRow_.GetValue_s(r("NOMBRE_CENTRO"))
                    Calle = ""
                    Orden = DataRow_.GetValue_int(r("Orden"))
                    Return DataRow_.GetValue_s(r("CodPedido"))
                End Function

                ''' <summary>The first customer order of the work order still to finish ("" when none is left); the others get its line, names and order.</summary>
                Public Function DimePedidoOT_Activa(OrdenProd As String, OrdenTrabajo As String, LineaProduccion As String, CodArticulo As String, ByRef LineaPedido As Integer,
                                                    ByRef Nombre As String, ByRef Nombre2 As String, ByRef Calle As String, ByRef Orden As Integer) As String
                    Return Pedido(Pedidos(OrdenProd, OrdenTrabajo, LineaProduccion, CodArticulo, False).FirstOrDefault(), LineaPedido, Nombre, Nombre2, Calle, Orden)
                End Function

                ''' <summary>The customer order after (or before, Anterior) the one in place Orden, the finished ones too when VerFinalizados; "" when there is none.</summary>
                Public Function DimePedidoOT_Siguiente(OrdenProd As String, OrdenTrabajo As String, Orden As Integer, Anterior As Boolean, LineaProduccion As String,
                                                       ByRef FechaEntrega As String, ByRef LineaPedido As Integer, ByRef Nombre As String, ByRef Nombre2 As String,
                                                       ByRef Calle As String, ByRef OrdenNuevo As Integer, VerFinalizados As Boolean) As String
                    Dim filas = Pedidos(OrdenProd, OrdenTrabajo, LineaProduccion, "", VerFinalizados)
                    Dim r = If(Anterior, filas.LastOrDefault(Function(f) DataRow_.GetValue_int(f("Orden")) < Orden), filas.FirstOrDefault(Function(f) DataRow_.GetValue_int(f("Orden")) > Orden))
                    If r IsNot Nothing Then FechaEntrega = DataRow_.GetValue_s(r("FechaEntrega"))
                    Return Pedido(r, LineaPedido, Nombre, Nombre2, Calle, OrdenNuevo)
                End Function

            End Class

            Partial Public Class __Lotes

                ''' <summary>
                ''' The traceability data of the lot with this number (its latest): article, dates (packed: its latest label queued
                ''' to the labellers, else the lot's date), countries and registers; only the lot when there is none.
                ''' </summary>
                Public Function DimeDatosTrazabilidad(Lote As String) As DatosTrazabilidad
                    Dim d As New DatosTrazabilidad With {.Lote = If(Lote, "")}
                    Dim r = Db.GetDataTableWithParameters("SELECT L.*, (SELECT MAX(E.FechaEnvasado) FROM P_LotesEncolados E WHERE E.IdLote=L.IdLote AND E.FechaAnulacion IS NULL) FechaEnvasado" &
                                                          " FROM P_Lotes L WHERE L.Lote=@p0 AND L.FechaAnulacion IS NULL ORDER BY L.IdLote DESC", d.Lote).Rows.Cast(Of DataRow)().FirstOrDefault()
                    If r Is Nothing Then Return d
                    Dim fecha = Function(c As String) If(IsDate(r(c)), CDate(r(c)), Date.MinValue)
                    d.CodArtFinal = DataRow_.GetValue_s(r("CodArtFinal"))
                    d.FechaProd = fecha("Fecha")
                    d.FechaEnv = If(IsDate(r("FechaEnvasado")), fecha("FechaEnvasado"), d.FechaProd.Date)
                    d.FechaMatanza = fecha("FechaMat")
                    d.Halal = DataRow_.GetValue_bool(r("Halal"))
                    d.PaisOrigen = DataRow_.GetValue_s(r("PaisOri"))
                    d.PaisCrianza = DataRow_.GetValue_s(r("PaisCri"))
                    d.PaisSacrificio = DataRow_.GetValue_s(r("PaisMat"))
                    d.PaisDespiece = DataRow_.GetValue_s(r("PaisDes"))
                    d.NrsMatadero = DataRow_.GetValue_s(r("NrsMat"))
                    d.NrsDespiece = DataRow_.GetValue_s(r("NrsDes"))
                    Return d
                End Function

                ''' <summary>
                ''' The lots queued to the Bizerba labellers of the lines: each a lot with its article, price and packing date, sent
                ''' as a file to the folder the labeller polls (P_Maquinas.ArchivoDatos of the line's "Etiquetadora"), which the
                ''' labeller takes away. File: a header line and the values, separated by ";".
                ''' </summary>
                Partial Public Class __LotesEncolados

                    ''' <summary>
                    ''' Queues to the labeller of LineaReal the lot of the witness label Testigo (read from it when empty) for the
                    ''' article, priced for the customer of the order: a new queued lot sent to the labeller. Its id; 0 when cancelled
                    ''' or the witness has no lot.
                    ''' </summary>
                    Public Function EncolarLote(LineaPlan As String, LineaReal As String, Testigo As String, CodPedido As String, CodArticulo As String) As Integer
                        If Testigo = "" AndAlso Not SW.Util.StrInputBox("Lea el testigo del lote del artículo " & CodArticulo, Testigo) Then Return 0
                        Dim lote = Db.GetDataTableWithParameters("SELECT IdLote, Lote FROM P_Lotes WHERE Testigo=@p0 AND FechaAnulacion IS NULL ORDER BY IdLote DESC",
                                                                 Testigo).Rows.Cast(Of DataRow)().FirstOrDefault()
                        If lote Is Nothing Then
                            _core.Utilidades.W_Ko("El testigo " & Testigo & " no es de ningún lote")
                            Return 0
                        End If
                        Dim exp = New __Producto(_core, Nothing).Expedicion(CodPedido, 0)
                        Dim tarifas = _core.Empresa.Tarifas
                        Dim tarifa = If(exp.codCliente = "", "", tarifas.DimeTarifa(False, exp.tipoCliente, exp.codCliente, exp.codCentro))
                        Dim id = DataRow_.GetValue_int(CType(Nuevo({"Nombre", "IdLote", "LineaProdFinal", "Tarifa", "PVP", "FechaEnvasado", "CodArticulo", "FechaEnvio", "TipoTercero"},
                                                                   {lote("Lote"), lote("IdLote"), LineaReal, tarifa, If(tarifa = "", 0D, tarifas.DimePrecio(False, tarifa, CodArticulo)),
                                                                    Date.Today, CodArticulo, Date.Now, If(exp.tipoCliente, "")}), DataRow)("IdEncolado"))
                        Actualizar(id, {"Encolado"}, {"E" & Format(id, "00000")})
                        Try
                            ImprimirEncolado(id)
                        Catch
                            Db.ExecuteWithParameters("DELETE FROM P_LotesEncolados WHERE IdEncolado=@p0", id)
                            Throw
                        End Try
                        Return id
                    End Function

                    ''' <summary>Sends the queued lot to its labeller (again: after a roll change); an error when its line's labeller has no folder.</summary>
                    Public Function ImprimirEncolado(IdEncolado As Integer, Optional SoloLeidos As Boolean = False) As Boolean
                        Dim r = Db.GetDataTableWithParameters("SELECT E.*, A.NOMBRE Articulo, A.COD_EAN, A.Dias_Caducidad_Fresco, M.ArchivoDatos FROM P_LotesEncolados E" &
                            " LEFT JOIN ARTICULOS A ON A.COD_ARTICULO=E.CodArticulo LEFT JOIN P_Maquinas M ON M.LineaProduccion=E.LineaProdFinal AND M.TipoMaquina='Etiquetadora'" &
                            " AND M.FechaAnulacion IS NULL WHERE E.IdEncolado=@p0 ORDER BY M.Orden, M.Maquina", IdEncolado).Rows.Cast(Of DataRow)().FirstOrDefault()
                        If r Is Nothing Then Return False
                        Dim carpeta = DataRow_.GetValue_s(r("ArchivoDatos"))
                        If carpeta = "" Then Throw New Exception("La etiquetadora de la línea " & r("LineaProdFinal").ToString() & " no tiene carpeta (P_Maquinas.ArchivoDatos)")
                        Dim envasado = If(IsDate(r("FechaEnvasado")), CDate(r("FechaEnvasado")), Date.Today)
                        Dim dias = DataRow_.GetValue_int(r("Dias_Caducidad_Fresco"))
                        Dim texto = "IdEncolado;Encolado;Lote;CodArticulo;Articulo;EAN;FechaEnvasado;FechaCaducidad;PVP;Linea" & vbCrLf &
                            String.Join(";", IdEncolado, r("Encolado"), r("Nombre"), r("CodArticulo"), r("Articulo"), r("COD_EAN"), Format(envasado, "dd/MM/yyyy"),
                                        If(dias > 0, Format(envasado.AddDays(dias), "dd/MM/yyyy"), ""), DataRow_.GetValue_decimal(r("PVP")).ToString("0.00##", Globalization.CultureInfo.InvariantCulture),
                                        r("LineaProdFinal")) & vbCrLf
                        IO.Directory.CreateDirectory(carpeta)
                        Dim archivo = IO.Path.Combine(carpeta, $"ENC{IdEncolado:000000}_{Date.Now:yyyyMMddHHmmssfff}.txt")
                        IO.File.WriteAllText(archivo & ".tmp", texto)
                        IO.File.Move(archivo & ".tmp", archivo)
                        Return True
                    End Function

                    ''' <summary>The kind of customer the queued lot was priced for.</summary>
                    Public Function DimeCodTipoTercero(IdEncolado As Object) As String
                        Return ValorCampo_s(IdEncolado, "TipoTercero")
                    End Function
                End Class

            End Class

            ''' <summary>
            ''' Reads GS1-128 / DataMatrix codes of the boxes' labels: their application identifiers (01 or 02 the GTIN of the
            ''' article, 10 the lot, 17 the expiry date yyMMdd, 91 the line of the labeller), either "(01)...(10)..." or the raw
            ''' form whose fields of variable length end with GS (char 29), after a symbology mark such as "]C1", or a GS1 Digital
            ''' Link (a URL with the identifiers in its path and query, as the QR codes read by the robot's camera).
            ''' </summary>
            Partial Public Class __Ean128

                ''' <summary>The identifiers of the code and their values.</summary>
                Public Shared Function Leer(Codigo As String) As Dictionary(Of String, String)
                    Dim r As New Dictionary(Of String, String)
                    Dim c = If(Codigo, "").Trim()
                    If c.StartsWith("http", StringComparison.OrdinalIgnoreCase) Then
                        Dim q As New VALRITO.Tools.__GS1DigitalLink(c)
                        For Each par In {"01=" & q.Ean13, "10=" & q.Lote, "17=" & q.FechaCaducidad}.Concat(q.R.Split(";"c))
                            Dim igual = par.IndexOf("="c)
                            If igual > 0 AndAlso igual < par.Length - 1 Then r(par.Substring(0, igual)) = par.Substring(igual + 1)
                        Next
                        Return r
                    End If
                    If c.StartsWith("]") AndAlso c.Length > 3 Then c = c.Substring(3)
                    If c.StartsWith("(") Then
                        For Each m As Match In Regex.Matches(c, "\((\d{2,4})\)([^(]*)")
                            r(m.Groups(1).Value) = m.Groups(2).Value.Trim()
                        Next
                        Return r
                    End If
                    Dim i = 0
                    While i + 2 <= c.Length
                        If c(i) = ChrW(29) Then i += 1 : Continue While
                        Dim dos = c.Substring(i, 2)
                        If Not dos.All(AddressOf Char.IsDigit) Then Exit While
                        Dim largoAi = If({"23", "24", "25", "40", "41", "42"}.Contains(dos), 3, If({"31", "32", "33", "34", "35", "36", "70", "71", "72", "80", "81", "82"}.Contains(dos), 4, 2))
                        Dim fijo = If(dos = "00", 18, If(dos = "01" OrElse dos = "02", 14, If(dos >= "11" AndAlso dos <= "19", 6, If(dos = "20", 2,
                                   If(dos >= "31" AndAlso dos <= "36", 6, If(dos = "41", 13, 0))))))
                        If i + largoAi > c.Length Then Exit While
                        Dim ai = c.Substring(i, largoAi)
                        i += largoAi
                        Dim fin = If(fijo > 0, Math.Min(c.Length, i + fijo), c.IndexOf(ChrW(29), i))
                        If fin < 0 Then fin = c.Length
                        r(ai) = c.Substring(i, fin - i)
                        i = fin
                    End While
                    Return r
                End Function

                ''' <summary>The article of a GTIN (14 digits, or the EAN-13 of the unit): by its EAN-13 or the unit's under a box indicator; "" when none.</summary>
                Public Function DimeArticuloGtin(Gtin As String) As String
                    Dim g = If(Gtin, "").Trim()
                    If g.Length < 13 Then Return ""
                    Dim candidatos = {g, g.Substring(g.Length - 13)}.ToList()
                    If g.Length = 14 Then
                        Dim base = g.Substring(1, 12)
                        Dim suma = base.Reverse().Select(Function(ch, k) (AscW(ch) - 48) * If(k Mod 2 = 0, 3, 1)).Sum()
                        candidatos.Add(base & ((10 - suma Mod 10) Mod 10).ToString())
                    End If
                    For Each ean In candidatos
                        Dim a = _core.Empresa.Articulos.DimeArticuloEan(ean)
                        If a <> "" Then Return a
                    Next
                    Return ""
                End Function

                ''' <summary>
                ''' The article, lot (and the line of the labeller that printed it) of a box's code; Errores says why not when the
                ''' code has no GTIN or its article is unknown.
                ''' </summary>
                Public Function DimeDatos(Codigo As String, s1 As String, s2 As String, ByRef Articulo As String, ByRef Lote As String, ByRef Errores As String, s3 As String,
                                          s4 As String, d1 As Decimal, d2 As Double, s5 As String, s6 As String, s7 As String, s8 As String, s9 As String, s10 As String,
                                          s11 As String, s12 As String, s13 As String, s14 As String, s15 As String, ByRef LineaEtiquetadora As String,
                                          s16 As String, s17 As String) As Boolean
                    Dim ai = Leer(Codigo)
                    Dim gtin = If(ai.ContainsKey("01"), ai("01"), If(ai.ContainsKey("02"), ai("02"), ""))
                    If gtin = "" Then Errores = "El código no tiene GTIN: " & Codigo : Return False
                    Articulo = DimeArticuloGtin(gtin)
                    If Articulo = "" Then Errores = "No hay ningún artículo del GTIN " & gtin : Return False
                    Lote = If(ai.ContainsKey("10"), ai("10"), "")
                    LineaEtiquetadora = If(ai.ContainsKey("91"), ai("91"), "")
                    Return True
                End Function

            End Class

            ''' <summary>The boxes whose ID was read when packed, with the queued lot they were packed in (P_EncajadoIdCaja), and when they went on a pallet.</summary>
            Partial Public Class __EncajadoIdCaja

                ''' <summary>The queued lot of the first of the boxes that has one (0 when none).</summary>
                Public Function DimeEncolado(Codigo1 As String, Codigo2 As String, Codigo3 As String) As Integer
                    For Each c In {Codigo1, Codigo2, Codigo3}
                        If String.IsNullOrWhiteSpace(c) Then Continue For
                        Dim id = DataRow_.GetValue_int(_core.Db.GetQueryValueWithParameters("SELECT IdEncolado FROM P_EncajadoIdCaja WHERE IdCaja=@p0", c.Trim()))
                        If id > 0 Then Return id
                    Next
                    Return 0
                End Function

                ''' <summary>Marks the box as sent on a pallet (in the background).</summary>
                Public Function RegistrarEnvioAsync(IdCaja As String) As Threading.Tasks.Task
                    Return Threading.Tasks.Task.Run(Sub() _core.Db.ExecuteWithParameters("UPDATE P_EncajadoIdCaja SET FechaEnvio=@p0 WHERE IdCaja=@p1", Date.Now, IdCaja.Trim()))
                End Function

            End Class

        End Class

    End Class
End Class
