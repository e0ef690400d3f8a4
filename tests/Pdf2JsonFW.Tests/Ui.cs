using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using Pdf2JsonClient;
using Pdf2JsonClient.Models;
using Pdf2JsonFW;
using UglyToad.PdfPig.Core;
using UglyToad.PdfPig.Fonts.Standard14Fonts;
using UglyToad.PdfPig.Writer;
using VALRITO.Satty;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace Pdf2JsonFW.Tests
{
    /// <summary>The workbench as a host joins it: FPdf2JsonMain's documents opened with OpenDoc, as FrmDocAI does.</summary>
    class Workbench : FPdf2JsonMain
    {
        public Workbench(IApp app) : base(app) { }
        public __PdfResultDTO Opened;
        public override bool OpenDoc(__PdfResultDTO r) { Opened = r; return true; }
    }

    /// <summary>
    /// One UI thread for every test, workbenches on the PDF-to-JSON stand-in that PDF2JSON_API_URL points at,
    /// with a client key issued by it through the seeded tenant, and PDFs made here.
    /// </summary>
    static class Ui
    {
        public const string Template = "{\"NUMERO\":\"\",\"TOTAL\":\"\",\"LINEAS\":[{\"CODIGO\":\"\",\"CANTIDAD\":\"\"}]}";
        /// <summary>The user's data folder of the run (layouts, window positions, logs): a new one.</summary>
        public static readonly string UserData = SetUserData();
        private static readonly Control _invoker = StartUiThread();
        private static string _key;

        static string SetUserData()
        {
            string dir = Folder();
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", dir);
            return dir;
        }

        static Control StartUiThread()
        {
            Control invoker = null;
            var ready = new ManualResetEventSlim();
            var t = new Thread(() => { invoker = new Control(); invoker.CreateControl(); ready.Set(); Application.Run(); }) { IsBackground = true };
            t.SetApartmentState(ApartmentState.STA);
            t.Start();
            ready.Wait();
            return invoker;
        }

        /// <summary>Runs f on the UI thread and waits for it; its exception is the caller's.</summary>
        public static T Run<T>(Func<Task<T>> f)
        {
            var done = new TaskCompletionSource<T>();
            _invoker.BeginInvoke(new Action(async () =>
            {
                try { done.SetResult(await f()); } catch (Exception e) { done.SetException(e); }
            }));
            if (!done.Task.Wait(TimeSpan.FromSeconds(90)) && !done.Task.IsCompleted) throw new TimeoutException();
            return done.Task.GetAwaiter().GetResult();
        }

        public static void Run(Func<Task> f) => Run(async () => { await f(); return true; });

        /// <summary>Lets the UI thread work until done() holds (or 20 s pass).</summary>
        public static async Task Until(Func<bool> done)
        {
            for (int i = 0; i < 200 && !done(); i++) await Task.Delay(100);
        }

        /// <summary>A private field of a form (its controls and lists).</summary>
        public static T F<T>(object o, string name) =>
            (T)typeof(FPdf2JsonMain).GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).GetValue(o);

        /// <summary>Clicks the button, on its tab as a user does (a hidden button does not click).</summary>
        public static void Click(object form, string button)
        {
            var b = F<Button>(form, button);
            for (Control c = b; c != null; c = c.Parent) if (c is TabPage p) ((TabControl)p.Parent).SelectedTab = p;
            b.PerformClick();
        }

        /// <summary>The editor of a value of the result shown in the layout, by its path ("LINEAS[0].CODIGO").</summary>
        public static Control Field(FPdf2JsonMain f, string path) => F<Control>(f, "LayoutControlResults").Controls.Find(path, true).SingleOrDefault();

        /// <summary>A client key of the stand-in, issued once through the seeded tenant as the licence onboarding does.</summary>
        public static string Key => _key ?? (_key = new __SattyClient("production")
            .Pdf2Json_CreateApiKeyAsync("p2jt_d417913184cba8bbdfb90ea83ee4038a", "Cliente Pruebas", "B00000099").GetAwaiter().GetResult().ApiKey);

        /// <summary>A new folder for a test's PDFs.</summary>
        public static string Folder()
        {
            string dir = Path.Combine(Path.GetTempPath(), "pdf2json-tests", Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            return dir;
        }

        /// <summary>The application with the key, and a setup file that keeps the processed PDFs in outputDir.</summary>
        public static __AppFW App(string key, string outputDir)
        {
            string setup = Path.Combine(outputDir, "Pdf2JsonFW.yml");
            File.WriteAllText(setup, $"ProcessedPdfsPath: {outputDir}\nJsonTemplate: {Template}\n");
            return new __AppFW(new[] { "ApiKey:" + key, "AppSetupFile:" + setup });
        }

        /// <summary>A workbench shown with its app, once its start-up has checked the connection (or failed).</summary>
        public static Workbench Open(__AppFW app) => Run(async () =>
        {
            var alerts = Application.OpenForms.Cast<Form>().ToList();
            var f = new Workbench(app);
            f.Show();
            await Until(() => F<Control>(f, "LCnxOK").Visible || F<Control>(f, "LCnxKO").Visible
                || Application.OpenForms.Cast<Form>().Any(x => x.Text == "Error" && !alerts.Contains(x)));
            return f;
        });

        /// <summary>A one-page PDF with the lines given; '|' puts the parts of a line in columns.</summary>
        public static string Pdf(string dir, params string[] lines)
        {
            var builder = new PdfDocumentBuilder();
            var page = builder.AddPage(UglyToad.PdfPig.Content.PageSize.A4);
            var font = builder.AddStandard14Font(Standard14Font.Helvetica);
            for (int i = 0; i < lines.Length; i++)
            {
                var cells = lines[i].Split('|');
                for (int c = 0; c < cells.Length; c++) page.AddText(cells[c], 11, new PdfPoint(50 + 120 * c, 780 - 18 * i), font);
            }
            string file = Path.Combine(dir, Guid.NewGuid().ToString("N") + ".pdf");
            File.WriteAllBytes(file, builder.Build());
            return file;
        }

        public static string Invoice(string dir) => Pdf(dir, "ALBARAN", "NUMERO: A-17", "TOTAL: 10,00", "CODIGO|CANTIDAD", "T-1|10", "T-2|20");

        /// <summary>A workbench whose pending list holds the invoice, converted.</summary>
        public static Workbench WithInvoice(string dir)
        {
            var f = Open(App(Key, dir));
            Run(() => f.ProcessFilesAsync(new[] { Invoice(dir) }));
            return f;
        }
    }
}
