/*
 * Drives SymeNexW through its own windows, the way a user works it. Each test runs its body on the
 * shared UI thread through Run. It opens windows by clicking ribbon or master-bar items and
 * registers an Answer handler before any click that opens a modal dialog. It then checks rows
 * straight in the database, or private fields of the windows read by reflection. The helpers here
 * insert forms, pages and controls through the Sdf tables so tests start from known data. All
 * tests share one database and one main window, and fresh codes from NewCode keep each test's rows
 * apart.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraLayout;
using FenraNex;
using StrMaestroDX;
using StrMaestroDX.DataForms;
using VALRITO.Data;
using Xunit;
using static SymeNexW.Tests.Ui;

namespace SymeNexW.Tests
{
    /// <summary>Each job of SymeNexW, started as the user starts it: from the main window's ribbon and the windows it opens.</summary>
    public class JobTests
    {
        /// <summary>Opens a master from the ribbon and shows its rows as they are now.</summary>
        internal static FMaestro OpenMaster(string button, string table)
        {
            // Click pumps for 200 ms after the click, so the master window exists by the time
            // OpenForms is searched; Last throws if no window has that caption.
            Click(Main, button);
            var f = Application.OpenForms.OfType<FMaestro>().Last(x => x.Text == table);
            // Refreshing lets the grid show rows inserted straight into the tables after the
            // window loaded (for example by NewForm), since Focus searches only the grid's rows.
            ClickBar(f, "Actualizar");
            return f;
        }

        /// <summary>
        /// Returns the inserted IRow, whose Id the page helpers and OpenFromFormsMaster use to find
        /// this form.
        /// </summary>
        internal static IRow NewForm() =>
            Sdf.DataFormsTable.InsertNewRow(new[] { "FormCode", "FormName", "FormTitle" }, new object[] { NewCode("F"), "Formulario", "Título" });

        /// <summary>
        /// PageOrder is stored exactly as given, so pages added with orders 5, 3, 9 keep those
        /// numbers until SetOrder renumbers them; a null note becomes DBNull, and the object cast
        /// lets ?? join string and DBNull.
        /// </summary>
        internal static IRow NewPage(IRow form, int order, string notes = null) =>
            Sdf.PagesTable.InsertNewRow(new[] { "FormId", "PageCode", "PageName", "PageOrder", "Notes" }, new object[] { form.Id, NewCode("P"), "Página " + order, order, (object)notes ?? DBNull.Value });

        /// <summary>
        /// The enum name serves as type, name and caption at once; a null parent is stored as
        /// DBNull, so the control is not placed inside another.
        /// </summary>
        internal static void NewControl(IRow page, ControlsTypes type, object parent = null) =>
            Sdf.ControlsTable.InsertNewRow(new[] { "PageId", "ControlType", "ControlCode", "ControlName", "Caption", "ParentControlId" },
                new object[] { page.Id, type.ToString(), NewCode("C"), type.ToString(), type.ToString(), parent ?? DBNull.Value });

        /// <summary>The button of the Forms master that opens the chosen form in window T.</summary>
        internal static T OpenFromFormsMaster<T>(IRow form, string caption) where T : Form
        {
            var m = OpenMaster("BarButtonItemForms", "Forms");
            Ui.Focus(m, "FormId", form.Id);
            // The windows of type T open before the click are remembered so the new one can be
            // told apart even when others of that type are still open.
            var before = Application.OpenForms.OfType<T>().ToList();
            ClickBar(m, caption);
            // Until gives up after 5 seconds without failing; if no window opened, Single below
            // throws instead.
            Until(() => Application.OpenForms.OfType<T>().Except(before).Any());
            var f = Application.OpenForms.OfType<T>().Except(before).Single();
            // For the designer, waits until its status bar item's caption begins with the form id
            // text before the window is used.
            if (f is FrmFormDesigner) Until(() => Get<DevExpress.XtraBars.BarItem>(f, "BarStaticItemFormId").Caption.StartsWith("Id formulario"));
            Pump();
            return f;
        }

        /// <summary>Every layout item under a group, groups included.</summary>
        internal static BaseLayoutItem[] Items(LayoutControlGroup g) =>
            g.Items.Cast<BaseLayoutItem>().SelectMany(i => new[] { i }.Concat(i is LayoutControlGroup sub ? Items(sub) : new BaseLayoutItem[0])).ToArray();

        /// <summary>
        /// Runs once per master; each row gives the ribbon field name (matched case-sensitively by
        /// Get, hence the lowercase ones) and the window caption, which is also the table name Row
        /// queries.
        /// </summary>
        [Theory]
        [InlineData("BarButtonItemForms", "Forms")]
        [InlineData("BarButtonItemUsers", "Users")]
        [InlineData("BarButtonItemGroups", "Groups")]
        [InlineData("barButtonItemPages", "Pages")]
        [InlineData("barButtonItemControls", "Controls")]
        [InlineData("barButtonItemDataSources", "DataSources")]
        public void MasterAddsEditsAndDeletesARow(string button, string table)
        {
            Run(() =>
            {
                var f = OpenMaster(button, table);
                // Takes the code and name columns from the master's own table definition, so the
                // same steps work for every table in the list.
                var def = Get<__Maestro>(f, "_maestro").Table.TableDefinition;
                string code = NewCode("M");

                // The handler must be set before the click: the new-row dialog is modal, so
                // ClickBar only returns after the timer handler has filled it and pressed
                // BAceptar.
                Answer<FMaestroEditar>(d => Fill(d, def.CodeColumns, code, def.NameColumn, "Nuevo"));
                ClickBar(f, "Nuevo");
                // Reads the row from the database by its code, so the check covers the saved
                // value, not only the grid.
                Assert.Equal("Nuevo", Row(table, def.CodeColumns, code)[def.NameColumn]);

                // Edit and Delete are given their row by focusing it in the grid by code.
                Ui.Focus(f, def.CodeColumns, code);
                Answer<FMaestroEditar>(d => Fill(d, def.NameColumn, "Editado"));
                ClickBar(f, "Editar");
                Assert.Equal("Editado", Row(table, def.CodeColumns, code)[def.NameColumn]);

                Ui.Focus(f, def.CodeColumns, code);
                // Delete asks first in a message box; answering Yes lets the delete go on.
                AnswerMessageBox(DialogResult.Yes);
                ClickBar(f, "Borrar");
                // Row yields null when the query finds nothing, proving the row is gone.
                Assert.Null(Row(table, def.CodeColumns, code));
                f.Close();
            });
        }

        [Fact]
        public void DesignerAddsPagesAndMovesThemEarlier()
        {
            Run(() =>
            {
                var form = NewForm();
                var d = OpenFromFormsMaster<FrmFormDesigner>(form, "Diseñador de formulario");
                string first = NewCode("P"), second = NewCode("P");
                // Each new-page click opens a modal editor, so a fresh handler is set before each
                // one.
                Answer<FMaestroEditar>(e => Fill(e, "PageCode", first, "PageName", "Primera"));
                Click(d, "BarButtonItemNewPage");
                Answer<FMaestroEditar>(e => Fill(e, "PageCode", second, "PageName", "Segunda"));
                Click(d, "BarButtonItemNewPage");
                // After two additions the designer's current page field holds the second page.
                Assert.Equal(second, Get<IRow>(d, "_pageRow").CodesJoin());

                Click(d, "BarButtonItemMovePageBefore");
                // Reads the pages back from the table, so the move must have been saved; expected
                // order is second, then first.
                var codes = Sdf.PagesTable.GetFormPages(form).Rows.Cast<DataRow>().Select(r => r["PageCode"].ToString());
                Assert.Equal(new[] { second, first }, codes);
                d.Close();
            });
        }

        [Fact]
        public void DesignerAddsEachControlTypeAndTheLayoutDrawsIt()
        {
            Run(() =>
            {
                var form = NewForm();
                // One page is inserted first so the designer has a page to add controls to.
                NewPage(form, 1);
                var d = OpenFromFormsMaster<FrmFormDesigner>(form, "Diseñador de formulario");
                // Each name is both the suffix of a ribbon field ("BarButtonItem" + name) and the
                // name and caption typed into the dialog.
                var buttons = new[] { "Panel", "Group", "Label", "TextEdit", "ComboBox", "Radio", "Option", "Check" };
                foreach (var b in buttons)
                {
                    // An Answer handles only one window and then disposes its timer, so every
                    // click needs its own.
                    Answer<FMaestroEditar>(e => Fill(e, "ControlCode", NewCode("C"), "ControlName", b, "Caption", b));
                    Click(d, "BarButtonItem" + b);
                }
                var drawn = Items(Get<LayoutControl>(d, "LayoutC").Root);
                // Eight clicks must give eight layout items in the flattened tree, two of them
                // groups.
                Assert.Equal(buttons.Length, drawn.Length);
                Assert.Equal(2, drawn.OfType<LayoutControlGroup>().Count());
                d.Close();
            });
        }

        [Fact]
        public void ViewerGoesNextAndPreviousAndClosesOnTheLastPage()
        {
            Run(() =>
            {
                var form = NewForm();
                // Two pages with one control each, so the viewer counts "1/2" and draws one item
                // per page.
                NewControl(NewPage(form, 1), ControlsTypes.Text);
                NewControl(NewPage(form, 2), ControlsTypes.Label);
                var v = OpenFromFormsMaster<FrmForm>(form, "Mostrar formulario");
                var counter = Get<LabelControl>(v, "LabelControlInfoPages");
                var next = Get<SimpleButton>(v, "SimpleButtonNext");
                Assert.Equal("1/2", counter.Text);
                Assert.Single(Items(Get<LayoutControl>(v, "LayoutC").Root));

                next.PerformClick();
                Assert.Equal("2/2", counter.Text);
                // On the last page the Next button turns into the close button.
                Assert.Equal("(F3) Cerrar", next.Text);
                Get<SimpleButton>(v, "SimpleButtonPrevious").PerformClick();
                Assert.Equal("1/2", counter.Text);

                next.PerformClick();
                // The first click goes back to page 2; the second, made on the last page, closes
                // the viewer and disposes it.
                next.PerformClick();
                Assert.True(v.IsDisposed);
            });
        }

        [Fact]
        public void ViewerShowsThePageNotes()
        {
            Run(() =>
            {
                var form = NewForm();
                // Only the first page has notes; the second stores DBNull.
                NewPage(form, 1, "Rellene todos los campos");
                NewPage(form, 2);
                var v = OpenFromFormsMaster<FrmForm>(form, "Mostrar formulario");
                string shown = null;
                // Records the title of the message box and presses its OK button.
                AnswerMessageBox(DialogResult.OK, f => shown = f.Text);
                Get<SimpleButton>(v, "SimpleButtonInfo").PerformClick();
                // Gives the 50 ms Answer timer time to find and answer the box.
                Pump(200);
                Assert.Equal("NOTAS", shown);

                Get<SimpleButton>(v, "SimpleButtonNext").PerformClick();
                shown = null;
                Get<SimpleButton>(v, "SimpleButtonInfo").PerformClick();
                Pump(200);
                // With no notes no message box appears; another window holding a label with "No
                // hay notas" must be open instead.
                Assert.Null(shown);
                Assert.Contains(Application.OpenForms.Cast<Form>(), f => f.Controls.OfType<Label>().Any(l => l.Text.Contains("No hay notas")));
                v.Close();
            });
        }

        [Fact]
        public void PickedFormIsShownInTheViewer()
        {
            Run(() =>
            {
                var form = NewForm();
                NewPage(form, 1);
                Click(Main, "BarButtonItemSelectForm");
                var picker = Application.OpenForms.OfType<FrmSelectForm>().Last();
                var view = (DevExpress.XtraGrid.Views.Grid.GridView)Get<DevExpress.XtraGrid.GridControl>(picker, "GridControlForms").MainView;
                // Focuses the picker's grid row whose Id is the new form's; First throws if the
                // form is not listed.
                view.FocusedRowHandle = Enumerable.Range(0, view.RowCount).First(i => Convert.ToInt32(view.GetDataRow(i)["Id"]) == form.Id);
                Get<SimpleButton>(picker, "SimpleButtonAccept").PerformClick();
                Pump();
                // The newest viewer must show the id of the form picked.
                var v = Application.OpenForms.OfType<FrmForm>().Last();
                Assert.Equal(form.Id.ToString(), Get<LabelControl>(v, "LabelControlFormId").Text);
                v.Close();
            });
        }

        [Fact]
        public void StructureCheckCreatesTheTables()
        {
            Run(() =>
            {
                var tables = new[] { "Controls", "Pages", "Forms", "DataSources", "Groups", "Fonts" };
                // Drops the tables that the structure check must bring back.
                foreach (var t in tables) AppDb.Execute("DROP TABLE " + t, false);
                Click(Main, "BarButtonItemCheckDbModel");
                var now = AppDb.GetDataTable("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES").Rows.Cast<DataRow>().Select(r => r[0].ToString()).ToList();
                // Each dropped table must be found again by name in INFORMATION_SCHEMA.
                Assert.All(tables, t => Assert.Contains(t, now));
            });
        }

        [Fact]
        public void FirstStartCreatesTheDatabase()
        {
            Run(() =>
            {
                // Points the setup file at another database; the finally block points it back for
                // later starts and new __SDF instances.
                WriteSetup("SymeNexFirstRun");
                try
                {
                    var db = new __SDF(null).AppDb;
                    // Drops every table, so the next start meets an empty database.
                    foreach (DataRow r in db.GetDataTable("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES").Rows) db.Execute("DROP TABLE " + r[0], false);
                    var m = Start();
                    m.Close();
                    // Starting alone must have created the Forms table.
                    Assert.Equal(1, db.GetQueryValue_int("SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME='Forms'"));
                    var again = Start();
                    // A second start must find the user registered under the login name of the
                    // account running the tests.
                    Assert.Equal(Environment.UserName, Get<__SDF>(again, "_sdf").User.UserCode);
                    again.Close();
                }
                finally { WriteSetup(Database); }
            });
        }

        [Fact]
        public void SqlWindowRunsAQueryAndShowsAnError()
        {
            Run(() =>
            {
                var form = NewForm();
                // Admin mode is switched on for the SQL window and off again at 254, leaving Main
                // as the admin test expects to find it: with admin mode off.
                Click(Main, "BCI_AdminMode");
                int rows = -1; string error = null;
                // Runs inside the modal SQL window's loop and closes it, so the click at 253 can
                // return.
                Answer<StrDX.XF_SqlQuery>(q =>
                {
                    Find<MemoEdit>(q, "MemoSql").Text = "SELECT FormCode FROM Forms WHERE FormId=" + form.Id;
                    Find<SimpleButton>(q, "BEjecutar").PerformClick();
                    // The form's id matches a single row, so the result grid must hold exactly
                    // one.
                    rows = ((DataTable)Find<DevExpress.XtraGrid.GridControl>(q, "GridResultado").DataSource).Rows.Count;
                    Find<MemoEdit>(q, "MemoSql").Text = "SELECT * FROM NoSuchTable";
                    Find<SimpleButton>(q, "BEjecutar").PerformClick();
                    // The failed query's message is shown in this label and must name the missing
                    // table.
                    error = Find<LabelControl>(q, "LResultado").Text;
                    q.Close();
                });
                Click(Main, "BarButtonItemSql");
                Click(Main, "BCI_AdminMode");
                Assert.Equal(1, rows);
                Assert.Contains("NoSuchTable", error);
            });
        }

        [Fact]
        public void DictionaryListsATableAndItsColumns()
        {
            Run(() =>
            {
                string[] columns = null;
                // Selecting "Forms" fills the column grid; First throws if that table is not
                // listed.
                Answer<SW.FrmDiccionario>(d =>
                {
                    var tables = Find<ListBox>(d, "Tablas");
                    tables.SelectedItem = tables.Items.Cast<string>().First(t => t == "Forms");
                    columns = ((DataTable)Find<DataGridView>(d, "Columnas").DataSource).Rows.Cast<DataRow>().Select(r => r[0].ToString()).ToArray();
                    d.Close();
                });
                Click(Main, "BarButtonItemDbDictionary");
                Assert.Contains("FormCode", columns);
                Assert.Contains("GroupId", columns);
            });
        }

        [Fact]
        public void AdminModeSwitchesTheAdminButtons()
        {
            Run(() =>
            {
                var admin = new[] { "BarButtonItemCheckDbModel", "BarButtonItemSql", "BarButtonItemDbDictionary" };
                Click(Main, "BCI_AdminMode");
                // Two clicks return admin mode to where it started, so each item must be enabled
                // while it is on and disabled after.
                Assert.All(admin, b => Assert.True(Get<DevExpress.XtraBars.BarItem>(Main, b).Enabled));
                Click(Main, "BCI_AdminMode");
                Assert.All(admin, b => Assert.False(Get<DevExpress.XtraBars.BarItem>(Main, b).Enabled));
            });
        }
    }
}
