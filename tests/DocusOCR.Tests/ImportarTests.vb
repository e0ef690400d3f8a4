Imports System.IO
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

''' <summary>
''' FrmMain's imports into the ERP stand-in's company PRUEBAS: the mailbox's masters (Buzón), its entries, cartera and
''' invoices (each in its window), documents from an Excel workbook; and the dispatch reader.
''' </summary>
Public Class ImportarTests

    ''' <summary>Writes the mailbox's file nombre.csv.</summary>
    Private Shared Sub Buzon(nombre As String, ParamArray lineas As String())
        ' The folder is created if it is missing. WriteAllLines replaces the whole file, so each
        ' call discards that file's earlier rows. The first line is the semicolon-separated
        ' header.
        Directory.CreateDirectory(Path.Combine(Carpeta, "Buzon"))
        File.WriteAllLines(Path.Combine(Carpeta, "Buzon", nombre & ".csv"), lineas)
    End Sub

    ''' <summary>The rows of the query, their values between spaces.</summary>
    Private Shared Function Valores(f As FrmMain, sql As String, ParamArray p As Object()) As String()
        ' Decimals use invariant "0.##" (55.50 becomes 55.5, 100.00 becomes 100), dates use
        ' yyyy-MM-dd, and other values are trimmed, so padded text columns compare without their
        ' spaces.
        Return Run(Function() f.NXE.DbEmpresa.GetDataTableWithParameters(sql, p).Rows.Cast(Of DataRow)().
                       Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) If(TypeOf v Is Decimal, CDec(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture),
                                                                                             If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd"), v.ToString().Trim()))))).ToArray())
    End Function

    Private Shared Function Abrir() As FrmMain
        ' The company is set before Principal, and every query below runs against it.
        Configurar(empresa:="PRUEBAS")
        Return Principal()
    End Function

    <Fact>
    Public Sub TheMailboxsSuppliersCustomersAndArticlesAreCreatedAndOverwrittenWhenAsked()
        Dim f = Abrir()
        Try
            Buzon("Proveedores", "CODPRO;NOMPRO;NIFPRO;TIPIVA;CUENTA", "7;FERRETERIA NUEVA S.L.;B70000007;ORD21;40000007")
            ' Two messages are expected and answered with DialogResult.Yes. The second one read
            ' must be "Finalizado Ok".
            Dim avisos = Mensajes(2, DialogResult.Yes)
            Pulsar(f, "BBI_ImportarBuzonProveedores")
            Assert.Equal("Finalizado Ok", Esperar(avisos)(1))
            Assert.Equal({"FERRETERIA NUEVA S.L. B70000007 ORD21"}, Valores(f, "SELECT NOMPRO, NIFPRO, TIPIVA FROM PROVEED WHERE CODPRO = '7'"))
            ' Its account is opened with it.
            Assert.Equal({"FERRETERIA NUEVA S.L."}, Valores(f, "SELECT DESCCUE FROM CUENTAS WHERE CUENTA = '40000007'"))

            ' Only new ones: the supplier that is there stays as it was.
            Buzon("Proveedores", "CODPRO;NOMPRO;NIFPRO;TIPIVA", "7;FERRETERIA RENOVADA S.L.;B70000007;ORD21")
            ' The supplier-only import adds only codes that do not exist yet, so the renamed
            ' supplier 7 is left unchanged.
            avisos = Mensajes(2, DialogResult.Yes)
            Pulsar(f, "BBI_ImportarBuzonProveedores")
            Esperar(avisos)
            Assert.Equal({"FERRETERIA NUEVA S.L."}, Valores(f, "SELECT NOMPRO FROM PROVEED WHERE CODPRO = '7'"))

            ' The whole mailbox, overwriting.
            Buzon("Clientes", "CODCLI;NOMCLI;NIFCLI", "5;CLIENTE NUEVO S.A.;A50000005")
            ' 0.15.ToString writes the price in the current culture's format.
            Buzon("Articulos", "CODART;DESCART;PRCCOMPRA;TIPIVA", "TOR001;Tornillo M6;" & 0.15.ToString() & ";ORD21")
            ' The whole-mailbox import shows a single message and, unlike the supplier import,
            ' overwrites code 7 with the new name.
            Dim aviso = Mensaje()
            Pulsar(f, "BBI_ImportarBuzones")
            Assert.Equal("Finalizado Ok", Esperar(aviso))
            Assert.Equal({"FERRETERIA RENOVADA S.L."}, Valores(f, "SELECT NOMPRO FROM PROVEED WHERE CODPRO = '7'"))
            Assert.Equal({"CLIENTE NUEVO S.A. A50000005"}, Valores(f, "SELECT NOMCLI, NIFCLI FROM CLIENTES WHERE CODCLI = '5'"))
            Assert.Equal({"Tornillo M6 0.15 ORD21"}, Valores(f, "SELECT DESCART, PRCCOMPRA, TIPIVA FROM ARTICULO WHERE CODART = 'TOR001'"))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub ANewSupplierOrCustomerWithoutAnAccountHasItsOwnOpenedAndItsInvoiceIsBookedOnIt()
        Dim f = Abrir()
        Try
            Buzon("Proveedores", "CODPRO;NOMPRO;NIFPRO;TIPIVA", "20;SUMINISTROS VEINTE S.L.;B20000020;ORD21")
            ' Supplier 20 has no CUENTA column and customer 31 has an empty one, so each must get
            ' a new account.
            Buzon("Clientes", "CODCLI;NOMCLI;NIFCLI;CUENTA", "31;CLIENTE TREINTA Y UNO S.A.;A31000031;")
            Dim aviso = Mensaje()
            Pulsar(f, "BBI_ImportarBuzones")
            Assert.Equal("Finalizado Ok", Esperar(aviso))
            ' The expected accounts put each code, padded to four digits, after 4000 for the
            ' supplier and 4300 for the customer, named after the party.
            Assert.Equal({"40000020 SUMINISTROS VEINTE S.L.", "43000031 CLIENTE TREINTA Y UNO S.A."},
                         Valores(f, "SELECT C.CUENTA, C.DESCCUE FROM CUENTAS C WHERE C.CUENTA IN (SELECT CUENTA FROM PROVEED WHERE CODPRO = '20' UNION SELECT CUENTA FROM CLIENTES WHERE CODCLI = '31') ORDER BY C.CUENTA"))

            ' EXE adds no VAT, so the invoice's total stays at its price of 55.
            Buzon("Facturas", "FECHA;REFERENCIA;CODPRO;CODART;UNIDADES;PRECIO;TIPIVA", "2023-03-05;V-20;20;CHA001;1;55;EXE")
            Assert.Equal("1 facturas importadas", Importar(f, "BBI_ImportarFacturas", "Facturas"))
            ' The credit row of the invoice's entry goes to the newly opened account 40000020 for
            ' the whole 55.
            Assert.Equal({"40000020 55"}, Valores(f, "SELECT A.CUENTA, A.HABER FROM APUNTES A JOIN CABEFACC H ON H.NUMAPUNTE = A.NUMAPUNTE WHERE H.REFERENCIA = 'V-20' AND A.HABER <> 0"))
        Finally
            Cerrar(f)
        End Try
    End Sub

    ''' <summary>Presses "Importar" in the import window of the mailbox's file when it shows, then closes it; what the import said.</summary>
    Private Shared Function Importar(f As FrmMain, boton As String, archivo As String) As String
        Dim aviso = Mensaje()
        ' The handler is registered before the button is pressed, so it is ready when the window
        ' titled "Importar <archivo> del buzón" appears.
        Responder(Of Form)(Sub(w)
                               w.Controls.OfType(Of Button)().Single(Function(b) b.Name = "BImportar").PerformClick()
                               w.Close()
                           End Sub, Function(w) w.Text = "Importar " & archivo & " del buzón")
        Pulsar(f, boton)
        ' Mensaje is created before the press, so the message the import shows is the one
        ' returned.
        Return Esperar(aviso)
    End Function

    <Fact>
    Public Sub TheMailboxsEntriesCarteraAndInvoicesAreImportedFromTheirWindows()
        Dim f = Abrir()
        Try
            ' An account of the prefix of new accounts (629) is created; any other must exist.
            Buzon("Asientos", "NUMAPUNTE;FECHA;CUENTA;DESCAPU;DEBE;HABER;DESCCUE", "1;2023-04-01;99999999;Mal;50;0;", "1;2023-04-01;57200001;Mal;0;50;")
            Assert.Equal("La cuenta 99999999 no existe", Importar(f, "BBI_ImportarAsientos", "Asientos"))
            ' None of the refused file's rows is stored, not even the one on the existing account
            ' 57200001.
            Assert.Empty(Valores(f, "SELECT * FROM APUNTES WHERE DESCAPU = 'Mal'"))
            Buzon("Asientos", "NUMAPUNTE;FECHA;CUENTA;DESCAPU;DEBE;HABER;DESCCUE", "1;2023-04-01;62900001;Limpieza;50;0;Otros servicios",
                  "1;2023-04-01;57200001;Limpieza;0;50;", "2;2023-04-02;60000000;Compra;10;0;", "2;2023-04-02;40000001;Compra;0;10;")
            ' The two NUMAPUNTE values give two entries, and 62900001 is created with the DESCCUE
            ' given in the file.
            Assert.Equal("2 asientos importados", Importar(f, "BBI_ImportarAsientos", "Asientos"))
            Dim asientos = Valores(f, "SELECT NUMAPUNTE, FECHA, CUENTA, DEBE, HABER FROM APUNTES WHERE DESCAPU IN ('Limpieza', 'Compra') ORDER BY IDAPUNTE")
            Assert.Equal(4, asientos.Length)
            ' The leading entry number is cut off because it is assigned on import. The rest must
            ' match the file's rows in order.
            Assert.Equal({"2023-04-01 62900001 50 0", "2023-04-01 57200001 0 50", "2023-04-02 60000000 10 0", "2023-04-02 40000001 0 10"}, asientos.Select(Function(a) a.Substring(a.IndexOf(" ") + 1)))
            ' File entries 1 and 2 must end up with different entry numbers.
            Assert.NotEqual(asientos(0).Split(" "c)(0), asientos(2).Split(" "c)(0))
            Assert.Equal({"Otros servicios"}, Valores(f, "SELECT DESCCUE FROM CUENTAS WHERE CUENTA = '62900001'"))

            Buzon("Cartera", "CODPRO;FECHA;IMPORTE", "1;2023-07-15;" & 55.5.ToString())
            Assert.Equal("1 vencimientos importados", Importar(f, "BBI_ImportarCartera", "Cartera"))
            ' A due date imported without an invoice leaves IDFACC null.
            Assert.Equal({"2023-07-15 55.5"}, Valores(f, "SELECT FECHA, IMPORTE FROM CARTERA WHERE CODPRO = '1' AND IDFACC IS NULL"))

            ' Rows sharing a reference form one invoice. IMP-1's base is 2 × 12 + 1 × 10 = 34, and
            ' its file total 41.14 is 34 × 1.21.
            Buzon("Facturas", "FECHA;REFERENCIA;CODPRO;CODART;UNIDADES;PRECIO;TOTAL", "2023-03-01;IMP-1;1;CHA001;2;12;" & 41.14.ToString(),
                  "2023-03-01;IMP-1;1;CHA001;1;10;" & 41.14.ToString(), "2023-03-02;IMP-2;1;CHA001;1;100;121")
            Assert.Equal("2 facturas importadas", Importar(f, "BBI_ImportarFacturas", "Facturas"))
            Assert.Equal({"IMP-1 34 41.14", "IMP-2 100 121"}, Valores(f, "SELECT REFERENCIA, BASE, TOTDOC FROM CABEFACC WHERE REFERENCIA LIKE 'IMP-%' ORDER BY REFERENCIA"))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub DocumentsAreImportedFromAnExcelWorkbook()
        Dim f = Abrir()
        Try
            Dim libro = Path.Combine(Carpeta, "Documentos.xlsx")
            ' Inline strings need no shared-string part. Numeric cells carry only a CellValue.
            Dim texto = Function(r As String, t As String) New Cell With {.CellReference = r, .DataType = CellValues.InlineString, .InlineString = New InlineString(New Text(t))}
            Dim numero = Function(r As String, n As String) New Cell With {.CellReference = r, .CellValue = New CellValue(n)}
            Using d = SpreadsheetDocument.Create(libro, SpreadsheetDocumentType.Workbook)
                ' The sheet's Id rId1 links it to the worksheet part added under the same id just
                ' below.
                d.AddWorkbookPart().Workbook = New Workbook(New Sheets(New Sheet With {.Id = "rId1", .SheetId = 1, .Name = "Documentos"}))
                Dim hoja = d.WorkbookPart.AddNewPart(Of WorksheetPart)("rId1")
                ' 44958 is 01/02/2023, as Excel keeps the date.
                hoja.Worksheet = New Worksheet(New SheetData(
                    New Row({"A1", "B1", "C1", "D1", "E1", "F1", "G1"}.Zip({"TIPODOC", "FECHA", "REFERENCIA", "CODPRO", "CODART", "UNIDADES", "PRECIO"}, texto)),
                    New Row(texto("A2", "AC"), numero("B2", "44958"), texto("C2", "XL-ALB"), texto("D2", "1"), texto("E2", "CHA001"), numero("F2", "3"), numero("G2", "12.5")),
                    New Row(texto("A3", "OC"), numero("B3", "44958"), texto("C3", "XL-OFE"), texto("D3", "1"), texto("E3", "CHA001"), numero("F3", "1"), numero("G3", "50"))))
            End Using
            Pulsar(f, "BBI_ImportarDocumentos")
            ' The ribbon button opens the import window; Abrir then loads the workbook into it
            ' before BImportar is clicked.
            Dim excel = CType(Ventana("Importar documentos de Excel"), FImportarDocsExcel)
            Run(Sub() excel.Abrir(libro))
            Dim aviso = Mensaje()
            Run(Sub() excel.BImportar.PerformClick())
            Assert.Equal("2 documentos importados", Esperar(aviso))
            ' Worked example: XL-ALB has a base of 3 × 12.5 = 37.5, and 37.5 × 1.21 = 45.375,
            ' stored as 45.38. XL-OFE has 50 × 1.21 = 60.5.
            Assert.Equal({"2023-02-01 37.5 45.38"}, Valores(f, "SELECT FECHA, BASE, TOTDOC FROM CABEALBC WHERE REFERENCIA = 'XL-ALB'"))
            Assert.Equal({"2023-02-01 50 60.5"}, Valores(f, "SELECT FECHA, BASE, TOTDOC FROM CABEOFEC WHERE REFERENCIA = 'XL-OFE'"))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheDispatchReaderShowsTheDeliveryNoteRead()
        ' No company is given here, unlike in the other tests.
        Configurar()
        Dim f = Principal()
        Try
            Dim leido As New List(Of String)
            ' When the reader window appears, each code is typed and Enter is sent. The label and
            ' the grid's rows are recorded, and then the window is closed.
            Responder(Of Form)(Sub(w)
                                   Dim lectura = w.Controls.OfType(Of TextBox)().Single()
                                   For Each codigo In {"ALV-2024-01", "NOPE"}
                                       lectura.Text = codigo
                                       Invocar(lectura, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                       Dim lineas = CType(w.Controls.OfType(Of DataGridView)().Single().DataSource, DataTable)
                                       ' A null DataSource contributes no values, so an unknown
                                       ' code records its label alone.
                                       leido.Add(w.Controls.OfType(Of Label)().Single().Text & " | " & String.Join(" ", If(lineas?.Rows.Cast(Of DataRow)().SelectMany(Function(r) r.ItemArray), {})))
                                   Next
                                   w.Close()
                               End Sub, Function(w) w.Text = "Lector de expediciones")
            Pulsar(f, "BBI_ExpedicionesLector")
            ' The known delivery note shows its one line, with 20 formatted as "0.0000" in the
            ' current culture. NOPE shows only its message.
            Assert.Equal({"Albarán 1/1 - 1 COMERCIAL SUR S.L. | PAP001 Papel A4 500 hojas " & 20D.ToString("0.0000"), "No existe el albarán NOPE | "}, leido)
        Finally
            Cerrar(f)
        End Try
    End Sub

End Class
