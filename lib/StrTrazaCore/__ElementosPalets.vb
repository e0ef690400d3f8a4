Imports StrMaestroDX
Imports VALRITO.Data
Imports VALRITO.Types

' The elements entering transformation, the pallets weighed and labelled, and the packaging of a product.
Partial Public Class __Core

    Partial Public Class __Empresa

        Partial Public Class __ProduccionElementos

            ''' <summary>Deletes the element (asking first when Preguntar) and writes why in the audit log.</summary>
            Public Function BorrarElemento(Id As String, Preguntar As Boolean, Motivo As String, Optional b1 As Boolean = False, Optional b2 As Boolean = False,
                                           Optional b3 As Boolean = False, Optional b4 As Boolean = False, Optional s As String = "") As Boolean
                If Preguntar AndAlso MessageBox.Show("¿Borrar el elemento " & Id & "?", Titulo, MessageBoxButtons.YesNo) <> DialogResult.Yes Then Return False
                If Db.ExecuteWithParameters("DELETE FROM " & Tabla & " WHERE ID=@p0", Id) = 0 Then Return False
                _core.InsertNewAuditLog(Tabla, Id, "Borrar", 50, Motivo)
                Return True
            End Function

            ''' <summary>Adds the packaging of Logistica (weights, tares, counts and types) to the columns and values to write.</summary>
            Public Function CV_Logistica(Id As String, Logistica As __Logistica, ByRef Campos As String(), ByRef Valores As Object()) As Boolean
                Campos = Campos.Concat({"PESO_BRUTO", "TARA", "TaraPalets", "NumPalets", "NumCajas", "NUM_BULTOS", "NumUnidades", "CONT_ET", "TipoCaja", "TipoPalet"}).ToArray()
                Valores = Valores.Concat({Logistica.PesoBruto, Logistica.Tara, Logistica.Tara, Logistica.NumeroPalets, Logistica.Cajas, Logistica.Cajas,
                                          Logistica.Unidades, Logistica.Unidades, Logistica.TipoCaja, Logistica.TipoPalet}).ToArray()
                Return True
            End Function

            ''' <summary>Undoes the entry of the element into transformation: it is in the store again. False when it had not entered.</summary>
            Public Function DesasignarEntradaTransformacion(Id As String, Texto As String) As Boolean
                If Db.ExecuteWithParameters("UPDATE " & Tabla & " SET DESTINO='Almacen', FECHA_ENTRADA=NULL, Lote2Destino=NULL, OpDestino=NULL, OtDestino=NULL," &
                                            " LineaProdDestino=NULL, CodArticuloFinal=NULL WHERE ID=@p0 AND DESTINO='Transformacion'", Id) = 0 Then Return False
                _core.InsertNewAuditLog(Tabla, Id, "Desasignar", 30, Texto)
                Return True
            End Function

            ''' <summary>The traceability data of the element (its lot, dates, countries and registers, its article as raw material). False when it does not exist.</summary>
            Public Function DimeDatosTrazabilidad_Origen(Id As String, ByRef Datos As DatosTrazabilidad, Optional Avisar As Boolean = False) As Boolean
                Dim r = DataRow(Id)
                If r Is Nothing Then
                    If Avisar Then _core.Utilidades.W_Ko("No existe el ID " & Id)
                    Return False
                End If
                If Datos Is Nothing Then Datos = New DatosTrazabilidad
                Datos.Lote = DataRow_.GetValue_s(r("Lote2Origen"))
                Datos.IdMP = Id
                Datos.CodArtMP = DataRow_.GetValue_s(r("COD_ARTICULO"))
                Datos.FechaProd = Fecha(r("FECHA_PROD"))
                Datos.FechaCad = Fecha(r("FECHA_CAD"))
                Datos.FechaMatanza = Fecha(r("FECHA_MATANZA"))
                Datos.FechaEnv = Fecha(r("FechaEnvasado"))
                Datos.PaisOrigen = DataRow_.GetValue_s(r("PAIS_ORIGEN"))
                Datos.PaisCrianza = DataRow_.GetValue_s(r("PAIS_CRIANZA"))
                Datos.PaisSacrificio = DataRow_.GetValue_s(r("PAIS_SACRIFICIO"))
                Datos.PaisDespiece = DataRow_.GetValue_s(r("PAIS_DESPIECE"))
                Datos.NrsMatadero = DataRow_.GetValue_s(r("NRS_MATADERO"))
                Datos.NrsDespiece = DataRow_.GetValue_s(r("NRS_DESPIECE"))
                Return True
            End Function

            Private Shared Function Fecha(Valor As Object) As Date
                Return If(IsDate(Valor), CDate(Valor), Nothing)
            End Function

            ''' <summary>The SSCC a provisional pallet gets for good: a new one.</summary>
            Public Function DimePaletDefinitivo(Codigo As String) As String
                Return _core.Empresa.ProduccionAgrupaciones.DimeNuevoSSCC(False)
            End Function

            ''' <summary>Enters the element (or every element of the pallet Id) into transformation in the lot IdLote: its order, work order and final article.</summary>
            Public Function EntradaEnTransformacion(Id As String, IdLote As Integer, Optional LineaProduccion As String = "", Optional Fecha As Date = Nothing, Optional Serie As String = "",
                                                    Optional b As Boolean = False, Optional s1 As String = "", Optional s2 As String = "", Optional s3 As String = "") As Boolean
                Dim l = _core.Empresa.Produccion.Lotes.DataRow(IdLote)
                If l Is Nothing Then Return False
                Return Entrar(Id, Fecha, DataRow_.GetValue_s(l("Lote")), DataRow_.GetValue_s(l("OrdenProd")), DataRow_.GetValue_s(l("OrdenTrabajo")),
                              If(LineaProduccion = "", DataRow_.GetValue_s(l("LineaProduccion")), LineaProduccion), DataRow_.GetValue_s(l("CodArtFinal")))
            End Function

            ''' <summary>The same entry with the lot, orders, line and final article given one by one (articles that generate no lots).</summary>
            Public Function EntradaEnTransformacion_obsoleto_(Id As String, Fecha As Date, Optional IdLote As Long = 0, Optional Lote As String = "", Optional Lote2 As String = "",
                                                              Optional CodPersonal As String = "", Optional Serie As String = "", Optional OrdenProd As String = "", Optional OrdenTrabajo As String = "",
                                                              Optional OrdenTrabajo2 As String = "", Optional LineaProduccion As String = "", Optional n1 As Integer = 0, Optional s1 As String = "",
                                                              Optional b1 As Boolean = False, Optional s2 As String = "", Optional n2 As Integer = 0, Optional n3 As Integer = 0,
                                                              Optional s3 As String = "", Optional CodArticulo As String = "", Optional s4 As String = "", Optional b2 As Boolean = False) As Boolean
                Return Entrar(Id, Fecha, Lote2, OrdenProd, OrdenTrabajo, LineaProduccion, CodArticulo)
            End Function

            ''' <summary>False when there is no such element or pallet, or it has already entered.</summary>
            Private Function Entrar(Id As String, Fecha As Date, Lote As String, OrdenProd As String, OrdenTrabajo As String, Linea As String, CodArtFinal As String) As Boolean
                Return Db.ExecuteWithParameters("UPDATE " & Tabla & " SET DESTINO='Transformacion', FECHA_ENTRADA=@p1, Lote2Destino=@p2, OpDestino=@p3, OtDestino=@p4," &
                                                " LineaProdDestino=@p5, CodArticuloFinal=@p6 WHERE (ID=@p0 OR COD_PALET=@p0) AND COALESCE(DESTINO,'')<>'Transformacion'",
                                                Id, If(Fecha = Nothing OrElse Fecha = Date.MinValue, Date.Now, Fecha), Lote, OrdenProd, OrdenTrabajo, Linea, CodArtFinal) > 0
            End Function

            ''' <summary>The data a label of the element prints: its columns, NombreArticulo and PesoNeto.</summary>
            Private Function DatosEtiqueta(Id As String) As DataRow
                Return Db.GetDataTableWithParameters("SELECT E.*, A.NOMBRE NombreArticulo, E.PESO_BRUTO-E.TARA PesoNeto FROM " & Tabla & " E" &
                                                     " LEFT JOIN ARTICULOS A ON A.COD_ARTICULO=E.COD_ARTICULO WHERE E.ID=@p0", Id).Rows.Cast(Of DataRow)().FirstOrDefault()
            End Function

            ''' <summary>Prints the label Plantilla of the element on the workstation's printer number Impresora (0: the first); Info tells how it went.</summary>
            Public Function EnviarEtiqueta(s As String, Id As String, Plantilla As String, Info As Control, Optional Palet As String = "", Optional Impresora As Integer = 0) As Boolean
                Dim datos = DatosEtiqueta(Id)
                If Palet <> "" AndAlso datos IsNot Nothing Then
                    ' A pallet's label carries the totals of all its elements.
                    Dim total = Db.GetDataTableWithParameters("SELECT SUM(NumCajas) NumCajas, SUM(NumUnidades) NumUnidades, SUM(NUM_BULTOS) NUM_BULTOS, SUM(CONT_ET) CONT_ET," &
                                                              " SUM(PESO_BRUTO) PESO_BRUTO, SUM(TARA) TARA, SUM(PESO_BRUTO-TARA) PesoNeto FROM " & Tabla & " WHERE COD_PALET=@p0", Palet).Rows(0)
                    For Each c As DataColumn In total.Table.Columns
                        If Not IsDBNull(total(c)) Then datos(c.ColumnName) = total(c)
                    Next
                End If
                Return _core.Utilidades.Etiquetado.Imprimir(Plantilla, datos, Impresora, Info)
            End Function

            ''' <summary>Prints the element's label of that kind (the label named as the kind) on the printer Impresora (its code).</summary>
            Public Function SacarEtiqueta(Tipo As __Utilidades.__Etiquetado.TiposEtiqueta, Id As String, Impresora As String, s As String) As Boolean
                Return _core.Utilidades.Etiquetado.Imprimir(Tipo.ToString(), DatosEtiqueta(Id), Impresora)
            End Function

            ''' <summary>Whether the lot (of the article, or of any) is blocked (LotesBloqueados); Avisar says so and why.</summary>
            Public Function EstaLoteBloqueado(s As String, Lote As String, CodArticulo As String, Avisar As Boolean, PorEmpresa As Boolean) As Boolean
                If Lote = "" Then Return False
                Dim r = Db.GetDataTableWithParameters("SELECT Motivo, UsuBloqueo, FechaBloqueo FROM LotesBloqueados WHERE Lote=@p0 AND (CodArticulo IS NULL OR CodArticulo=@p1)",
                                                      Lote, CodArticulo).Rows.Cast(Of DataRow)().FirstOrDefault()
                If r Is Nothing Then Return False
                If Avisar Then _core.Utilidades.W_Ko("Lote bloqueado " & Lote & vbCrLf & DataRow_.GetValue_s(r("Motivo")) & vbCrLf & "Por " & DataRow_.GetValue_s(r("UsuBloqueo")) & " " & DataRow_.GetValue_s(r("FechaBloqueo")))
                Return True
            End Function

            ''' <summary>Whether the element of the row is blocked; Avisar says by whom.</summary>
            Public Function EstaBloqueado(Fila As DataRow, Avisar As Boolean) As Boolean
                If Not Fila.Table.Columns.Contains("FechaBloqueo") OrElse Not IsDate(Fila("FechaBloqueo")) Then Return False
                If Avisar Then _core.Utilidades.W_Ko("ID bloqueado " & Fila("ID").ToString() & vbCrLf & "Por " & Fila("UsuBloqueo").ToString())
                Return True
            End Function

            ''' <summary>The latest element whose ID ends with the short ID ("" when none).</summary>
            Public Function IdDadoIdCorto(IdCorto As String) As String
                Return DataRow_.GetValue_s(Db.GetQueryValueWithParameters("SELECT MAX(ID) FROM " & Tabla & " WHERE ID LIKE @p0", "%" & IdCorto))
            End Function

            ''' <summary>
            ''' A new finished product element in the store: the product and packaging of Logistica, produced on FechaProduccion,
            ''' packed on FechaEnvasado (its expiry from the article's days), of the lot Lote, at Ubicacion, with the columns and
            ''' values given besides. Its new ID ("" when it could not be written).
            ''' </summary>
            Public Function Nuevo_PT(Logistica As __Logistica, FechaProduccion As Date, FechaEnvasado As Date, NumSerie As Integer, Lote As String, Lote2 As Object, Ubicacion As String,
                                     s As String, Campos As String(), Valores As Object(), Optional s2 As String = "") As String
                Dim id As String
                Do
                    id = Format(_core.Empresa.Contadores.DimeNumero("Elementos", "ID"), "0000000000000")
                Loop While Existe(id)
                Dim dias = _core.Empresa.Articulos.ValorCampo_int(Logistica.CodArticulo, "Dias_Caducidad_Fresco")
                Dim c As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {
                    {"ID", id}, {"COD_ARTICULO", Logistica.CodArticulo}, {"LoteOrigen", Lote}, {"Lote2", If(TypeOf Lote2 Is String, Lote2, Lote)},
                    {"FECHA_PROD", FechaProduccion}, {"FechaEnvasado", FechaEnvasado}, {"FECHA_CAD", If(dias > 0, CObj(FechaEnvasado.Date.AddDays(dias)), "NULL")},
                    {"DESTINO", EnumDestinos.Almacen.ToString()}, {"COD_UBICACION", Ubicacion}, {"TipoRegistro", Logistica.Tipo.ToString()},
                    {"ESTADO", If(TypeOf Lote2 Is String, Estados.Correcto.ToString(), Lote2.ToString())}, {"FECHACREA", Date.Now}}
                Dim cl = New String() {}, vl = New Object() {}
                CV_Logistica(id, Logistica, cl, vl)
                For i = 0 To cl.Length - 1
                    c(cl(i)) = vl(i)
                Next
                For i = 0 To Campos.Length - 1
                    c(Campos(i)) = Valores(i)
                Next
                Nuevo(c.Keys.ToArray(), c.Values.ToArray())
                Return If(Existe(id), id, "")
            End Function
        End Class

        Partial Public Class __ProduccionAgrupaciones

            ''' <summary>The value that every element of the pallet has in the column (False when they differ or there are none).</summary>
            Public Function DatoComun(Id As String, Campo As String, ByRef Valor As String, Optional n As Integer = 0, Optional x As Object = Nothing) As Boolean
                Dim dt = _core.Db.GetDataTableWithParameters("SELECT DISTINCT " & Campo & " FROM ELEM_RECEPCION WHERE COD_PALET=@p0", Id)
                If dt.Rows.Count <> 1 Then Return False
                Valor = DataRow_.GetValue_s(dt.Rows(0)(0))
                Return True
            End Function

            ''' <summary>The columns Campos of the elements of the pallet Codigo (and of Filtro, SQL as given).</summary>
            Public Function DimeElementos(Codigo As String, Tipo As TipoAgrupaciones, Optional Filtro As String = "", Optional Campos As String = "ID", Optional n As Integer = 0) As DataTable
                Return _core.Db.GetDataTableWithParameters("SELECT " & Campos & " FROM ELEM_RECEPCION WHERE COD_PALET=@p0" & If(Filtro = "", "", " AND " & Filtro) & " ORDER BY ID", Codigo)
            End Function

            ''' <summary>A new SSCC of the company: extension digit 3, its GS1 prefix, a serial of its own and the check digit.</summary>
            Public Function DimeNuevoSSCC(b As Boolean, Optional CodPedido As String = "") As String
                Const Prefijo As String = "843602"
                Dim s = "3" & Prefijo & Format(_core.Empresa.Contadores.DimeNumero("SSCC", Prefijo), "0000000000")
                Dim suma = s.Reverse().Select(Function(ch, i) (AscW(ch) - 48) * If(i Mod 2 = 0, 3, 1)).Sum()
                Return s & ((10 - suma Mod 10) Mod 10).ToString()
            End Function

            ''' <summary>Prints the pallet's label Etiqueta (ZEBRA when none) with its totals and the order CodPedido.</summary>
            Public Function SacarEtiquetaAgrupacion(Id As String, CodPedido As String, b As Boolean, Optional s As String = "", Optional Etiqueta As String = "", Optional b2 As Boolean = False) As Boolean
                If Id.Length = 20 AndAlso Id.StartsWith("00") Then Id = Id.Substring(2)
                Dim datos = _core.Db.GetDataTableWithParameters("SELECT E.COD_PALET, MIN(E.COD_ARTICULO) COD_ARTICULO, MIN(A.NOMBRE) NombreArticulo, COUNT(*) Elementos," &
                    " SUM(E.NumCajas) NumCajas, SUM(E.NumUnidades) NumUnidades, SUM(E.PESO_BRUTO) PESO_BRUTO, SUM(E.TARA) TARA, SUM(E.PESO_BRUTO-E.TARA) PesoNeto," &
                    " MIN(E.Lote2) Lote2, MIN(E.LoteOrigen) LoteOrigen, MIN(E.FECHA_PROD) FECHA_PROD, MIN(E.FechaEnvasado) FechaEnvasado, MIN(E.FECHA_CAD) FECHA_CAD," &
                    " COALESCE(NULLIF(@p1,''), MIN(E.COD_PEDIDO_VENTA)) COD_PEDIDO_VENTA, MIN(E.COD_CLIENTE) COD_CLIENTE" &
                    " FROM ELEM_RECEPCION E LEFT JOIN ARTICULOS A ON A.COD_ARTICULO=E.COD_ARTICULO WHERE E.COD_PALET=@p0 GROUP BY E.COD_PALET", Id, CodPedido).Rows.Cast(Of DataRow)().FirstOrDefault()
                Return _core.Utilidades.Etiquetado.Imprimir(If(Etiqueta = "", "ZEBRA", Etiqueta), datos, 0)
            End Function
        End Class

        Partial Public Class __Producto

            ''' <summary>The article as the customer's delivery point receives it (its own packaging where TB_DESCRIP_ARTICULOS2 says); empty when there is no such article.</summary>
            Public Function Articulo(CodArticulo As String, Optional Cliente As String = "", Optional Centro As String = "") As DefArticulo
                Dim r = _core.Db.GetDataTableWithParameters("SELECT A.COD_ARTICULO, A.NOMBRE, COALESCE(D.TipoCaja, A.TIPO_CAJA) TipoCaja, COALESCE(D.TipoPalet, A.TIPO_PALET) TipoPalet," &
                    " COALESCE(D.UDS_CAJA, A.UDS_CAJA) UdCaja, COALESCE(D.CAJAS_PALET, A.CAJAS_PALET) CajasPalet, COALESCE(D.TARA_BQTA, A.TARA_BQTA) TaraUd, A.CYE_GenerarLotes, A.Estado" &
                    " FROM ARTICULOS A LEFT JOIN TB_DESCRIP_ARTICULOS2 D ON D.COD_ARTICULO=A.COD_ARTICULO AND D.COD_TERCERO=@p1 AND D.COD_CENTRO=@p2 WHERE A.COD_ARTICULO=@p0",
                    CodArticulo, Cliente, Centro).Rows.Cast(Of DataRow)().FirstOrDefault()
                If r Is Nothing Then Return New DefArticulo
                Dim tipos = _core.Empresa.Produccion.TiposCaja
                Return New DefArticulo With {
                    .codArticulo = DataRow_.GetValue_s(r("COD_ARTICULO")), .nombre = DataRow_.GetValue_s(r("NOMBRE")),
                    .tipoCaja = DataRow_.GetValue_s(r("TipoCaja")), .tipoPalet = DataRow_.GetValue_s(r("TipoPalet")),
                    .udCaja = DataRow_.GetValue_int(r("UdCaja")), .cajasPale = DataRow_.GetValue_int(r("CajasPalet")),
                    .taraCaja = DataRow_.GetValue_decimal(tipos.ValorCampo(.tipoCaja, "TARA")), .taraPale = DataRow_.GetValue_decimal(tipos.ValorCampo(.tipoPalet, "TARA")),
                    .taraUd = DataRow_.GetValue_decimal(r("TaraUd")), .GenerarLotes = DataRow_.GetValue_bool(r("CYE_GenerarLotes")), .estadoConservacion = DataRow_.GetValue_s(r("Estado"))}
            End Function

            ''' <summary>The net weight of so many units: the units by the article's mean weight.</summary>
            Public Function CalculaPesoNeto(Art As DefArticulo, Unidades As Integer) As Double
                Return Unidades * _core.Empresa.Articulos.ValorCampo(Of Double)(Art.codArticulo, "PESO_MEDIO")
            End Function

            ''' <summary>The tare of the pallets, boxes and units (the same sum as __Logistica.Tara).</summary>
            Public Function CalculaTara(Art As DefArticulo, Palets As Integer, Cajas As Integer, Unidades As Integer) As Decimal
                Return Art.taraPale * Palets + Art.taraCaja * Cajas + Art.taraUd * Unidades
            End Function

            ''' <summary>The delivery of the order (customer, delivery point, date); empty when there is no such order.</summary>
            Public Function Expedicion(CodPedido As String, LineaPedido As Integer) As DefExpedicion
                Dim r = _core.Db.GetDataTableWithParameters("SELECT COD_PEDIDO, COD_TERCERO, COD_CENTRO, NOMBRE_CENTRO, TIPO_TERCERO, FECHA_ENTREGA FROM TB_PEDIDOS WHERE COD_PEDIDO=@p0",
                                                            CodPedido).Rows.Cast(Of DataRow)().FirstOrDefault()
                If r Is Nothing Then Return New DefExpedicion
                Return New DefExpedicion With {.codPedido = DataRow_.GetValue_s(r(0)), .codCliente = DataRow_.GetValue_s(r(1)), .codCentro = DataRow_.GetValue_s(r(2)),
                                               .nombreCentro = DataRow_.GetValue_s(r(3)), .tipoCliente = DataRow_.GetValue_s(r(4)), .fechaEntrega = If(IsDate(r(5)), CDate(r(5)), Nothing)}
            End Function

            ''' <summary>
            ''' Asks for the lot packed of the article and its packing date: the date of the lot queued to the labellers
            ''' (P_LotesEncolados, by its name), else the one typed. ComprobarEncolado refuses a lot that is not queued.
            ''' </summary>
            Public Function PreguntarLote(CodArticulo As String, ByRef Lote As String, ByRef FechaEnvasado As Date, FechaProduccion As Date, Optional ComprobarEncolado As Boolean = False) As Boolean
                If Not SW.Util.StrInputBox("Lote del artículo " & CodArticulo & ":", Lote) Then Return False
                Dim fecha = _core.Db.GetQueryValueWithParameters("SELECT MAX(FechaEnvasado) FROM P_LotesEncolados WHERE Nombre=@p0 AND CodArticulo=@p1 AND FechaAnulacion IS NULL", Lote, CodArticulo)
                If IsDate(fecha) Then
                    FechaEnvasado = CDate(fecha)
                    Return True
                End If
                If ComprobarEncolado Then
                    _core.Utilidades.W_Ko("El lote " & Lote & " no está encolado para el artículo " & CodArticulo)
                    Return False
                End If
                Dim f = Format(If(FechaProduccion = Nothing, Date.Today, FechaProduccion), "d")
                If Not SW.Util.StrInputBox("Fecha de envasado del lote " & Lote & ":", f, False, True) Then Return False
                FechaEnvasado = CDate(f)
                Return True
            End Function
        End Class

    End Class

End Class

''' <summary>
''' The packaging of a product as registered: its pallets, boxes and units, their types (the article's unless set) and
''' the tare they make (the types' tares, TB_TIPOS_CAJA, and the tare of a unit), for so much gross weight.
''' </summary>
Public Class __Logistica

    Private ReadOnly _core As __Core
    Private _tara As Decimal?

    Public Sub New(Core As __Core, Tipo As __Core.__Empresa.__Produccion.__TiposRegistros.tiposRegistro, CodArticulo As String, Cantidad As Decimal,
                   Optional Palets As Integer = 0, Optional Cajas As Integer = 0, Optional b As Boolean = False, Optional Unidades As Integer = 0, Optional s As String = "")
        _core = Core
        Me.Tipo = Tipo
        Me.CodArticulo = CodArticulo
        PesoBruto = Cantidad
        NumeroPalets = Palets
        Me.Cajas = Cajas
        Me.Unidades = Unidades
        Dim a = Core.Empresa.Articulos.DataRow(CodArticulo)
        If a Is Nothing Then Return
        TipoPalet = DataRow_.GetValue_s(a("TIPO_PALET"))
        TipoCaja = DataRow_.GetValue_s(a("TIPO_CAJA"))
        UnidadesCaja = DataRow_.GetValue_int(a("UDS_CAJA"))
        CajasPalet = DataRow_.GetValue_int(a("CAJAS_PALET"))
        TaraUnidad = DataRow_.GetValue_decimal(a("TARA_BQTA"))
    End Sub

    Public ReadOnly Property Tipo As __Core.__Empresa.__Produccion.__TiposRegistros.tiposRegistro
    Public ReadOnly Property CodArticulo As String
    Public ReadOnly Property PesoBruto As Decimal
    Public ReadOnly Property Cajas As Integer
    Public ReadOnly Property Unidades As Integer
    Public Property TipoPalet As String = ""
    Public Property TipoCaja As String = ""
    Public Property NumeroPalets As Integer
    Public Property UnidadesCaja As Integer
    Public Property CajasPalet As Integer
    Public Property TaraUnidad As Decimal

    ''' <summary>The tare of the pallets, boxes and units (unless set).</summary>
    Public Property Tara As Decimal
        Get
            If _tara.HasValue Then Return _tara.Value
            Dim tipos = _core.Empresa.Produccion.TiposCaja
            Return DataRow_.GetValue_decimal(tipos.ValorCampo(TipoPalet, "TARA")) * NumeroPalets + DataRow_.GetValue_decimal(tipos.ValorCampo(TipoCaja, "TARA")) * Cajas + TaraUnidad * Unidades
        End Get
        Set(value As Decimal)
            _tara = value
        End Set
    End Property
End Class
