/*
 * Checks the documents list form. Each test logs in, opens the list through the session, refreshes
 * it and inspects the DataTable bound to its grid. Tests switch between the purchase and sales
 * kinds, focus a row by value, and click the edit or preview bar items. Bar clicks and field
 * access run on the UI thread through Run. A purchase invoice booked straight through the session
 * checks that a refresh lists new rows.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using Xunit;
using static DorriTix.Tests.Ui;

namespace DorriTix.Tests
{
    /// <summary>FrmDocs, opened as 003 opens it (ShowDocs): the list of a kind of documents, edit and report preview.</summary>
    public class FrmDocsTests
    {
        static FrmDocs Open(__PridaTec erp)
        {
            FrmDocs f = null;
            // ShowDocs does not return the form, so the last open FrmDocs is taken as the one just
            // shown.
            Run(() => { erp.ShowDocs(); f = Application.OpenForms.OfType<FrmDocs>().Last(); });
            return f;
        }

        static DataTable Refresh(FrmDocs f)
        {
            DataTable t = null;
            // Clicking refresh reloads the grid, whose data source is then read as a DataTable.
            Run(() => { Click(f, "BarButtonItemRefresh"); t = (DataTable)Get<GridControl>(f, "GridDocs").DataSource; });
            return t;
        }

        static void Focus(FrmDocs f, string column, object value) => Run(() =>
        {
            var view = (GridView)Get<GridControl>(f, "GridDocs").MainView;
            // Compares as strings, so an int argument matches a decimal id column; First throws
            // when no row matches, failing the test.
            view.FocusedRowHandle = Enumerable.Range(0, view.RowCount).First(i => Equals(view.GetDataRow(i)[column].ToString(), value.ToString()));
        });

        static decimal NewPurchaseInvoice(__PridaTec erp, string referencia)
        {
            // Books one line of 3 units of TON001 at 45 and returns the id of the new invoice.
            var f = new __PridaTec.__Factura(erp, "", true, new DateTime(2024, 4, 2), "2", referencia, null, null, false);
            f.Factura.NuevaLinea();
            f.Factura.set_AsStringLin("CODART", "TON001");
            f.Factura.set_AsFloatLin("UNIDADES", 3);
            f.Factura.set_AsFloatLin("PRCMONEDA", 45);
            f.Factura.AnadirLinea();
            return f.Grabar_Acabar();
        }

        [Fact]
        public void ListsTheDocumentsOfTheChosenKindAndRefreshesAfterANewOne()
        {
            using (var erp = Login())
            {
                var f = Open(erp);
                Assert.Equal("Documentos de DEMO", f.Text);
                var purchases = Refresh(f);
                // Assert.Subset checks that the three seeded supplier names all appear among the
                // listed names; other rows may be present too.
                Assert.Subset(purchases.Rows.Cast<DataRow>().Select(r => r["NomPro"].ToString()).ToHashSet(),
                    new[] { "SUMINISTROS NORTE S.L.", "PAPELERIA CENTRAL S.A.", "TRANSPORTES RAPIDOS S.L." }.ToHashSet());

                // Switching the kind to sales lists customers, so rows carry NomCli instead of
                // NomPro.
                Run(() => Get<DevExpress.XtraBars.BarEditItem>(f, "CoTipoCV").EditValue = "Ventas");
                var sales = Refresh(f);
                Assert.Contains("COMERCIAL SUR S.L.", sales.Rows.Cast<DataRow>().Select(r => r["NomCli"]));

                Run(() => Get<DevExpress.XtraBars.BarEditItem>(f, "CoTipoCV").EditValue = "Compras");
                // The kind is set back to purchases before booking, so the refresh lists the new
                // invoice.
                decimal id = NewPurchaseInvoice(erp, "REF-" + DateTime.Now.Ticks);
                var row = Refresh(f).Rows.Cast<DataRow>().Single(r => Convert.ToDecimal(r["IdFacC"]) == id);
                // 3 units at 45 give a base of 135; the expected total of 163,35 adds 21% VAT,
                // which is 28,35.
                Assert.Equal(135m, Convert.ToDecimal(row["Base"]));
                Assert.Equal(163.35m, Convert.ToDecimal(row["TotDoc"]));
                Run(() => f.Close());
            }
        }

        [Fact]
        public void EditOpensTheFocusedDocumentInTheErp()
        {
            using (var erp = Login())
            {
                var f = Open(erp);
                Refresh(f);
                Focus(f, "IdFacC", 2);
                // The edit item opens the focused row's invoice in the ERP, whose window title
                // carries its id.
                Run(() => Click(f, "BarButtonItemEditDoc"));
                var w = ErpWindow("manFacturaC 2");
                Assert.NotNull(w);
                Run(() => { w.Close(); f.Close(); });
            }
        }

        [Fact]
        public void PreviewFillsTheReportFromItsSqlFile()
        {
            using (var erp = Login())
            {
                var f = Open(erp);
                Refresh(f);
                Focus(f, "IdFacC", 1);
                string[] lines = null;
                Run(() =>
                {
                    // Registered before the click so the preview is caught as soon as it shows;
                    // the filter skips new forms whose title does not start with the preview
                    // caption.
                    Answer<Form>(p =>
                    {
                        // Each preview row is flattened to its cells joined by '|', so the
                        // assertions can look for text anywhere in a row.
                        lines = p.Controls.OfType<ListView>().Single().Items.Cast<ListViewItem>().Select(i => string.Join("|", i.SubItems.Cast<ListViewItem.ListViewSubItem>().Select(s => s.Text))).ToArray();
                        p.Close();
                    }, p => p.Text.StartsWith("Vista previa"));
                    Click(f, "BarButtonItemPreview");
                    f.Close();
                });
                // One row must carry the supplier, the item and the amount 242 together.
                Assert.Contains(lines, l => l.Contains("SUMINISTROS NORTE S.L.") && l.Contains("Papel A4 500 hojas") && l.Contains("242"));
                Assert.Contains(lines, l => l.Contains("Servicio de transporte"));
            }
        }
    }
}
