Imports DorriTix
Imports VALRITO.Data

''' <summary>The purchase documents DocusOCR posts to a3ERP, the articles they name and the company's parameters they follow.</summary>
Partial Public Class __NE

#Region "Parámetros generales de la empresa"

    ''' <summary>How many discounts the lines of the company's documents take (up to 4).</summary>
    Public ReadOnly Property NumeroDescuentos As Integer
        Get
            Return DbEmpresa.GetValue_int(Parametro("NUMDESCUENTOS"))
        End Get
    End Property

    ''' <summary>The company's currency.</summary>
    Public ReadOnly Property GEN_Moneda As String
        Get
            Return DbEmpresa.GetValue_s(Parametro("MONEDA")).Trim()
        End Get
    End Property

    ''' <summary>The purchase price of a line is looked up again when its units change.</summary>
    Public ReadOnly Property GEN_BuscarPrecioCompraAlCambiarUnidades As Boolean
        Get
            Return DbEmpresa.GetValue_bool(Parametro("PRECIOALCAMBIARUNIDADES"))
        End Get
    End Property

    Private Function Parametro(Campo As String) As Object
        Return DbEmpresa.GetQueryValueWithParameters("SELECT " & Campo & " FROM DATOSCONFIG")
    End Function

#End Region

#Region "Artículos"

    ''' <summary>
    ''' The articles of the supplier whose reference of the supplier, or whose code, is Dato: how many there are, and in
    ''' CodArt the code of the first. Filtro: a condition more on REFPRO (SQL).
    ''' </summary>
    Public Function DimeArticuloPro(CodPro As String, Dato As String, ByRef CodArt As String, Filtro As String) As Integer
        Dim t = DbEmpresa.GetDataTableWithParameters("SELECT CODART FROM REFPRO WHERE CODPRO = @p0 AND (REFERENCIA = @p1 OR CODART = @p1)" &
                                                     If(Filtro = "", "", " AND (" & Filtro & ")") & " ORDER BY CODART", CodPro, Dato)
        If t.Rows.Count > 0 Then CodArt = DbEmpresa.GetValue_s(t.Rows(0)(0)).Trim()
        Return t.Rows.Count
    End Function

    ''' <summary>
    ''' The articles whose code is Dato or, when none is, whose description starts with it: how many there are, and in
    ''' CodArt the code of the article when there is only one. Filtro: a condition more on ARTICULO (SQL).
    ''' </summary>
    Public Function DimeArticulo(Dato As String, ByRef CodArt As String, Filtro As String) As Integer
        Dim filtroSql = If(Filtro = "", "", " AND (" & Filtro & ")")
        Dim t = DbEmpresa.GetDataTableWithParameters("SELECT CODART FROM ARTICULO WHERE CODART = @p0" & filtroSql, Dato)
        If t.Rows.Count = 0 AndAlso Dato <> "" Then t = DbEmpresa.GetDataTableWithParameters("SELECT CODART FROM ARTICULO WHERE DESCART LIKE @p0" & filtroSql, Dato & "%")
        If t.Rows.Count = 1 Then CodArt = DbEmpresa.GetValue_s(t.Rows(0)(0)).Trim()
        Return t.Rows.Count
    End Function

#End Region

    ''' <summary>
    ''' Posts a purchase document to a3ERP, in Empresa ("-": the company open): TipoDoc FC an invoice, AC a delivery note,
    ''' OC an offer, of the supplier Proveedor on Fecha with Referencia. Its lines are 1 to NumLineas of the arrays (0 is not
    ''' used): article (none in a line of accounts only), the account it is booked to (invoices), units, price, discounts
    ''' and VAT type. An invoice takes FormaPago, DocPago and Banco, and FechaPago as the due date of its cartera (the date
    ''' the payment document is sent when EnviarEmail). CamposGenericos/ValoresGenericos: more fields of the header.
    ''' Nothing is written when the lines don't add up to Total (with a difference of MaximaDiferencia at most). Gives back
    ''' the document's id, its internal number (the number of an invoice's journal entry), series, number and total.
    ''' </summary>
    Public Function Procesar(Empresa As String, TipoDoc As String, Fecha As String, Referencia As String, Proveedor As String, Total As Double,
                             NumLineas As Integer, Articulos As String(), Cuentas As String(), Cantidades As Double(), Precios As Double(),
                             Dto1 As Double(), Dto2 As Double(), Dto3 As Double(), Dto4 As Double(), TiposIva As String(),
                             FormaPago As String, DocPago As String, Banco As String, FechaPago As String, EnviarEmail As Boolean,
                             CamposGenericos As String(), ValoresGenericos As String(),
                             ByRef IdDoc As Long, ByRef NumInterno As Integer, ByRef Serie As String, ByRef Numero As Integer, ByRef TotalDoc As Double,
                             MaximaDiferencia As Double) As Boolean
        Dim lineas = Enumerable.Range(1, NumLineas).ToList()
        ' A line with no VAT type takes the supplier's, as a3ERP gives it; one with no article either, which FrmDoc counts
        ' without VAT (it gives a line its article's type), takes the company's exempt type.
        Dim tipoProveedor = DbEmpresa.GetValue_s(DbEmpresa.GetQueryValueWithParameters("SELECT TIPIVA FROM PROVEED WHERE CODPRO = @p0", Proveedor)).Trim()
        Dim exento = DbEmpresa.GetValue_s(DbEmpresa.GetQueryValueWithParameters("SELECT MIN(TIPIVA) FROM TIPOIVA WHERE PORIVA = 0")).Trim()
        Dim tipos = lineas.ToDictionary(Function(i) i, Function(i) If(TiposIva(i) <> "", TiposIva(i), If(Articulos(i) <> "", tipoProveedor, exento)))
        ' The total as FrmDoc adds it up, money rounded half away from zero: each line's base rounded, and its VAT from that
        ' base, the sum rounded (what a3ERP books under its own rule comes back in TotalDoc).
        Dim redondear = Function(d As Decimal) Math.Round(d, 2, MidpointRounding.AwayFromZero)
        Dim bases = lineas.Select(Function(i) (Tipo:=tipos(i), Base:=redondear(CDec(Cantidades(i)) * CDec(Precios(i)) * (1 - CDec(Dto1(i)) / 100) * (1 - CDec(Dto2(i)) / 100) * (1 - CDec(Dto3(i)) / 100) * (1 - CDec(Dto4(i)) / 100))))
        Dim calculado = redondear(bases.GroupBy(Function(b) b.Tipo).Sum(Function(g) g.Sum(Function(b) b.Base) * (1 + CDec(StrNax.DB_IvaDimePorcentaje(DbEmpresa, g.Key)) / 100)))
        If Math.Abs(calculado - CDec(Total)) > MaximaDiferencia + 0.005 Then
            Throw New Exception($"Las líneas suman {calculado:N2} y el total del documento es {CDec(Total):#,##0.00####}")
        End If
        Dim campos = {"FORPAG", "DOCPAG", "CODBAN"}.Concat(If(CamposGenericos, New String() {})).ToArray()
        Dim valores = {FormaPago, DocPago, Banco}.Concat(If(ValoresGenericos, New String() {})).ToArray()
        Dim enlace = StrNax.StrActiveX
        Dim fra As __PridaTec.__Factura = Nothing
        Dim doc As Object
        Select Case TipoDoc
            Case "FC"
                fra = New __PridaTec.__Factura(enlace, Empresa, True, CDate(Fecha), Proveedor, Referencia, campos, valores, CFG_EsContable)
                doc = fra.Factura
            Case "AC", "OC"
                enlace.CambiarEmpresa(If(Empresa = "", "-", Empresa))
                doc = If(TipoDoc = "AC", New a3ERPActiveX.AlbaranClass(), CObj(New a3ERPActiveX.OfertaClass()))
                doc.Iniciar()
                doc.Nuevo(Format(CDate(Fecha), "dd/MM/yyyy"), Proveedor, True)
                enlace.TodoOk(TipoDoc & " " & Proveedor)
                For i = -1 To campos.Length - 1
                    Dim c = If(i < 0, "REFERENCIA", campos(i)), v = If(i < 0, Referencia, valores(i))
                    If Not String.IsNullOrWhiteSpace(c) AndAlso Not String.IsNullOrEmpty(v) Then doc.set_AsStringCab(c, v)
                Next
            Case Else
                Throw New Exception("Tipo de documento incorrecto: " & TipoDoc)
        End Select
        Try
            For Each i In lineas
                doc.NuevaLinea()
                If Articulos(i) <> "" Then doc.set_AsStringLin("CODART", Articulos(i))
                If Cuentas(i) <> "" AndAlso TipoDoc = "FC" Then doc.set_AsStringLin("CUENTA", Cuentas(i))
                doc.set_AsFloatLin("UNIDADES", Cantidades(i))
                doc.set_AsFloatLin("PRCMONEDA", Precios(i))
                doc.set_AsFloatLin("DESC1", Dto1(i))
                doc.set_AsFloatLin("DESC2", Dto2(i))
                doc.set_AsFloatLin("DESC3", Dto3(i))
                doc.set_AsFloatLin("DESC4", Dto4(i))
                doc.set_AsStringLin("TIPIVA", tipos(i))
                doc.AnadirLinea()
                enlace.TodoOk($"Línea {i}: {Articulos(i)}")
            Next
            IdDoc = If(fra IsNot Nothing, fra.Grabar(), doc.Anade())
            enlace.TodoOk(TipoDoc & " " & Referencia)
            Serie = doc.get_AsStringCab("SERIE")
            Numero = doc.get_AsIntegerCab("NUMDOC")
            TotalDoc = doc.get_AsFloatCab("TOTDOC")
            NumInterno = If(fra IsNot Nothing, fra.NumApunte, 0)
        Finally
            If fra IsNot Nothing Then fra.Acabar() Else doc.Acabar()
        End Try
        If fra IsNot Nothing AndAlso IsDate(FechaPago) Then
            DbEmpresa.ExecuteWithParameters("UPDATE CARTERA SET FECHA = @p0 WHERE IDFACC = @p1", CDate(FechaPago), IdDoc)
        End If
        Return IdDoc > 0
    End Function

End Class
