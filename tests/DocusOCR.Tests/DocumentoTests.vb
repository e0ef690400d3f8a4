Imports StrControles

''' <summary>
''' FrmDoc, the document entry that FrmMain's "Nuevo documento" opens, on the company PRUEBAS of the ERP stand-in: the
''' supplier's data, the total worked back into the lines, the last invoice's lines, the documents posted and opened.
''' Its documents are dated before the supplier's last seeded invoice (20/01/2024), which "U" copies.
''' </summary>
Public Class DocumentoTests

    ''' <summary>The document entry opened from FrmMain's ribbon (no Intro pressed by itself), its FrmMain in f.</summary>
    Private Shared Function Abrir(ByRef f As FrmMain) As FrmDoc
        ' The window is found below by the caption "PRUEBAS - Nuevo doc.", which includes this
        ' company name, so changing the company here means changing that caption too.
        Configurar(empresa:="PRUEBAS", retardo:=0)
        f = Principal()
        Pulsar(f, "BBI_NuevoDoc")
        ' CType fails if the window found by that caption is not a FrmDoc, so a wrong window fails
        ' the test here rather than later.
        Return CType(Ventana("PRUEBAS - Nuevo doc."), FrmDoc)
    End Function

    Private Shared Sub Escribir(doc As FrmDoc, caja As String, texto As String)
        ' Each field is typed by setting its Text. The tests rely on the form reacting to that
        ' change, for example by looking up a supplier or recomputing the lines.
        Run(Sub() Obtener(Of Control)(doc, caja).Text = texto)
    End Sub

    Private Shared Function Texto(doc As FrmDoc, nombre As String) As String
        ' Obtener is asked for Object so that ToolStripItems, which are not Controls, can be read
        ' through the same name lookup. Anything that is neither type makes the CType to Control
        ' fail.
        Return Run(Function()
                       Dim c = Obtener(Of Object)(doc, nombre)
                       Return If(TypeOf c Is ToolStripItem, CType(c, ToolStripItem).Text, CType(c, Control).Text)
                   End Function)
    End Function

    Private Shared Function Lineas(doc As FrmDoc) As StrGrid
        ' StrGr is the inner grid whose cells the tests read and set by column index.
        Return Obtener(Of StrGrid)(doc, "StrGrLineas")
    End Function

    ''' <summary>The code, name, account, quantity, price and VAT type of the lines (the row for new ones too, when it holds a code).</summary>
    Private Shared Function Filas(doc As FrmDoc) As String()
        ' A row is kept only when column 2 (the code) is not empty. The six columns are joined
        ' with single spaces, so an empty quantity shows as a double space, as in "60000000  12
        ' ORD21".
        Return Run(Function() Enumerable.Range(0, Lineas(doc).StrGr.RowCount).
                       Where(Function(i) Lineas(doc).Texto(2, i) <> "").
                       Select(Function(i) String.Join(" ", {2, 3, 4, 5, 6, 13}.Select(Function(c) Lineas(doc).Texto(c, i)))).ToArray())
    End Function

    Private Shared Function Procesable(doc As FrmDoc) As Boolean
        ' Whether the document may be posted is read from BProcesar.Enabled, which the tests take
        ' as the form's verdict on supplier, date and total.
        Return Run(Function() Obtener(Of Button)(doc, "BProcesar").Enabled)
    End Function

    Private Shared Sub Tecla(doc As FrmDoc, k As Keys)
        ' FMain_KeyDown is called directly with doc as sender, so the shortcut runs without any
        ' control needing focus.
        Run(Sub() Invocar(doc, "FMain_KeyDown", doc, New KeyEventArgs(k)))
    End Sub

    ''' <summary>A document of supplier 1 with total 121 (its default article at 100 and VAT 21%), posted with F3.</summary>
    Private Shared Sub Procesar(doc As FrmDoc, referencia As String)
        ' Worked example: a total of 121 at 21% VAT gives a base of 121 / 1.21 = 100. The posting
        ' tests check that base as the line's price.
        Escribir(doc, "TProveedor", "1")
        ' ToShortDateString writes the date in the current culture's format.
        Escribir(doc, "TFecha", New Date(2023, 5, 10).ToShortDateString())
        Escribir(doc, "TReferencia", referencia)
        Escribir(doc, "TTotal", "121")
        ' Asserting readiness first means a document the form refuses fails here, not as a missing
        ' row in the queries that follow.
        Assert.True(Procesable(doc))
        Tecla(doc, Keys.F3)
    End Sub

    Private Shared Function Fila(doc As FrmDoc, sql As String, ParamArray valores As Object()) As DataRow
        ' Single throws unless exactly one row matches, so each reference the tests post must be
        ' unique in the company's data. The values fill the query's parameters, such as @p0.
        Return Run(Function() doc.NXE.DbEmpresa.GetDataTableWithParameters(sql, valores).Rows.Cast(Of DataRow)().Single())
    End Function

    <Fact>
    Public Sub ASupplierCodeFillsItsDataItsVatTypeOfTheDateAndItsDefaultArticle()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            Escribir(doc, "TProveedor", "1")
            ' LLFechaPago's caption depends on the supplier: it reads "Fecha de envío" here and
            ' "Fecha de pago" for supplier 2 below.
            Assert.Equal({"METALES OESTE S.L.   B66666666", "ORD21", "21%", "2 30 dias", "1 Transferencia", "1 BANCO PRUEBAS", "SI", "Fecha de envío"},
                         {"LProveedorNombre", "LTipIva", "LPorcIva", "CoFormaPago", "CoDocPago", "CoBanco", "LEnviar", "LLFechaPago"}.Select(Function(c) Texto(doc, c)))
            ' The default article fills a single line with no quantity and a price of 12, hence
            ' the double space.
            Assert.Equal({"CHA001 Chapa de acero 2 mm 60000000  12 ORD21"}, Filas(doc))
            ' A known supplier turns the box LightGreen. The unknown code 99 turns it LightSalmon
            ' in the Procesar test further down.
            Assert.Equal(Color.LightGreen, Run(Function() doc.TProveedor.BackColor))

            ' Supplier 2 has the 18% type, which the 21% one replaced on 01/09/2012.
            Escribir(doc, "TFecha", New Date(2012, 1, 1).ToShortDateString())
            ' The 2012 date is typed before the supplier, so the VAT type is resolved for that
            ' date when the supplier loads.
            Escribir(doc, "TProveedor", "2")
            Assert.Equal({"ELECTRICIDAD ANTIGUA S.L.   B12121212", "ORD18", "18%", "NO", "Fecha de pago"},
                         {"LProveedorNombre", "LTipIva", "LPorcIva", "LEnviar", "LLFechaPago"}.Select(Function(c) Texto(doc, c)))
            ' Changing only the date re-resolves the type for the same supplier 2: ORD21 in 2023.
            Escribir(doc, "TFecha", New Date(2023, 5, 10).ToShortDateString())
            Assert.Equal("ORD21", Texto(doc, "LTipIva"))
        Finally
            ' Cerrar sits in Finally, so it runs whether or not an assert fails.
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheArticleColumnFindsTheArticleByTheSuppliersReferenceItsCodeOrItsDescription()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            Escribir(doc, "TProveedor", "1")
            ' Each search text goes into column 1 of a newly added row, and the code it resolves
            ' to is read back from column 2.
            Dim codigos = {"CH-2MM", "CHA001", "Chapa", "XYZ"}.Select(Function(dato) Run(Function()
                                                                                                 Lineas(doc).StrGr.Rows.Add()
                                                                                                 ' RowCount - 2 is the row just added, because the
                                                                                                 ' grid's new-row line stays last.
                                                                                                 Dim i = Lineas(doc).StrGr.RowCount - 2
                                                                                                 Lineas(doc).StrGr.Item(1, i).Value = dato
                                                                                                 Return Lineas(doc).Texto(2, i)
                                                                                             End Function)).ToArray()
            ' The supplier's reference CH-2MM, the code CHA001 and the word "Chapa" all resolve to
            ' CHA001. An unmatched text leaves the code empty.
            Assert.Equal({"CHA001", "CHA001", "CHA001", ""}, codigos)
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheGenericSupplierTakesItsDataFromItsLastInvoiceWithThatNifAndPostsThem()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            Escribir(doc, "TProveedor", "0")
            ' Code 0 is the generic supplier, whose data is taken from the panel and found by NIF.
            Assert.True(Run(Function() doc.PanelGenerico.Visible))
            Run(Sub()
                    doc.TGenericoCif.Text = "B5555"
                    ' OnLeave is invoked so that the lookup by NIF runs as if focus had left the
                    ' box.
                    Invocar(doc.TGenericoCif, "OnLeave", EventArgs.Empty)
                End Sub)
            Assert.Equal({"TALLER LOPEZ", "08001", "2 Recibo domiciliado"}, {"TGenericoNombre", "TGenericoCodPostal", "CoDocPago"}.Select(Function(c) Texto(doc, c)))
            Run(Sub() Lineas(doc).StrGr.Item(1, 0).Value = "0")
            Escribir(doc, "TFecha", New Date(2023, 5, 12).ToShortDateString())
            Escribir(doc, "TReferencia", "VAR-02")
            Escribir(doc, "TTotal", "121")
            Tecla(doc, Keys.F3)
            ' Decimals are written with InvariantCulture and strings are trimmed, so neither
            ' culture nor padded columns affect the comparison. The name is stored in both NOMPRO
            ' and RAZON, and the postal code in DTOPRO.
            Assert.Equal({"0", "B5555", "TALLER LOPEZ", "TALLER LOPEZ", "08001", "121.00"},
                         Fila(doc, "SELECT CODPRO, NIFPRO, NOMPRO, RAZON, DTOPRO, TOTDOC FROM CABEFACC WHERE REFERENCIA = @p0", "VAR-02").ItemArray.
                             Select(Function(v) If(TypeOf v Is Decimal, CDec(v).ToString("0.00", Globalization.CultureInfo.InvariantCulture), v.ToString().Trim())))
            ' Once posted, the generic panel is hidden again.
            Assert.False(Run(Function() doc.PanelGenerico.Visible))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheGenericSupplierOfADeliveryNoteTakesItsDataFromItsLastDeliveryNote()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            Run(Sub()
                    ' This delivery note of the generic supplier is what the NIF lookup must find.
                    ' Its postal code again goes in DTOPRO.
                    doc.NXE.DbEmpresa.Execute("INSERT INTO CABEALBC (SERIE, NUMDOC, FECHA, REFERENCIA, CODPRO, NOMPRO, NIFPRO, DTOPRO) VALUES ('1', 90, '2024-04-01', 'ALB-GEN', '0', 'ALMACEN GOMEZ', 'B4444', '28001')")
                    ' The document type is switched to delivery note before the supplier is typed,
                    ' so the lookup searches delivery notes instead of invoices.
                    Obtener(Of ToolStripMenuItem)(doc, "ALBARANMenuItem").PerformClick()
                End Sub)
            Escribir(doc, "TProveedor", "0")
            Run(Sub()
                    doc.TGenericoCif.Text = "B4444"
                    Invocar(doc.TGenericoCif, "OnLeave", EventArgs.Empty)
                End Sub)
            Assert.Equal({"ALMACEN GOMEZ", "28001"}, {"TGenericoNombre", "TGenericoCodPostal"}.Select(Function(c) Texto(doc, c)))
        Finally
            ' The inserted row is deleted in Finally, so later lookups of NIF B4444 do not find
            ' it.
            Run(Sub() doc.NXE.DbEmpresa.Execute("DELETE FROM CABEALBC WHERE REFERENCIA = 'ALB-GEN'"))
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheTotalIsWorkedBackIntoTheFirstLinesPriceThroughVatAndDiscounts()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            Escribir(doc, "TProveedor", "1")
            ' Column 8 takes a 10% discount on the first line.
            Run(Sub() Lineas(doc).StrGr.Item(8, 0).Value = 10.0)
            ' ToString uses the current culture's decimal separator, the same format the other
            ' typed numbers use.
            Escribir(doc, "TTotal", 108.9.ToString())
            ' 108.90 less 21% VAT is 90.00, which is 100.00 less 10%.
            Assert.Equal({"CHA001 Chapa de acero 2 mm 60000000 1 100 ORD21"}, Filas(doc))
            ' Column 7 holds the line's gross of 100, LBase the net of 90 after the discount, and
            ' LTotal the typed 108.90, all in the current culture's format.
            Assert.Equal({Format(100, "#,###,##0.00"), Format(90, "#,###,##0.00"), Format(108.9, "#,###,##0.00")},
                         {Run(Function() Lineas(doc).Texto(7, 0)), Texto(doc, "LBase"), Texto(doc, "LTotal")})
            ' Columns 8 and 12 are expected to be visible at this point.
            Assert.True(Run(Function() Lineas(doc).StrGr.Columns(8).Visible AndAlso Lineas(doc).StrGr.Columns(12).Visible))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub ATotalReadByOcrIsReadAsANumber()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            Escribir(doc, "TProveedor", "1")
            ' O for 0, EUR for the currency, and both separators: the last is the decimal one.
            Escribir(doc, "TTotal", "1.210,OO EUR")
            ' Worked example: "1.210,OO" becomes 1210.00, since the O's read as zeros, EUR is
            ' dropped and the comma, coming last, is the decimal separator.
            Assert.Equal(Format(1210, "#,###,##0.00"), Texto(doc, "LTotal"))
            ' 1210 / 1.21 = 1000, which becomes the default article's price.
            Assert.Equal({"CHA001 Chapa de acero 2 mm 60000000 1 1000 ORD21"}, Filas(doc))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub UCopiesTheLinesOfTheSuppliersLastInvoice()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            Escribir(doc, "TProveedor", "1")
            Escribir(doc, "TTotal", "U")
            ' "U" is a command, not a total: it copies the lines and leaves the total box empty.
            Assert.Equal("", Texto(doc, "TTotal"))
            ' MO-118: 10 CHA001 at 12; the code and the price are copied.
            Assert.Equal({"CHA001 Chapa de acero 2 mm 60000000  12 ORD21"}, Filas(doc))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub ProcesarPostsTheInvoiceWithItsLinesAndTotalLogsItAndResets()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            Escribir(doc, "TFechaPago", New Date(2023, 6, 30).ToShortDateString())
            ' The payment date typed here becomes the due date of the cartera row checked below.
            Procesar(doc, "FC-POSTED")
            Dim h = Fila(doc, "SELECT IDFACC, CODPRO, FECHA, TOTDOC, FORPAG, DOCPAG, CODBAN, NUMAPUNTE, SERIE, NUMDOC FROM CABEFACC WHERE REFERENCIA = @p0", "FC-POSTED")
            ' FORPAG 2, DOCPAG 1 and CODBAN 1 are the supplier's defaults shown in the first test.
            Assert.Equal({"1", "10/05/2023", "121.00", "2", "1", "1"}, {h("CODPRO").ToString().Trim(), CDate(h("FECHA")).ToString("dd/MM/yyyy"),
                         CDec(h("TOTDOC")).ToString("0.00", Globalization.CultureInfo.InvariantCulture), h("FORPAG").ToString(), h("DOCPAG").ToString(), h("CODBAN").ToString()})
            Dim l = Fila(doc, "SELECT CODART, UNIDADES, PRECIO, TIPIVA, BASELIN, CUENTA FROM LINEFACT WHERE IDFACC = @p0", h("IDFACC"))
            ' The single line has quantity 1 and price and base 100 (121 / 1.21), on the article's
            ' account 60000000.
            Assert.Equal({"CHA001", "1", "100", "ORD21", "100", "60000000"}, l.ItemArray.Select(Function(v) If(TypeOf v Is Decimal, CDec(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture), v.ToString().Trim())))
            Assert.Equal(New Date(2023, 6, 30), CDate(Fila(doc, "SELECT FECHA FROM CARTERA WHERE IDFACC = @p0", h("IDFACC"))(0)))
            ' This counts the rows of the accounting entry whose number the header stores in
            ' NUMAPUNTE.
            Assert.Equal(3, Run(Function() doc.NXE.DbEmpresa.GetDataTableWithParameters("SELECT * FROM APUNTES WHERE NUMAPUNTE = @p0", h("NUMAPUNTE")).Rows.Count))

            ' The log must hold exactly one row. Its first subitem is skipped, and the next seven
            ' are checked below.
            Dim log = Run(Function() doc.LvLog.Items.Cast(Of ListViewItem)().Single().SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(1).Select(Function(s) s.Text).ToArray())
            Assert.Equal({"PRUEBAS", h("IDFACC").ToString(), h("NUMAPUNTE").ToString(), "FC", "FC-POSTED", New Date(2023, 5, 10).ToShortDateString(), "1"}, log.Take(7))
            ' After posting, the typed boxes and the supplier label are cleared, while the labels
            ' on the right describe the document just posted.
            Assert.Equal({"", "", "", "", h("IDFACC").ToString(), "FC", h("SERIE").ToString(), h("NUMDOC").ToString(), Format(121, "#,###,##0.00")},
                         {"TProveedor", "TReferencia", "TTotal", "LProveedorNombre", "LIdNexus", "LTipoDoc", "LSerie", "LNumero", "LTotalDoc"}.Select(Function(c) Texto(doc, c)))
            ' With the lines emptied and no supplier or total left, Procesar is disabled again.
            Assert.Empty(Filas(doc))
            Assert.False(Procesable(doc))
        Finally
            Cerrar(f)
        End Try
    End Sub

    ''' <summary>A document of supplier prov with that total typed, posted with F3: the messages shown (none when it posts).</summary>
    Private Shared Function ProcesarTotal(doc As FrmDoc, prov As String, referencia As String, total As Double) As String()
        Escribir(doc, "TProveedor", prov)
        Escribir(doc, "TFecha", New Date(2023, 5, 10).ToShortDateString())
        Escribir(doc, "TReferencia", referencia)
        Escribir(doc, "TTotal", total.ToString())
        ' LTotal must show the typed total formatted before F3, so a total the form failed to read
        ' fails here.
        Assert.Equal(Format(total, "#,###,##0.00"), Texto(doc, "LTotal"))
        Return Avisos(Sub() Invocar(doc, "FMain_KeyDown", doc, New KeyEventArgs(Keys.F3)))
    End Function

    <Fact>
    Public Sub ATotalWhoseVatEndsInHalfACentPostsAsTheFormShowsIt()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            ' 130.08 is 107.50 and its 21% VAT, 22.575, rounded half away from zero.
            Assert.Empty(ProcesarTotal(doc, "1", "FC-HALF", 130.08))
            Dim h = Fila(doc, "SELECT H.TOTDOC, L.BASELIN FROM CABEFACC H JOIN LINEFACT L ON L.IDFACC = H.IDFACC WHERE H.REFERENCIA = @p0", "FC-HALF")
            ' Worked example: the VAT 22.575 rounds to 22.58, and 107.50 + 22.58 = 130.08. The
            ' base is therefore stored as 107.50 with no cent moved.
            Assert.Equal({130.08D, 107.5D}, {CDec(h(0)), CDec(h(1))})
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub ALineWithNoVatTypeIsPostedWithoutVatAsTheFormCountsIt()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            ' Supplier 2 has no default article: its line takes the total as its price, with no VAT type.
            Assert.Empty(ProcesarTotal(doc, "2", "FC-NOVAT", 130.08))
            Dim h = Fila(doc, "SELECT H.TOTDOC, L.TIPIVA FROM CABEFACC H JOIN LINEFACT L ON L.IDFACC = H.IDFACC WHERE H.REFERENCIA = @p0", "FC-NOVAT")
            ' With no VAT type the line is stored as EXE, so the booked total equals the price of
            ' 130.08.
            Assert.Equal({"130.08", "EXE"}, {CDec(h(0)).ToString(Globalization.CultureInfo.InvariantCulture), h(1).ToString()})
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub ADocumentOfTwoVatRatesPostsAsTheFormAddsItsLines()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            Escribir(doc, "TProveedor", "1")
            Escribir(doc, "TFecha", New Date(2023, 5, 10).ToShortDateString())
            Escribir(doc, "TReferencia", "FC-2IVA")
            ' 23 is only a starting total; the prices set below replace what the form derived from
            ' it.
            Escribir(doc, "TTotal", "23")
            ' Two lines of 10.02, at 10% and 21%: base 20.04, VAT 1.002 + 2.1042, total 23.15; the ERP rounds the VAT of
            ' each type, 1.00 + 2.10, and books 23.14.
            Run(Sub()
                    Dim g = Lineas(doc).StrGr
                    ' Column 6 is the price and column 13 the VAT type, so the first line becomes
                    ' 10.02 at RED10.
                    g.Item(6, 0).Value = 10.02
                    g.Item(13, 0).Value = "RED10"
                    g.Rows.Add()
                    ' RowCount - 2 is the row just added, since the new-row line stays last.
                    Dim i = g.RowCount - 2
                    g.Item(2, i).Value = "CHA001"
                    ' Column 5 is the quantity. This line's VAT type is not set here, yet it is
                    ' stored as ORD21.
                    g.Item(5, i).Value = 1
                    g.Item(6, i).Value = 10.02
                End Sub)
            ' Worked example: 20.04 + 1.002 + 2.1042 = 23.1462, shown as 23.15 because the form
            ' adds the unrounded VAT.
            Assert.Equal(Format(23.15, "#,###,##0.00"), Texto(doc, "LTotal"))
            Assert.Empty(Avisos(Sub() Invocar(doc, "FMain_KeyDown", doc, New KeyEventArgs(Keys.F3))))
            Dim h = Fila(doc, "SELECT IDFACC, TOTDOC FROM CABEFACC WHERE REFERENCIA = @p0", "FC-2IVA")
            ' 20.04 + 1.00 + 2.10 = 23.14, since each type's VAT is rounded before the sum.
            Assert.Equal(23.14D, CDec(h("TOTDOC")))
            Assert.Equal({"ORD21 10.02", "RED10 10.02"}, Run(Function() doc.NXE.DbEmpresa.GetDataTableWithParameters("SELECT TIPIVA, BASELIN FROM LINEFACT WHERE IDFACC = @p0 ORDER BY TIPIVA", h("IDFACC")).
                         Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString() & " " & CDec(r(1)).ToString(Globalization.CultureInfo.InvariantCulture)).ToArray()))
            ' After posting, LTotalDoc shows the booked 23.14, not the 23.15 the form computed.
            Assert.Equal(Format(23.14, "#,###,##0.00"), Texto(doc, "LTotalDoc"))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub AClosedDocumentWindowTakesItsTabAwayAndAnyCompanySwitchQuietly()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            ' The tab is counted as the ToolStrip items on FrmMain whose text is the document
            ' window's caption.
            Dim pestanas = Function() Run(Function() f.Controls.OfType(Of ToolStrip)().SelectMany(Function(t) t.Items.Cast(Of ToolStripItem)()).Count(Function(i) i.Text = "PRUEBAS - Nuevo doc."))
            Assert.Equal(1, pestanas())
            Cerrar(doc)
            Assert.Equal(0, pestanas())
            ' Avisos returns the messages shown while the company changes, and none may appear.
            Assert.Empty(Avisos(Sub() f.CoEmpresa.EditValue = "DEMO"))
            Assert.EndsWith(" - DEMO", Run(Function() f.Text))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheLastDocumentItsEntryAndItsCarteraOpenInTheErp()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            Procesar(doc, "FC-OPEN")
            ' The join with CARTERA makes Single fail unless the posted invoice has exactly one
            ' due-date row.
            Dim h = Fila(doc, "SELECT H.IDFACC, H.NUMAPUNTE, C.NUMCARTERA FROM CABEFACC H JOIN CARTERA C ON C.IDFACC = H.IDFACC WHERE H.REFERENCIA = @p0", "FC-OPEN")
            ' Ventana must find a window captioned with the name and the id, so each key is
            ' checked through the window it opens: the invoice, its entry and its cartera.
            For Each k In {(Keys.F5, "manFacturaC " & h(0).ToString()), (Keys.F6, "manApuntes " & h(1).ToString()), (Keys.F7, "manCartera " & h(2).ToString())}
                Tecla(doc, k.Item1)
                Run(Sub() Ventana(k.Item2).Close())
            Next
            ' The same from the log's row.
            Run(Sub() doc.TabC.SelectedTab = doc.TabLog)
            Run(Sub() doc.LvLog.Items(0).Selected = True)
            Run(Sub() doc.TSB_VerDoc.PerformClick())
            Run(Sub() Ventana("manFacturaC " & h(0).ToString()).Close())
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub ADeliveryNoteAndAnOfferArePostedAndOpenedLikewise()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            ' Each tuple holds the menu item, header table, id column, type code and window
            ' caption prefix. The type code also builds the reference, such as AC-POSTED.
            For Each d In {("ALBARANMenuItem", "CABEALBC", "IDALBC", "AC", "manAlbaranC "), ("OfertaMenuItem", "CABEOFEC", "IDOFEC", "OC", "manOfertaC ")}
                ' The menu item switches the document type before Procesar types and posts the
                ' data.
                Run(Sub() Obtener(Of ToolStripMenuItem)(doc, d.Item1).PerformClick())
                Procesar(doc, d.Item4 & "-POSTED")
                Dim h = Fila(doc, $"SELECT {d.Item3}, TOTDOC, CODPRO FROM {d.Item2} WHERE REFERENCIA = @p0", d.Item4 & "-POSTED")
                Assert.Equal(121D, CDec(h("TOTDOC")))
                ' LTipoDoc shows the type code and LIdNexus the id of the new header.
                Assert.Equal({d.Item4, h(0).ToString()}, {Texto(doc, "LTipoDoc"), Texto(doc, "LIdNexus")})
                Tecla(doc, Keys.F5)
                Run(Sub() Ventana(d.Item5 & h(0).ToString()).Close())
            Next
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub AnUnknownSupplierADateThatIsNoneOrATotalThatIsNoneKeepProcesarDisabled()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            ' 99 matches no supplier, so the name and VAT type stay empty and the box turns
            ' LightSalmon.
            Escribir(doc, "TProveedor", "99")
            Assert.Equal({"", ""}, {Texto(doc, "LProveedorNombre"), Texto(doc, "LTipIva")})
            Assert.Equal(Color.LightSalmon, Run(Function() doc.TProveedor.BackColor))
            Escribir(doc, "TProveedor", "1")
            ' 31/02/2023 is no real date. It turns TFecha LightSalmon and keeps Procesar disabled,
            ' even with supplier, reference and total all set.
            Escribir(doc, "TFecha", "31/02/2023")
            Escribir(doc, "TReferencia", "FC-NONE")
            Escribir(doc, "TTotal", "121")
            Assert.Equal(Color.LightSalmon, Run(Function() doc.TFecha.BackColor))
            Assert.False(Procesable(doc))
            Escribir(doc, "TFecha", New Date(2023, 5, 10).ToShortDateString())
            Assert.True(Procesable(doc))
            ' A total that is not a number disables Procesar again, even with a valid date.
            Escribir(doc, "TTotal", "abc")
            Assert.False(Procesable(doc))
            ' Lines that add up to nothing.
            Run(Sub() Lineas(doc).StrGr.Item(6, 0).Value = 0.0)
            Assert.Equal(Format(0, "#,###,##0.00"), Texto(doc, "LTotal"))
            Assert.False(Procesable(doc))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub VoiceControlStartsListeningFromItsMenu()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            Run(Sub() doc.ActivarControlPorVozToolStripMenuItem.PerformClick())
            Assert.True(Run(Function() doc.LVoz.Visible))
            ' After the menu click, LVoz shows and the private field _Voz must hold an instance.
            Assert.NotNull(Run(Function() Obtener(Of StrVoz.__StrVoz)(doc, "_Voz")))
        Finally
            Cerrar(f)
        End Try
    End Sub

End Class
