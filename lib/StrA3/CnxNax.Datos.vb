Imports DorriTix
Imports StrDX.ClXtraEditors
Imports VALRITO.Data

''' <summary>The records of a3ERP in its windows, and what the documents read from the company's database.</summary>
Partial Public Class CnxNax

#Region "Ventanas de a3ERP"

    ''' <summary>The delivery note Id of purchase (EsCompra) or sale, in a3ERP's window.</summary>
    Public Function AlbNexusEditar(Id As Integer, EsCompra As Boolean) As Boolean
        Return Editar("manAlbaran" & If(EsCompra, "C", "V"), "IdDocu", Id)
    End Function

    Public Function OfeNexusEditar(Id As Integer, EsCompra As Boolean) As Boolean
        Return Editar("manOferta" & If(EsCompra, "C", "V"), "IdDocu", Id)
    End Function

    ''' <summary>The journal entry number NumAsiento.</summary>
    Public Function AsientoNexusEditar(NumAsiento As Integer) As Boolean
        Return Editar("manApuntes", "Codigo", NumAsiento)
    End Function

    Public Function CarteraNexusEditar(NumCartera As Decimal) As Boolean
        Return Editar("manCartera", "Codigo", NumCartera)
    End Function

    Public Function ProveedorNexusEditar(Codigo As String) As Boolean
        Return StrActiveX.Proveedor.WinEditar(Codigo)
    End Function

    Private Function Editar(ManTipo As String, Clave As String, Valor As Object) As Boolean
        Call New a3ERPActiveX.Varios().LlamarVisual(ManTipo, New Object() {2, New String() {"Accion", "Edicion"}, New String() {Clave, Valor.ToString()}})
        Return StrActiveX.TodoOk(ManTipo & " " & Valor.ToString())
    End Function

#End Region

    Public Function CuentaExiste(Cuenta As String) As Boolean
        Return CInt(StrActiveX.DbEmpresa.GetQueryValueWithParameters("SELECT COUNT(*) FROM CUENTAS WHERE CUENTA = @p0", Cuenta)) > 0
    End Function

#Region "Datos de los documentos"

    ''' <summary>
    ''' The default article of the supplier: the value of its field Campo (such as PARAM1) when one is named, else its first
    ''' reference when PrimeraReferencia ("" when it has none). Filtro: a condition more on the supplier (SQL).
    ''' </summary>
    Public Function DB_ProveedorDimeArticuloDefecto(Db As IDb, CodPro As String, Filtro As String, Campo As String, PrimeraReferencia As Boolean) As String
        Dim filtroSql = If(Filtro = "", "", " AND (" & Filtro & ")")
        If Campo <> "" Then Return Db.GetValue_s(Db.GetQueryValueWithParameters("SELECT " & Campo & " FROM PROVEED WHERE CODPRO = @p0" & filtroSql, CodPro)).Trim()
        If Not PrimeraReferencia Then Return ""
        Return Db.GetValue_s(Db.GetQueryValueWithParameters("SELECT MIN(CODART) FROM REFPRO WHERE CODPRO = @p0", CodPro)).Trim()
    End Function

    ''' <summary>The payment methods, "code description" each (an empty item first when ConVacio).</summary>
    Public Function DB_FormaPagoRellenaCombo(Db As IDb, Combo As DevExpress.XtraEditors.ComboBoxEdit, ConVacio As Boolean) As Boolean
        Return RellenaCombo(Db, Combo, "SELECT FORPAG, DESCFOR FROM FORMAPAG ORDER BY FORPAG", ConVacio)
    End Function

    Public Function DB_BancoRellenaCombo(Db As IDb, Combo As DevExpress.XtraEditors.ComboBoxEdit, ConVacio As Boolean) As Boolean
        Return RellenaCombo(Db, Combo, "SELECT CODBAN, NOMBAN FROM BANCOS ORDER BY CODBAN", ConVacio)
    End Function

    Public Function DB_DocPagRellenaCombo(Db As IDb, Combo As DevExpress.XtraEditors.ComboBoxEdit, ConVacio As Boolean) As Boolean
        Return RellenaCombo(Db, Combo, "SELECT DOCPAG, DESCDOC FROM DOCPAGO ORDER BY DOCPAG", ConVacio)
    End Function

    Private Shared Function RellenaCombo(Db As IDb, Combo As DevExpress.XtraEditors.ComboBoxEdit, Sql As String, ConVacio As Boolean) As Boolean
        Dim items = Db.GetDataTable(Sql).Rows.Cast(Of DataRow)().Select(Function(r) Db.GetValue_s(r(0)).Trim() & " " & Db.GetValue_s(r(1)).Trim()).ToArray()
        Return ComboBoxEdit.ComboRellenar(Combo, items, ConVacio)
    End Function

    Public Function DB_IvaDimePorcentaje(Db As IDb, TipIva As String) As Double
        Return Db.GetValue_Double(Db.GetQueryValueWithParameters("SELECT PORIVA FROM TIPOIVA WHERE TIPIVA = @p0", TipIva))
    End Function

    ''' <summary>
    ''' The VAT type in force on Fecha for TipIva: the type that replaces it from its date of replacement on (and the
    ''' one that replaces that one, and so on); TipIva itself while it is not replaced.
    ''' </summary>
    Public Shared Function DB_CalculaCorrespondenciaTipIva(Db As IDb, TipIva As String, Fecha As Date) As String
        For i = 1 To 10
            Dim t = Db.GetDataTableWithParameters("SELECT TIPIVASUST FROM TIPOIVA WHERE TIPIVA = @p0 AND FECHASUST <= @p1 AND TIPIVASUST IS NOT NULL", TipIva, Fecha.Date)
            If t.Rows.Count = 0 Then Exit For
            TipIva = Db.GetValue_s(t.Rows(0)(0)).Trim()
        Next
        Return TipIva
    End Function

    ''' <summary>
    ''' What a purchase line of the article takes: its description, purchase account, VAT type and price (the
    ''' supplier's reference gives none of its own: the article's); no discounts. False when the article doesn't exist.
    ''' </summary>
    Public Function DB_ArticuloProDimeDatosCompra(Db As IDb, CodPro As String, CodArt As String, ByRef NomArt As String, ByRef Cuenta As String, ByRef TipIva As String,
                                                  ByRef Dto1 As Double, ByRef Dto2 As Double, ByRef Dto3 As Double, ByRef Dto4 As Double, ByRef Precio As Double) As Boolean
        Dim t = Db.GetDataTableWithParameters("SELECT DESCART, CTACOMPRA, TIPIVA, PRCCOMPRA FROM ARTICULO WHERE CODART = @p0", CodArt)
        If t.Rows.Count = 0 Then Return False
        Dim r = t.Rows(0)
        NomArt = Db.GetValue_s(r(0))
        Cuenta = Db.GetValue_s(r(1)).Trim()
        TipIva = Db.GetValue_s(r(2)).Trim()
        Precio = Db.GetValue_Double(r(3))
        Dto1 = 0 : Dto2 = 0 : Dto3 = 0 : Dto4 = 0
        Return True
    End Function

    ''' <summary>
    ''' The purchase price of the article (0 when it has none); the supplier's discounts (none are kept by supplier). The
    ''' price is the article's in the company's currency for any date, quantity and tariff.
    ''' </summary>
    Public Function DB_PrecioCompra(Db As IDb, CodPro As String, Tarifa As String, CodArt As String, Fecha As Date, Cantidad As Double, Moneda As String,
                                    ByRef Dto1 As Double, ByRef Dto2 As Double, ByRef Dto3 As Double, ByRef Dto4 As Double) As Double
        Dto1 = 0 : Dto2 = 0 : Dto3 = 0 : Dto4 = 0
        Return Db.GetValue_Double(Db.GetQueryValueWithParameters("SELECT PRCCOMPRA FROM ARTICULO WHERE CODART = @p0", CodArt))
    End Function

    ''' <summary>The name of the payment document; Enviar: whether the payment is sent (and its date is the date it is sent).</summary>
    Public Function DB_DocPagoDimeNombre(Db As IDb, DocPag As String, ByRef Enviar As Boolean) As String
        Dim t = Db.GetDataTableWithParameters("SELECT DESCDOC, ENVIAR FROM DOCPAGO WHERE DOCPAG = @p0", DocPag)
        Enviar = t.Rows.Count > 0 AndAlso Db.GetValue_bool(t.Rows(0)(1))
        Return If(t.Rows.Count > 0, Db.GetValue_s(t.Rows(0)(0)), "")
    End Function

    ''' <summary>The supplier chosen in a list of those whose code, name or NIF holds Texto ("" when none is chosen).</summary>
    Public Shared Function DB_SeleccionarProveedor(Db As IDb, Texto As String, Todos As Boolean) As String
        Dim t = Db.GetDataTableWithParameters("SELECT CODPRO, NOMPRO, NIFPRO FROM PROVEED WHERE CODPRO LIKE @p0 OR NOMPRO LIKE @p0 OR NIFPRO LIKE @p0 ORDER BY NOMPRO",
                                              If(Todos, "", Texto) & "%")
        Return Seleccionar(t, "Proveedores")
    End Function

    ''' <summary>The VAT type chosen in the list of the company's VAT types ("" when none is chosen).</summary>
    Public Shared Function DB_SeleccionarTipIva(Db As IDb, Texto As String, Todos As Boolean) As String
        Return Seleccionar(Db.GetDataTableWithParameters("SELECT TIPIVA, DESCIVA, PORIVA FROM TIPOIVA WHERE TIPIVA LIKE @p0 ORDER BY TIPIVA", If(Todos, "", Texto) & "%"), "Tipos de IVA")
    End Function

    Private Shared Function Seleccionar(Tabla As DataTable, Titulo As String) As String
        Using f As New StrDX.FGridLista(StrDX.FGridLista.Accion.SeleccionarFila, Tabla, "", "", Titulo)
            If f.ShowDialog() <> DialogResult.OK OrElse f.z_DR_Actual Is Nothing Then Return ""
            Return CStr(f.z_DR_Actual(0)).Trim()
        End Using
    End Function

#End Region

End Class
