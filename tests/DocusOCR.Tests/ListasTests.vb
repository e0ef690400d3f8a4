Imports System.Runtime.Serialization
Imports DorriTix
Imports VALRITO.Satty
Imports VALRITO.Satty.Models

''' <summary>The windows FrmMain opens on the session's company: a3ERP's lists, the cartera, the liquidation entry, the documents.</summary>
Public Class ListasTests

    <Fact>
    Public Sub EachErpListOpensOnTheSeededRows()
        ' Configurar writes Docus.yaml with the defaults ADMIN, admin and DEMO. Principal then
        ' builds FrmMain without its Load handler and connects through ConectarTodo, so every test
        ' starts on a live session with the DEMO company.
        Configurar()
        Dim f = Principal()
        Try
            ' Each triple is the bar item's field name, the title of the window it opens, and a
            ' text that must appear somewhere in that window's grid.
            For Each l In {({"BBI_ClientesA3", "manClientes", "COMERCIAL SUR S.L."}), ({"BBI_ProveedoresA3", "manProveed", "SUMINISTROS NORTE S.L."}),
                           ({"BBI_ArticulosA3", "manArticulo", "Toner negro"}), ({"BBI_CuentasA3", "manCuentas", "IVA soportado"}),
                           ({"BBI_BancosA3", "manBancos", "BANCO PRINCIPAL"}), ({"BBI_DocPagoA3", "manDocPago", "Transferencia"}),
                           ({"BBI_FormasPagoA3", "manFormaPag", "Contado"}), ({"BBI_Asientos", "manApuntes", "Fra. PC-7781"}),
                           ({"BBI_OfeC", "manOfertaC", "OF-2024-01"}), ({"BBI_PedC", "manPedidoC", "PED-001"}), ({"BBI_AlbC", "manAlbaranC", "ALB-0311"}),
                           ({"BBI_FraC", "manFacturaC", "TR-0042"}), ({"BBI_DepC", "manDepositoC", "DEP-0007"}), ({"BBI_OfeV", "manOfertaV", "OFV-2024-01"}),
                           ({"BBI_PedV", "manPedidoV", "PDV-2024-01"}), ({"BBI_AlbV", "manAlbaranV", "ALV-2024-01"}), ({"BBI_FraV", "manFacturaV", "V-2024-001"}),
                           ({"BBI_DepV", "manDepositoV", "DPV-2024-01"})}
                ' Pulsar finds the BarItem by its field name through reflection and clicks it on
                ' the UI thread. The Invoke blocks until the click handler returns.
                Pulsar(f, l(0))
                Dim lista = Ventana(l(1))
                ' Ventana polls the open forms for up to 10 s and returns Nothing instead of
                ' throwing when nothing shows. This assert turns that case into a failure named
                ' after the window's title.
                Assert.True(lista IsNot Nothing, l(1))
                ' The cells of every row are flattened and trimmed, so the text may sit in any
                ' column and padded values still match. Filas reads the first GridControl found,
                ' or else the first DataGridView, and gives an empty array when it has no data
                ' source.
                Assert.Contains(l(2), Filas(lista).SelectMany(Function(r) r.ItemArray).Select(Function(v) Convert.ToString(v).Trim()))
            Next
        Finally
            ' Closing in Finally ends the session even when an assertion fails. Tests run one at a
            ' time on one UI thread, so the next one starts with no window of this one left open.
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheCarteraShowsTheCompanysDueItems()
        Configurar()
        Dim f = Principal()
        Try
            Pulsar(f, "BBI_Cartera")
            ' The title carries the company name, DEMO, taken from the settings.
            Dim cartera = Ventana("Cartera de DEMO")
            Assert.Same(f, Run(Function() cartera.MdiParent))
            ' Rows can arrive after the window shows. Hasta gives up silently after 10 s, and the
            ' comparison below then fails.
            Hasta(Function() Filas(cartera).Length > 0)
            ' Equal also checks the order, so the grid's row order is part of what is tested.
            ' Amounts are formatted with the invariant culture, so 242 always reads "242.00".
            Assert.Equal({"SUMINISTROS NORTE S.L. 242.00", "PAPELERIA CENTRAL S.A. 108.90", "COMERCIAL SUR S.L. 605.00", "TRANSPORTES RAPIDOS S.L. 181.50"},
                         Filas(cartera).Select(Function(r) $"{r("NOMBRE")} {CDec(r("IMPORTE")).ToString("0.00", Globalization.CultureInfo.InvariantCulture)}"))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheLiquidationEntrySettlesTheVatOfThePeriod()
        Configurar()
        Dim f = Principal()
        Try
            Dim resultado As String = Nothing
            ' Mensaje is armed before the click, so it catches the message box shown once the
            ' entry is generated. A 50 ms timer answers that box with OK.
            Dim aviso = Mensaje()
            ' Responder starts a 50 ms timer on the UI thread that acts on the first new visible
            ' form with this title. Because the dialog is modal, the timer ticks inside its
            ' message loop. The label is read after the dates are set, so its text must already
            ' reflect the period.
            Responder(Of Form)(Sub(p)
                                   p.Controls.OfType(Of DateTimePicker)().First(Function(d) d.Name = "FDesde").Value = New Date(2024, 1, 1)
                                   p.Controls.OfType(Of DateTimePicker)().First(Function(d) d.Name = "FHasta").Value = New Date(2024, 3, 31)
                                   resultado = p.Controls.OfType(Of Label)().First(Function(l) l.Name = "LResultado").Text
                                   p.Controls.OfType(Of Button)().First(Function(b) b.Name = "BGenerar").PerformClick()
                               End Sub, Function(p) p.Text = "Asiento de liquidación de IVA")
            ' The click's Invoke returns only after the modal dialog closes, so resultado is set
            ' by the time of the assertion.
            Pulsar(f, "BBI_AsientoLiquidacion")
            ' 105.00 charged minus 92.40 supported gives 12.60 to pay. N2 uses the current
            ' culture, just as the label does.
            Assert.Equal($"IVA repercutido: {105D:N2}{vbCrLf}IVA soportado: {92.4D:N2}{vbCrLf}A ingresar: {12.6D:N2}", resultado)
            ' CInt fails unless the message is exactly "Generado el asiento " followed by the
            ' entry number.
            Dim numero = CInt(Esperar(aviso).Replace("Generado el asiento ", ""))
            Dim apuntes = Run(Function() f.NXE.DbEmpresa.GetDataTableWithParameters("SELECT CUENTA, DEBE, HABER FROM APUNTES WHERE NUMAPUNTE = @p0 ORDER BY IDAPUNTE", numero))
            ' Debit 105.00 equals credits 92.40 + 12.60, so the entry balances. ORDER BY IDAPUNTE
            ' makes the expected order the insertion order.
            Assert.Equal({"47700001 105.00 0.00", "47200001 0.00 92.40", "47500001 0.00 12.60"},
                         apuntes.Rows.Cast(Of DataRow)().Select(Function(r) String.Format(Globalization.CultureInfo.InvariantCulture, "{0} {1:0.00} {2:0.00}", r(0), r(1), r(2))))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheDocumentListAndTheAiDeskOpenOnTheSessionsErpLink()
        Configurar()
        Dim f = Principal()
        Try
            ' The session's ERP object is captured here so the forms can be checked to hold this
            ' very instance.
            Dim erp = Run(Function() f.NXE.StrNax.StrActiveX)
            Pulsar(f, "BarButtonItemDocs")
            Dim docs = Ventana("Documentos de DEMO")
            ' Obtener reads a private field by reflection. It also tries "_" plus the name and
            ' walks up the base types.
            Assert.Same(erp, Obtener(Of __PridaTec)(docs, "_pridaTec"))
            Assert.Same(f, Run(Function() docs.MdiParent))

            ' The licence of a valid start: its end user is the seeded organisation, whose Docus key the licence service holds.
            Dim licencia = CType(FormatterServices.GetUninitializedObject(GetType(__AppLicence)), __AppLicence)
            ' GetUninitializedObject builds the licence without running its constructor, so this
            ' end-user organisation is the only field set.
            Fijar(licencia, "_endUserOrg", New __OrganizationInfo With {.OrganizationULID = "01M9X99CXVHXJQQT6QDW4NR4WC"})
            ' The main window's licence object now holds that licence, which BBI_AIAgent checks
            ' before opening the desk.
            Fijar(f.Docus.SattyLicence, "_appLicence", licencia)
            Pulsar(f, "BBI_AIAgent")
            Dim ai As FrmDocAI = Nothing
            ' FrmDocAI is found by type rather than title, and may show only after the click has
            ' returned.
            Hasta(Function()
                      ai = Application.OpenForms.OfType(Of FrmDocAI)().FirstOrDefault()
                      Return ai IsNot Nothing
                  End Function)
            Assert.Same(erp, Obtener(Of __PridaTec)(ai, "_activeX"))
            Assert.Equal("p2jt_d417913184cba8bbdfb90ea83ee4038a", Obtener(Of String)(ai, "_apiKey"))
            Assert.Same(f, Run(Function() ai.MdiParent))
        Finally
            Cerrar(f)
        End Try
    End Sub

End Class
