/*
 * Drives the invoice-reading form end to end against the PDF service and the ERP database. Each
 * test logs in, opens the form with a newly issued client key, writes an invoice PDF, sends it
 * through Read and books it through Process. It then checks the rows the booking wrote. All UI
 * access goes through Run onto the single UI thread, and all waiting goes through Until, which
 * returns without error on timeout, so a stalled step shows up as a failed assertion afterwards.
 * Invoice numbers come from the clock ticks, so each run writes a new reference and PDF file.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using Pdf2JsonClient.Models;
using UglyToad.PdfPig.Content;
using UglyToad.PdfPig.Core;
using UglyToad.PdfPig.Fonts.Standard14Fonts;
using UglyToad.PdfPig.Writer;
using Xunit;
using static DorriTix.Tests.Ui;

namespace DorriTix.Tests
{
    /// <summary>
    /// FrmDocAI as 003 opens it (with the session's __PridaTec and a key of the PDF-to-JSON stand-in, PDF2JSON_API_URL):
    /// a supplier invoice PDF read by the service, reviewed and booked in the ERP.
    /// </summary>
    public class FrmDocAITests
    {
        /// <summary>
        /// Base address of the PDF service; the environment variable, when set, wins over the local
        /// default.
        /// </summary>
        static readonly string Service = Environment.GetEnvironmentVariable("PDF2JSON_API_URL") ?? "http://127.0.0.1:5090";

        /// <summary>A client key issued by the stand-in's seeded tenant.</summary>
        static string IssueKey()
        {
            using (var http = new HttpClient())
            {
                // Posts the client name and VAT number that the generated invoices carry as
                // customer; the tenant key in the header authorises the request.
                var req = new HttpRequestMessage(HttpMethod.Post, Service + "/api/tenants/api-keys/")
                {
                    Content = new StringContent("{\"ClientName\":\"DEMO DISTRIBUCIONES S.L.\",\"ClientVatNumber\":\"B99999999\"}", Encoding.UTF8, "application/json")
                };
                req.Headers.Add("X-API-Key", "p2jt_d417913184cba8bbdfb90ea83ee4038a");
                // Blocks on the HTTP call; a non-success status throws here, so the test fails
                // before the form is ever opened without a key.
                string json = http.SendAsync(req).Result.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result;
                // The new client key is read from the ApiKey property of the response body; a
                // missing property throws.
                return System.Text.Json.JsonDocument.Parse(json).RootElement.GetProperty("ApiKey").GetString();
            }
        }

        /// <summary>An invoice PDF from that supplier: its data as "KEY: value" lines and its lines as a table.</summary>
        internal static string InvoicePdf(string nif, string nombre, string numero, params string[][] lineas)
        {
            // Builds a one-page A4 PDF with the header fields, a table heading, one row per
            // invoice line and the VAT summary.
            var b = new PdfDocumentBuilder();
            var page = b.AddPage(PageSize.A4);
            var font = b.AddStandard14Font(Standard14Font.Helvetica);
            double y = 800;
            // Column positions: a row's cells are placed left to right at these x offsets, so a
            // row can take at most six cells.
            int[] x = { 40, 100, 260, 330, 400, 480 };
            // Writes one row at the current height and then moves 18 points down for the next row.
            void Line(params string[] cells) { for (int i = 0; i < cells.Length; i++) page.AddText(cells[i], 9, new PdfPoint(x[i], y), font); y -= 18; }
            Line("NOMBRE EMISOR: " + nombre);
            Line("CIF EMISOR: " + nif);
            Line("NOMBRE CLIENTE: DEMO DISTRIBUCIONES S.L.");
            Line("CIF CLIENTE: B99999999");
            Line("NUMERO FACTURA: " + numero);
            Line("FECHA FACTURA: 15/03/2024");
            Line("CODIGO", "DESCRIPCION", "CANTIDAD", "PRECIO", "% DESCUENTO", "IMPORTE LINEA");
            foreach (var l in lineas) Line(l);
            // Amounts use a decimal comma, for example "35,00", which is turned into a point
            // before invariant parsing.
            decimal Num(string s) => decimal.Parse(s.Replace(',', '.'), System.Globalization.CultureInfo.InvariantCulture);
            // The base is the sum of the line amounts, and VAT is 21% of it rounded to cents: for
            // 35,00 and 81,00 the base is 116 and VAT is 24.36.
            decimal base_ = lineas.Sum(l => Num(l[5])), iva = Math.Round(base_ * 0.21m, 2);
            // Formats with two decimals and a decimal comma, so 140.36 prints as "140,36".
            string Text(decimal d) => d.ToString("0.00", System.Globalization.CultureInfo.InvariantCulture).Replace('.', ',');
            Line("BASE IMPONIBLE: " + Text(base_));
            Line("% IVA: 21");
            Line("IMPORTE IVA: " + Text(iva));
            Line("TOTAL FACTURA: " + Text(base_ + iva));
            // Named after the invoice number in the temp folder, so a tick-based number gives each
            // run its own file.
            string file = Path.Combine(Path.GetTempPath(), numero + ".pdf");
            File.WriteAllBytes(file, b.Build());
            return file;
        }

        /// <summary>FrmDocAI on the session, shown, with lines generated and the invoice opened once booked.</summary>
        static FrmDocAI Open(__PridaTec erp)
        {
            FrmDocAI f = null;
            string key = IssueKey();
            // The form must be built and shown on the UI thread; the key is issued first, on the
            // test thread.
            Run(() => { f = new FrmDocAI(erp, key); f.Show(); });
            // Waits until the form has loaded the company and shows its VAT number, the one the
            // generated invoices name as customer.
            Until(() => { string nif = null; Run(() => nif = Get<LabelControl>(f, "LabelControlNifEmp").Text); return nif == "B99999999"; });
            Run(() =>
            {
                // Generating lines makes the booking write the LINEFACT rows checked below, and
                // opening the invoice brings up the ERP window the tests wait for.
                Get<CheckEdit>(f, "CheckEditGenerarLineas").Checked = true;
                Get<CheckEdit>(f, "CheckEditAbrirFra").Checked = true;
            });
            return f;
        }

        /// <summary>Sends the PDF to the service, waits for its result and shows it for review.</summary>
        static __PdfResultDTO Read(FrmDocAI f, string pdf)
        {
            Task t = null;
            // Only the start of processing runs on the UI thread; the task is then polled from
            // here for up to 60 seconds.
            Run(() => t = f.ProcessFilesAsync(new[] { pdf }));
            Until(() => t.IsCompleted, 60000);
            // A faulted task rethrows its AggregateException, so the test fails with the service
            // or parsing error.
            if (t.IsFaulted) throw t.Exception;
            __PdfResultDTO r = null;
            // The first row of the documents grid is taken as this PDF's result; each test sends
            // one PDF per form.
            Run(() => r = (__PdfResultDTO)Get<GridView>(f, "GridControlDocsView").GetRow(0));
            // The result counts as shown for review once the results layout has built its editors.
            Until(() => { int n = 0; Run(() => n = Get<DevExpress.XtraLayout.LayoutControl>(f, "LayoutControlResults").Controls.Count); return n > 0; });
            return r;
        }

        /// <summary>Books the result shown and waits until it has moved to the processed list.</summary>
        static void Process(FrmDocAI f)
        {
            Run(() => Get<SimpleButton>(f, "SimpleButtonProcess").PerformClick());
            // Booking is done when the processed grid holds exactly one row, as each form books a
            // single document.
            Until(() => { int n = 0; Run(() => n = Get<GridView>(f, "GridControlProcessedView").RowCount); return n == 1; }, 10000);
        }

        /// <summary>
        /// A supplier already in the seed, with two lines: 10 × 3,50 = 35,00 and 2 × 45,00 less 10%
        /// = 81,00. That gives base 116, VAT 24,36 and total 140,36.
        /// </summary>
        [Fact]
        public void BooksTheInvoiceOfAKnownSupplierLinkedByItsUlidAndOpensIt()
        {
            using (var erp = Login())
            {
                var f = Open(erp);
                string numero = "F-" + DateTime.Now.Ticks;
                var r = Read(f, InvoicePdf("B11111111", "SUMINISTROS NORTE S.L.", numero,
                    new[] { "PAP001", "Papel A4 500 hojas", "10", "3,50", "0", "35,00" }, new[] { "TON001", "Toner negro", "2", "45,00", "10", "81,00" }));
                Process(f);
                DataRow h = null;
                // The booking is found by the ULID stored in PARAM1, with the form's ULID field
                // left as opened; it is polled because the row may land after the grid updates.
                Until(() => (h = erp.DbEmpresa.GetDataTableWithParameters("SELECT * FROM CABEFACC WHERE PARAM1=@p0", r.Ulid).Rows.Cast<DataRow>().FirstOrDefault()) != null, 10000);
                Assert.NotNull(h);
                // Header checks: supplier code, invoice number as reference, invoice date, and the
                // base and total traced above.
                Assert.Equal(new object[] { "1", numero, "15/03/2024", 116m, 140.36m }, new object[] { h["CODPRO"], h["REFERENCIA"], Convert.ToDateTime(h["FECHA"]).ToString("dd/MM/yyyy"), Convert.ToDecimal(h["BASE"]), Convert.ToDecimal(h["TOTDOC"]) });
                var lines = erp.DbEmpresa.GetDataTableWithParameters("SELECT CODART, UNIDADES, DESC1, BASELIN FROM LINEFACT WHERE IDFACC=@p0 ORDER BY NUMLINFAC", h["IDFACC"]);
                // Each line becomes "code units discount base" in whole numbers, so 2 units at 10%
                // giving 81 reads "TON001 2 10 81".
                Assert.Equal(new[] { "PAP001 10 0 35", "TON001 2 10 81" }, lines.Rows.Cast<DataRow>().Select(l => $"{l[0]} {Convert.ToDecimal(l[1]):0} {Convert.ToDecimal(l[2]):0} {Convert.ToDecimal(l[3]):0}"));
                // The PDF file must be linked to the booked invoice.
                Assert.True(erp.Tables.VinculosTable.ExisteVinculoFra(true, Convert.ToInt64(h["IDFACC"]), r.PdfFile, out _));
                // The invoice window opens asynchronously, so it is waited for before it is
                // asserted.
                Until(() => ErpWindow("manFacturaC " + h["IDFACC"]) != null);
                Assert.NotNull(ErpWindow("manFacturaC " + h["IDFACC"]));

                // The same result again is refused.
                bool again = true;
                // Booking the same result a second time returns false and writes no second invoice
                // with that reference.
                Run(() => again = f.ProcessDocAsync(r).Result);
                Assert.False(again);
                Assert.Equal(1, erp.DbEmpresa.GetQueryValue_int($"SELECT COUNT(*) FROM CABEFACC WHERE REFERENCIA='{numero}'"));
                // Both windows are closed on the UI thread before the session is disposed.
                Run(() => { ErpWindow("manFacturaC " + h["IDFACC"]).Close(); f.Close(); });
            }
        }

        [Fact]
        public void AnUnknownSupplierIsCreatedThroughFrmNuevoTerceroAndTheUlidGoesToTheConfiguredField()
        {
            using (var erp = Login())
            {
                var f = Open(erp);
                // Points the ULID at PARAM2, which the lookup below then queries instead of
                // PARAM1.
                Run(() => Get<TextEdit>(f, "TextEditParamUlid").Text = "PARAM2");
                string numero = "N-" + DateTime.Now.Ticks;
                var r = Read(f, InvoicePdf("B70707070", "FERRETERIA NUEVA S.L.", numero, new[] { "0", "Tornillos", "100", "0,20", "0", "20,00" }));
                // Registered before booking because the new-supplier dialog is modal: the timer
                // behind Answer fires inside its loop and accepts it.
                Run(() => Answer<FrmNuevoTercero>(d => d.AcceptButton.PerformClick()));
                Process(f);
                DataRow h = null;
                Until(() => (h = erp.DbEmpresa.GetDataTableWithParameters("SELECT * FROM CABEFACC WHERE PARAM2=@p0", r.Ulid).Rows.Cast<DataRow>().FirstOrDefault()) != null, 10000);
                Assert.NotNull(h);
                // The supplier created by the dialog is found by its VAT number; the invoice must
                // point at its code, and the supplier must carry the name from the PDF.
                var pro = erp.DbEmpresa.GetDataRow("SELECT CODPRO, NOMPRO FROM PROVEED WHERE NIFPRO='B70707070'");
                Assert.Equal(new object[] { pro["CODPRO"], "FERRETERIA NUEVA S.L.", 24.2m }, new object[] { h["CODPRO"], pro["NOMPRO"], Convert.ToDecimal(h["TOTDOC"]) });
                Until(() => ErpWindow("manFacturaC " + h["IDFACC"]) != null);
                Assert.NotNull(ErpWindow("manFacturaC " + h["IDFACC"]));
                Run(() => { ErpWindow("manFacturaC " + h["IDFACC"]).Close(); f.Close(); });
            }
        }
    }
}
