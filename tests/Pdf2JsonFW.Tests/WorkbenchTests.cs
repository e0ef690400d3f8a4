/*
 * Exercises the PDF-to-JSON workbench end to end. It covers start-up with a known and an unknown
 * key, adding files and polling their jobs, and showing a result as layout fields. It also covers
 * saving and restoring that layout, handing on an edited result, and the open, clear and copy-log
 * buttons. Each test opens a form, works it through its own buttons and private members, and
 * closes it through Run. Pending and processed rows live in two private binding lists, and
 * processing a row moves the same object from the first list to the second.
 */
using System;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading.Tasks;
using System.Windows.Forms;
using DevExpress.XtraLayout;
using Pdf2JsonClient.Models;
using Xunit;
using static Pdf2JsonFW.Tests.Ui;

namespace Pdf2JsonFW.Tests
{
    /// <summary>The jobs of the PDF-to-JSON workbench (FPdf2JsonMain) against the PDF-to-JSON stand-in.</summary>
    public class WorkbenchTests
    {
        /// <summary>
        /// Rows still waiting to be processed; tests add rows here directly to make the form poll
        /// jobs it did not submit.
        /// </summary>
        static BindingList<__PdfResultDTO> Pending(Workbench f) => F<BindingList<__PdfResultDTO>>(f, "_results");
        /// <summary>
        /// Rows already handed on by Process; a row arrives here as the same object that left the
        /// pending list.
        /// </summary>
        static BindingList<__PdfResultDTO> Processed(Workbench f) => F<BindingList<__PdfResultDTO>>(f, "_processed");

        [Fact]
        public void StartUpShowsTheKeysClient()
        {
            var f = Open(App(Key, Folder()));
            // The form is closed before the assertions; its controls keep the text and visibility
            // they had, so they can still be read afterwards.
            Run(async () => { f.Close(); return true; });
            // With a known key, start-up fills the client's name and VAT number from the service
            // and shows the connected label.
            Assert.Equal("Cliente Pruebas", F<Control>(f, "TClientName").Text);
            Assert.Equal("B00000099", F<Control>(f, "TVatNumber").Text);
            Assert.True(F<Control>(f, "LCnxOK").Visible);
        }

        [Fact]
        public void UnknownKeyIsRefusedAtStartUp()
        {
            var f = Open(App("p2j_unknown", Folder()));
            Run(async () => { f.Close(); return true; });
            // An unknown key leaves the name blank.
            Assert.Equal("", F<Control>(f, "TClientName").Text);
            // Neither connection label is shown, so the outcome reads as neither connected nor
            // failed.
            Assert.False(F<Control>(f, "LCnxOK").Visible || F<Control>(f, "LCnxKO").Visible);
        }

        [Fact]
        public void AddedPdfComesBackWithTheTemplatesValues()
        {
            string dir = Folder();
            var f = WithInvoice(dir);
            // Single also proves that exactly one row came back for the one added file.
            var r = Pending(f).Single();
            Assert.Equal("completed", r.Status);
            // Compared as an exact string, so key order, the decimal comma in "10,00" and the
            // nested LINEAS array of line objects must all match.
            Assert.Equal("{\"NUMERO\":\"A-17\",\"TOTAL\":\"10,00\",\"LINEAS\":[{\"CODIGO\":\"T-1\",\"CANTIDAD\":\"10\"},{\"CODIGO\":\"T-2\",\"CANTIDAD\":\"20\"}]}", r.JsonResult);
            // The added PDF is kept in the folder under its row's Ulid.
            Assert.True(File.Exists(Path.Combine(dir, r.Ulid + ".pdf")));
            Run(async () => { f.Close(); return true; });
        }

        [Fact]
        public void FileThatIsNoPdfIsRefused()
        {
            string dir = Folder(), text = Path.Combine(dir, "nota.txt");
            File.WriteAllText(text, "NUMERO: 1");
            var f = Open(App(Key, dir));
            // The refusal comes as an exception out of ProcessFilesAsync, which Run passes back to
            // the caller, and no row is added for the file.
            var e = Assert.ThrowsAny<Exception>(() => Run(() => f.ProcessFilesAsync(new[] { text })));
            Assert.Contains("no es un PDF", e.Message);
            Assert.Empty(Pending(f));
            Run(async () => { f.Close(); return true; });
        }

        [Fact]
        public void PdfTheServiceCannotReadEndsInErrorAndIsNotProcessed()
        {
            string dir = Folder(), bad = Path.Combine(dir, "roto.pdf");
            // The .pdf name with text inside gets past the local check and fails only at the
            // service.
            File.WriteAllText(bad, "esto no es un PDF");
            var f = Open(App(Key, dir));
            Run(() => f.ProcessFilesAsync(new[] { bad }));
            var r = Pending(f).Single();
            // The service's failure is kept on the row as status "error" with its message, instead
            // of being thrown.
            Assert.Equal("error", r.Status);
            Assert.Contains("No se pudo leer el PDF", r.ErrorMessage);
            // A failed row produces no result fields.
            Assert.Null(Field(f, "NUMERO"));
            // Process is pressed with only the failed row pending; the 500 ms wait lets the
            // click's work run before the form closes.
            Run(async () => { Click(f, "SimpleButtonProcess"); await Task.Delay(500); f.Close(); return true; });
            // The failed row stays pending as the same object, and nothing is handed on.
            Assert.Same(r, Pending(f).Single());
            Assert.Empty(Processed(f));
        }

        [Fact]
        public void PollingEndsWithTheErrorOfAResultTheServiceRefuses()
        {
            var f = Open(App(Key, Folder()));
            // A row with a Ulid the service does not know is added by hand, so polling asks about
            // it.
            Pending(f).Add(new __PdfResultDTO { Ulid = "01UNKNOWN" });
            var e = Assert.ThrowsAny<Exception>(() => Run(() => f.WaitResults(0, 10)));
            // The service's 404 for that Ulid ends the polling as an exception rather than as a
            // status on the row.
            Assert.Contains("404 Not Found", e.Message);
            Run(async () => { f.Close(); return true; });
        }

        [Fact]
        public void RefreshShowsAJobThatEndedSinceTheLastPoll()
        {
            string dir = Folder();
            var app = App(Key, dir);
            var f = Open(app);
            var row = Run(async () =>
            {
                // The job is submitted through the client rather than the form. Its Ulid is taken
                // from the submit response and the result is read once, straight away, so the row
                // is still running when it is listed.
                var r = await app.GetPdfResultAsync(app.GetPdfAsyncResponse(await app.ProcessPdfAsync(true, Invoice(dir), "", Template, "")).Ulid);
                Pending(f).Add(r);
                return r;
            });
            Assert.Equal("running", row.Status);
            Run(async () =>
            {
                // After 1.5 s the job has ended, but the form has not polled since; only the
                // refresh button brings the new state in.
                await Task.Delay(1500);
                Click(f, "SimpleButtonResultsRefresh");
                // Until keeps the UI thread free while the refresh updates the row and builds the
                // fields.
                await Until(() => Field(f, "NUMERO") != null);
            });
            // The refresh updates the very row object that was added, so its status is read from
            // the local variable.
            Assert.Equal("completed", row.Status);
            Assert.Equal("A-17", Field(f, "NUMERO").Text);
            Run(async () => { f.Close(); return true; });
        }

        [Fact]
        public void ResultIsShownAsLayoutControls()
        {
            var f = WithInvoice(Folder());
            // Fields are named by their JSON path: top-level keys by name, array items by index,
            // so LINEAS[1].CODIGO is the second line's code, "T-2".
            Assert.Equal("10,00", Field(f, "TOTAL").Text);
            Assert.Equal("T-2", Field(f, "LINEAS[1].CODIGO").Text);
            Assert.Equal("20", Field(f, "LINEAS[1].CANTIDAD").Text);
            Run(async () => { f.Close(); return true; });
        }

        [Fact]
        public void SavedLayoutIsRestoredAtTheNextStartWithItsEditBoxes()
        {
            string dir = Folder();
            var f = WithInvoice(dir);
            var layout = F<LayoutControl>(f, "LayoutControlResults");
            // The private method gives the layout file for the template, so the test can check
            // where it is written and delete it at the end.
            string file = (string)typeof(FPdf2JsonMain).GetMethod("GetXmlLayoutFileName", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(f, new object[] { Template });
            int listed = 0;
            Run(async () =>
            {
                // In the customization form, as a user works it: NUMERO picked and moved down twice, past TOTAL and the lines.
                f.BeginInvoke(new Action(async () =>
                {
                    Form dialog = null;
                    await Until(() => (dialog = Application.OpenForms.Cast<Form>().FirstOrDefault(x => x.Controls.OfType<CheckedListBox>().Any())) != null);
                    try
                    {
                        var list = dialog.Controls.OfType<CheckedListBox>().Single();
                        list.SelectedIndex = list.Items.IndexOf("NUMERO");
                        var down = dialog.Controls.OfType<Panel>().Single().Controls.OfType<Button>().Single(b => b.Text == "▼");
                        // NUMERO starts first; each click moves it down one place, past TOTAL and
                        // then LINEAS, so the saved order becomes TOTAL, LINEAS, NUMERO.
                        down.PerformClick();
                        down.PerformClick();
                        // The list's count is kept to check that the form lists every layout item.
                        listed = list.Items.Count;
                    }
                    finally { dialog.Close(); }
                }));
                Click(f, "SimpleButtonCustomizeLayout");
                // Customizing leaves NUMERO's edit box in place and shown.
                Assert.True(Field(f, "NUMERO").Visible);
                Field(f, "NUMERO").Text = "A-18";
                // A typed value flows into the JSON built from the layout.
                Assert.Contains("\"NUMERO\":\"A-18\"", DxFW.Layout_.LayoutToJsonConverter.GetJsonFromLayout(layout));
                // What the form's tick does: an item of the lines hidden.
                layout.Items.Single(i => i.Name == "LINEAS[1].CANTIDAD").Visibility = LayoutVisibility.Never;
                // Saving writes the layout, including the moved item and the hidden one, to the
                // template's file.
                Click(f, "SimpleButtonSaveLayout");
                f.Close();
                return true;
            });
            Assert.Equal(layout.Items.Count(), listed);
            // The layout file is written under the user data folder.
            Assert.StartsWith(UserData, file);
            // The next start: the result in the saved layout, NUMERO last with its edit box and value, the lines group with
            // its edit boxes, the hidden one kept.
            var g = WithInvoice(dir);
            try
            {
                Run(async () =>
                {
                    // Only the root's direct items are compared, so the lines group counts as one
                    // entry.
                    Assert.Equal(new[] { "TOTAL", "LINEAS", "NUMERO" }, F<LayoutControl>(g, "LayoutControlResults").Root.Items.Select(i => i.Name));
                    Assert.True(Field(g, "NUMERO").Visible);
                    // The restored layout still shows the new result's value ("A-17"), not the
                    // "A-18" typed before saving.
                    Assert.Equal("A-17", Field(g, "NUMERO").Text);
                    var item = F<LayoutControl>(g, "LayoutControlResults").Items.Single(i => i.Name == "LINEAS[1].CANTIDAD");
                    Assert.Equal(LayoutVisibility.Never, item.Visibility);
                    Assert.True(Field(g, "LINEAS[1].CODIGO").Visible);
                    // A hidden item keeps its edit box hidden too.
                    Assert.False(Field(g, "LINEAS[1].CANTIDAD").Visible);
                    // Showing the item again shows its box already filled with "20", so hidden
                    // items are filled as well.
                    item.Visibility = LayoutVisibility.Always;
                    Assert.True(Field(g, "LINEAS[1].CANTIDAD").Visible);
                    Assert.Equal("20", Field(g, "LINEAS[1].CANTIDAD").Text);
                    return true;
                });
            }
            finally
            {
                // Closing and deleting in finally keeps a failed check from leaving a saved layout
                // that would change later starts.
                Run(async () => { g.Close(); return true; });
                File.Delete(file);
            }
        }

        [Fact]
        public void ProcessHandsOnTheEditedJsonAndMovesTheRowToProcessed()
        {
            var f = WithInvoice(Folder());
            __PdfResultDTO handed = null;
            // DocProcessedEvent carries the row that was handed on.
            f.DocProcessedEvent += (s, e) => handed = e.PdfResult;
            Run(async () =>
            {
                Field(f, "TOTAL").Text = "12,00";
                Click(f, "SimpleButtonProcess");
                await Until(() => Processed(f).Count == 1);
            });
            // The handed JSON is rebuilt from the edited fields: TOTAL typed as "12,00" replaces
            // the result's "10,00".
            Assert.Contains("\"TOTAL\":\"12,00\"", handed.JsonResult);
            Assert.Same(handed, Processed(f).Single());
            Assert.Empty(Pending(f));
            Run(async () => { f.Close(); return true; });
        }

        [Fact]
        public void OpenProcessedOpensTheSelectedDocument()
        {
            var f = WithInvoice(Folder());
            Run(async () =>
            {
                Click(f, "SimpleButtonProcess");
                await Until(() => Processed(f).Count == 1);
                // The short wait lets the processed list settle before Open acts on its selected
                // row.
                await Task.Delay(300);
                Click(f, "SimpleButtonOpenProcessed");
                f.Close();
                return true;
            });
            // Opened is compared by reference with the one processed row, which is the row
            // selected after processing.
            Assert.Same(Processed(f).Single(), f.Opened);
        }

        [Fact]
        public void ClearEmptiesThePendingListAndItsResult()
        {
            var f = WithInvoice(Folder());
            Run(async () =>
            {
                Click(f, "SimpleButtonClear");
                await Task.Delay(300);
                f.Close();
                return true;
            });
            Assert.Empty(Pending(f));
            // Clearing removes the result's fields as well as the rows.
            Assert.Null(Field(f, "NUMERO"));
            // With nothing pending, the drag-and-drop picture is shown again.
            Assert.True(F<Control>(f, "PictDrag").Visible);
        }

        [Fact]
        public void CopyLogPutsTheLogOnTheClipboard()
        {
            var f = Open(App(Key, Folder()));
            string copied = Run(async () =>
            {
                // The clipboard calls run on the UI thread, as Windows Forms requires of a
                // single-threaded apartment thread.
                Clipboard.Clear();
                Click(f, "SimpleButtonCopyLog");
                string text = Clipboard.GetText();
                f.Close();
                return text;
            });
            Assert.Contains("*** Formulario OCR-AI cargado.", copied);
            // Copying joins the log lines with CRLF and adds no trailing break, so splitting on
            // CRLF yields exactly as many pieces as there are list items.
            Assert.Equal(F<ListBox>(f, "ListBoxControlLog").Items.Count, copied.Split(new[] { "\r\n" }, StringSplitOptions.None).Length);
        }
    }
}
