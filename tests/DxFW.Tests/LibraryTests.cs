/*
 * Covers the DxFW library helpers: report export from a layout file, saving and restoring a
 * window's position with control values, and the input box. It also covers JSON edited through a
 * generated layout, bar item images, alerts, TSV parsing, and licence handling against a fake API.
 * Files go to a temp folder shared by the tests. Dialogs that block are answered by a WinForms
 * timer that fires inside their message loop.
 */
using System;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using DxFW.Reports;
using DxFW.Utils;
using VALRITOSatty.Tests;
using Xunit;

namespace DxFW.Tests
{
    public class LibraryTests
    {
        /// <summary>
        /// Created once for the class; CreateDirectory leaves an existing folder as it is, so
        /// reruns reuse it.
        /// </summary>
        private static readonly string Folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "DxFW.Tests")).FullName;

        [Fact]
        public void ReportFromLayoutExportsPdfAndXlsx()
        {
            string layout = Path.Combine(Folder, "clientes.repx");
            // A minimal layout: a page header with a fixed caption and a detail band bound to the
            // Name column.
            File.WriteAllText(layout, "<XtraReport Name=\"Clientes\"><Band Kind=\"PageHeader\"><Label Text=\"Cliente\" /></Band><Band Kind=\"Detail\"><Label Text=\"[Name]\" /></Band></XtraReport>");
            var dt = new DataTable();
            dt.Columns.Add("Name");
            dt.Rows.Add("Ana");
            string pdf = Path.Combine(Folder, "clientes.pdf"), xlsx = Path.Combine(Folder, "clientes.xlsx");
            // Old outputs are deleted first, so the size checks prove both files were written by
            // this run.
            File.Delete(pdf); File.Delete(xlsx);

            Assert.True(DxReports.ExportToPdf(layout, dt, "Clientes", pdf));
            Assert.True(DxReports.ExportToXlsx(layout, dt, "Clientes", xlsx));
            Assert.True(new FileInfo(pdf).Length > 0);
            Assert.True(new FileInfo(xlsx).Length > 0);
        }

        [Fact]
        public void PositionSavedThenReadBack()
        {
            var label = new Label { Name = "LNote", Text = "saved" };
            using (var f = new Form { StartPosition = FormStartPosition.Manual, Bounds = new Rectangle(40, 50, 320, 240) })
            {
                f.Controls.Add(label);
                // Stores the form's bounds and the label's Text under the name _test in the
                // folder.
                Assert.True(Forms.Position.Save(f, "_test", new Control[] { label }, new[] { "Text" }, new object[] { "saved" }, Folder));
            }
            using (var f = new Form { Bounds = new Rectangle(0, 0, 100, 100) })
            {
                f.Controls.Add(new Label { Name = "LNote", Text = "new" });
                // A second form with other bounds and other label text takes both back from the
                // saved file.
                Assert.True(Forms.Position.Read(f, "_test", true, Folder));
                Assert.Equal(new Rectangle(40, 50, 320, 240), f.Bounds);
                Assert.Equal("saved", f.Controls["LNote"].Text);
            }
        }

        [Fact]
        public void InputBoxGivesWhatTheUserTyped()
        {
            // The input box is modal, so a timer polls for it; its ticks run inside the dialog's
            // loop.
            var timer = new Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                // The input box is taken to be the open form that has an accept button.
                var box = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.AcceptButton != null);
                if (box == null) return;
                timer.Stop();
                box.Controls.OfType<TextBox>().Single().Text = "B12345678";
                box.AcceptButton.PerformClick();
            };
            timer.Start();
            // Even as a password dialog, the box returns the text typed into it.
            Assert.Equal("B12345678", Dialogs.Helper.ShowInputBox("NIF:", "", "", "", false, Dialogs.InputDialogType.Password));
            timer.Dispose();
        }

        [Fact]
        public async Task JsonShownInALayoutComesBackEdited()
        {
            var layout = new DevExpress.XtraLayout.LayoutControl();
            // An editor is created for each JSON value and named by its path, with an array item
            // named as in Lineas[0].Cantidad.
            Assert.True(await Layout_.Json.GenerateControlsAsync("{\"Numero\":\"F-1\",\"Total\":12.5,\"Lineas\":[{\"Cantidad\":2}]}", layout, false));
            Control Edit(string name) => layout.Items.OfType<DevExpress.XtraLayout.LayoutControlItem>().Single(i => i.Name == name).Control;
            Edit("Numero").Text = "F-2";
            Edit("Lineas[0].Cantidad").Text = "3";

            // Edited text goes back into the JSON with the original types: Total stays a number,
            // and Cantidad typed as "3" becomes the number 3.
            Assert.Equal("{\"Numero\":\"F-2\",\"Total\":12.5,\"Lineas\":[{\"Cantidad\":3}]}", Layout_.LayoutToJsonConverter.GetJsonFromLayout(layout));
            // Removing the controls leaves the layout with no items.
            Layout_.RemoveControls(layout);
            Assert.Empty(layout.Items);
        }

        [Fact]
        public async Task BarItemsTakeTheImagesTheirTagsName()
        {
            var manager = new DevExpress.XtraBars.BarManager();
            // The image name is read from AccessibleDescription; a space after the colon is
            // accepted, and an unknown name leaves the item without an image.
            var tagged = new DevExpress.XtraBars.BarButtonItem { AccessibleDescription = "Image: Refresh" };
            var unknown = new DevExpress.XtraBars.BarButtonItem { AccessibleDescription = "Image:NoSuchImage" };
            manager.Items.AddRange(new DevExpress.XtraBars.BarItem[] { tagged, unknown });

            Assert.True(await Bars.LoadItemsImagesAsync(manager));
            Assert.NotNull(tagged.ImageOptions.SvgImage);
            Assert.Null(unknown.ImageOptions.SvgImage);
        }

        [Fact]
        public void AlertForAnErrorReturnsFalse()
        {
            // Showing an alert for an exception reports false.
            Assert.False(Alerts.Show(new Exception("Sin conexión")));
        }

        [Fact]
        public void TsvRules()
        {
            // Without a schema, every column is a string, an empty cell becomes DBNull, and the
            // trailing line break adds no row.
            var plain = DataTable_.GetDataTableFromTSV("Id\tName\r\n1\tAna\r\n2\t\r\n", null);
            Assert.Equal(new[] { "Id", "Name" }, plain.Columns.Cast<DataColumn>().Select(c => c.ColumnName));
            Assert.Equal(typeof(string), plain.Columns["Id"].DataType);
            Assert.Equal(2, plain.Rows.Count);
            Assert.Equal(DBNull.Value, plain.Rows[1]["Name"]);

            var schema = new DataTable();
            schema.Columns.Add("Id", typeof(int));
            schema.Columns.Add("Name");
            schema.Rows.Add(5, "Eva");
            // With a schema, the rows are added to a copy: Id is typed int, the short row "8" gets
            // DBNull for Name, and the schema table keeps its single row.
            var added = DataTable_.GetDataTableFromTSV("Id\tName\n7\tLuis\n8", schema);
            Assert.Equal(3, added.Rows.Count);
            Assert.Equal(7, added.Rows[1]["Id"]);
            Assert.Equal(DBNull.Value, added.Rows[2]["Name"]);
            Assert.Single(schema.Rows);
        }

        [Fact]
        public async Task LicenceRefusedByTheServerIsNotTaken()
        {
            using (var api = new FakeSattyApi())
            {
                // The fake API answers the app model lookup, so the licence object can be created,
                // and it refuses the licence check with 403.
                api.Answer("/api/apps/get_app_model", 200, "{\"AppID\":2,\"Name\":\"Docus\"}");
                api.Answer("/api/apps/licence_info", 403, "{\"message\":\"Licencia rechazada\"}");
                var licence = await __SattyLicence.CreateAsync("Docus", "APP1", "");

                // A refused licence throws and is not stored, yet the licence endpoint was still
                // called.
                await Assert.ThrowsAnyAsync<Exception>(() => licence.SetAppLicenceAsync("LIC1"));
                Assert.Null(licence.AppLicence);
                Assert.True(api.Received.ContainsKey("/api/apps/licence_info"));
            }
        }
    }
}
