/*
 * Drives the licences window, the main window's login loop and the "Nueva licencia" wizard through
 * their controls on the shared UI thread. Every dialog is answered by a timer from Answer, armed
 * before the code that shows the dialog; the timer fires once a fitting form is visible and then
 * disposes itself. OnboardAsync fills the wizard page by page and returns the dialog result and
 * the quantities seen after each company click. The tests then compare what the window lists with
 * what the licence API returns for the same licence.
 */
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraWizard;
using DxFW.Dialogs;
using Satty.Forms;
using VALRITO.Satty.Models;
using Xunit;
using static Satty.Tests.Ui;

namespace Satty.Tests
{
    /// <summary>FrmLicences and its "Nueva licencia" wizard, driven through their own controls and handlers.</summary>
    public class LicencesWindowTests
    {
        /// <summary>The ERP's system database of the seed that test.sh loads (stubs/a3ERPActiveX/a3erp.sql): companies DEMO and PRUEBAS.</summary>
        const string SystemDb = "A3ERP$SISTEMA";

        /// <summary>Goes through the wizard page by page as a user would and presses Finish; the quantity after each click on the companies.</summary>
        static async Task<(DialogResult, string)> OnboardAsync(FrmOnboardingAssistant f, string vat)
        {
            // Next presses whichever of the wizard's visible buttons shows the Next or Finish
            // text, so the same helper also finishes the wizard.
            var wizard = F<WizardControl>(f, "WizardOnBoardingControl");
            void Next() => Buttons(wizard).First(b => b.Visible && (b.Text == wizard.NextText || b.Text == wizard.FinishText)).PerformClick();
            void Type(string field, string text) => F<TextEdit>(f, field).Text = text;

            Next();
            Type("TEndUserVatID", vat);
            // The VAT lookup enables the end-user group only when it completes, so the name and
            // contact fields are typed after Until sees it enabled.
            F<SimpleButton>(f, "BFindVat").PerformClick();
            await Until(() => F<GroupControl>(f, "GroupEndUserInfo").Enabled);
            Type("TEndUserName", "Cliente " + vat);
            Type("TEndUserContactFirstName", "Ana");
            Type("TEndUserContactLastName", "López");
            Type("TEndUserEmail", vat + "@cliente.example");
            Next();
            Type("TxtSqlInstance", SqlAddress);
            Type("TxtSqlDatabase", SystemDb);
            Type("TxtSqlPassword", "test");
            // The GUID read here from the system database becomes the licence's first line; the
            // test reads the same GUID itself to compare.
            F<SimpleButton>(f, "SimpleButtonGetSqlServerGuid").PerformClick();
            Next();
            F<ComboBoxEdit>(f, "CoApp").SelectedIndex = 0;          // Docus
            F<ComboBoxEdit>(f, "CoBaseProduct").SelectedIndex = 1;  // SDoc+
            // PRUEBAS alone, DEMO added and taken away again, then both, from DEMO (the focused row) to PRUEBAS.
            var quantities = new List<string>();
            // Row 0 is DEMO and row 1 PRUEBAS; the expected quantities are 1, then 2 after Control
            // adds DEMO, then 1 after Control removes it, then 2 after Shift selects from DEMO to
            // PRUEBAS.
            foreach (var (row, keys) in new[] { (1, Keys.None), (0, Keys.Control), (0, Keys.Control), (1, Keys.Shift) })
            {
                // ClickRow sends real mouse messages with the held keys, so the grid's own
                // multi-select logic runs and updates the quantity.
                ClickRow(F<GridControl>(f, "GridControlCompanies"), row, keys);
                quantities.Add(F<TextEdit>(f, "TxtQuantity").Text);
            }
            Next();
            // The "read" box is ticked before the next page is requested.
            F<CheckEdit>(f, "CheckEditHeLeido").Checked = true;
            Next();
            Next();
            // Finish hides the wizard; its DialogResult is read once it is no longer visible.
            await Until(() => !f.Visible);
            return (f.DialogResult, string.Join(",", quantities));
        }

        /// <summary>
        /// Searches all descendant controls, but does not search inside a Button once one is found.
        /// </summary>
        static IEnumerable<Button> Buttons(Control c) =>
            c.Controls.Cast<Control>().SelectMany(x => x is Button b ? new[] { b } : Buttons(x));

        [Fact]
        public void MainWindowLogsInAndShowsTheLicences()
        {
            // Returns -1 if the licences window never opens, so the check below also proves it
            // opened.
            int listed = Run(async () =>
            {
                int rows = -1;
                // Both answers are armed before ShowDialog, because the main window blocks this
                // code until it closes.
                AnswerLogin(AdminEmail, "admin");
                Answer(f => f is FrmLicences, async f =>
                {
                    // The row count is read only after the grid has been given its data.
                    await Until(() => F<GridControl>(f, "GridControlMyLicences").DataSource != null);
                    rows = F<GridView>(f, "GridViewMyLicences").RowCount;
                    f.Close();
                });
                using (var main = new FrmSatty()) main.ShowDialog();
                return rows;
            });
            Assert.True(listed >= 0);
        }

        /// <summary>FrmSatty shown with the login dialogs answered in turn (null: Cancel); the dialogs shown and whether the licences opened.</summary>
        static (int logins, bool licences) MainWindow(params string[] passwords) => Run(async () =>
        {
            int logins = 0; bool licences = false;
            // Each login dialog arms the answer for the next one, excluding the form just
            // answered. Without that, the same dialog could be filled twice while it closes.
            void Next(Form previous) => Answer(f => f is FrmSimpleLogin && f != previous, f =>
            {
                // logins both counts the dialogs answered and indexes the password to use.
                string password = passwords[logins++];
                if (password == null) { f.CancelButton.PerformClick(); return; }
                var boxes = f.Controls.OfType<TextBox>().ToList();
                boxes.Single(b => b.PasswordChar == '\0').Text = AdminEmail;
                boxes.Single(b => b.PasswordChar != '\0').Text = password;
                // The next answer is armed before OK is pressed, and only while passwords remain.
                if (logins < passwords.Length) Next(f);
                f.AcceptButton.PerformClick();
            });
            Next(null);
            // The using disposes the licences timer once the main window closes, so it does not
            // outlive a run in which the window never opened.
            using (Answer(f => f is FrmLicences, f => { licences = true; f.Close(); }))
            using (var main = new FrmSatty()) main.ShowDialog();
            return (logins, licences);
        });

        [Fact]
        public void RefusedLoginAsksAgainUntilAGoodOne() => Assert.Equal((2, true), MainWindow("wrong", "admin"));

        [Fact]
        public void CancelledLoginEndsSatty() => Assert.Equal((2, false), MainWindow("wrong", null));

        [Fact]
        public void NewLicenceFromTheWizardIsListedWithItsLinesAndApiKey()
        {
            // A new VAT ID on each run keeps the new end user apart from those of earlier runs.
            string vat = "B" + Unique();
            string guid = __Satty.GetSqlServerGuid(SqlAddress, SystemDb, "sa", "test", out _);
            var admin = Admin;
            var (result, quantities, listed, details, apiKey) = Run(async () =>
            {
                var frm = new FrmLicences(admin);
                frm.Show();
                var result = DialogResult.None;
                string quantities = null;
                // The wizard is answered by OnboardAsync as soon as the create button opens it;
                // its result and quantities are stored in the locals.
                Answer(x => x is FrmOnboardingAssistant, async x => (result, quantities) = await OnboardAsync((FrmOnboardingAssistant)x, vat));
                F<BarButtonItem>(frm, "BBI_LicencesCreate").PerformClick();
                var view = F<GridView>(frm, "GridViewMyLicences");
                // Finds the new licence by the end-user name the wizard typed, looking through
                // every row of the grid.
                __LicenceInfo Listed() => Enumerable.Range(0, view.RowCount).Select(i => (__LicenceInfo)view.GetRow(i)).FirstOrDefault(l => l.EndUserName == "Cliente " + vat);
                // Waits for both the wizard to finish and the grid to list the licence.
                await Until(() => result != DialogResult.None && Listed() != null);
                var lic = Listed();
                frm.Close();
                var endUser = await admin.GetOrganizationFromVatIdAsync(vat);
                // An empty ULID is passed when the licence was not listed, so the details call
                // still runs and the failure shows up in the assertions.
                return (result, quantities, lic != null, await admin.GetLicenceDetailsAsync(lic?.LicenceULID ?? ""),
                        (await admin.GetApiKeyAsync(SattyTests.DocusApp, endUser.OrganizationULID))?.ApiKey);
            });

            Assert.Equal(DialogResult.OK, result);
            Assert.Equal("1,2,1,2", quantities);
            Assert.True(listed);
            // The first line holds the database GUID and the second the two selected companies'
            // VAT IDs joined by a comma.
            Assert.Equal(new[] { guid, "B99999999,A88888888" }, details.Select(d => d.ProductDetail));
            // A key was issued for the Docus app to the new end user's organisation.
            Assert.StartsWith("p2j_", apiKey);
        }

        [Fact]
        public void SelectingALicenceShowsItsLines()
        {
            var admin = Admin;
            var lines = Run(async () =>
            {
                var org = await SattyTests.NewEndUserAsync(admin);
                // Created through the API, so only the window's details grid is under test; the
                // empty last argument becomes the second line's detail.
                var lic = await admin.CreateNewLicenceAsync(org.VatID, "Docus", "SDoc", "GUID-2", "", 1, "");
                var frm = new FrmLicences(admin);
                frm.Show();
                var view = F<GridView>(frm, "GridViewMyLicences");
                await Until(() => view.RowCount > 0);
                // Single fails unless exactly one listed row has the new licence's ULID; focusing
                // that row is what loads its details.
                view.FocusedRowHandle = Enumerable.Range(0, view.RowCount).Single(i => ((__LicenceInfo)view.GetRow(i)).LicenceULID == lic.LicenceULID);
                var grid = F<GridControl>(frm, "GridControlLicenceDetails");
                // Waits until the details grid shows this licence's lines, not those of a row
                // focused earlier.
                await Until(() => grid.DataSource is IEnumerable<__LicenceDetailDto> d && d.Any(x => x.ProductDetail == "GUID-2"));
                var shown = (grid.DataSource as IEnumerable<__LicenceDetailDto>)?.Select(d => d.ProductDetail).ToList();
                frm.Close();
                return shown;
            });
            Assert.Equal(new[] { "GUID-2", "" }, lines);
        }
    }
}
