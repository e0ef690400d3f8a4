using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.ExceptionServices;
using System.Threading;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using StrMaestroDX;
using VALRITO.Data;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace SymeNexW.Tests
{
    /// <summary>
    /// One UI thread for every test, and SymeNexW's main window on it, started from a setup file that points at
    /// the SQL Server stand-in (SQLSERVER_TEST_ADDRESS, default 127.0.0.1,1433).
    /// </summary>
    static class Ui
    {
        public static string Address => Environment.GetEnvironmentVariable("SQLSERVER_TEST_ADDRESS") ?? "127.0.0.1,1433";
        public const string Database = "SymeNexTests";

        private static readonly Control _invoker;
        private static FrmMain _main;

        static Ui()
        {
            // The UI thread touches no static of this class: it would wait for this constructor to end.
            var ready = new ManualResetEventSlim();
            Control c = null;
            Exception failed = null;
            var t = new Thread(() =>
            {
                try { c = new Control(); c.CreateControl(); }
                catch (Exception e) { failed = e; }
                ready.Set();
                if (failed == null) Application.Run();
            }) { IsBackground = true };
            t.SetApartmentState(ApartmentState.STA);
            t.Start();
            ready.Wait();
            if (failed != null) throw failed;
            _invoker = c;
        }

        /// <summary>Runs a on the UI thread; its exception is the caller's.</summary>
        public static void Run(Action a)
        {
            Exception err = null;
            _invoker.Invoke(new Action(() => { try { a(); } catch (Exception e) { err = e; } }));
            if (err != null) ExceptionDispatchInfo.Capture(err).Throw();
        }

        /// <summary>The setup file SymeNexW reads beside the program, for database db.</summary>
        public static void WriteSetup(string db) =>
            File.WriteAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SymeNex.yml"), $"Server: {Address}\nDatabase: {db}\nUser: sa\nPassword: Test.1234\n");

        /// <summary>The main window, started once on a database whose structure is checked.</summary>
        public static FrmMain Main
        {
            get
            {
                if (_main != null) return _main;
                WriteSetup(Database);
                new __SDF(null).CreateDbModel().Check();
                _main = Start();
                return _main;
            }
        }

        public static FrmMain Start()
        {
            var m = new FrmMain();
            m.Show();
            Pump();
            return m;
        }

        public static __SDF Sdf => Get<__SDF>(Main, "_sdf");
        public static IDb AppDb => Sdf.AppDb;

        /// <summary>Lets the UI thread handle what is waiting (Shown, awaited loads, layouts).</summary>
        public static void Pump(int ms = 400)
        {
            var end = DateTime.Now.AddMilliseconds(ms);
            while (DateTime.Now < end) { Application.DoEvents(); Thread.Sleep(10); }
        }

        /// <summary>Pumps until cond holds (at most ms).</summary>
        public static void Until(Func<bool> cond, int ms = 5000)
        {
            var end = DateTime.Now.AddMilliseconds(ms);
            while (!cond() && DateTime.Now < end) { Application.DoEvents(); Thread.Sleep(10); }
        }

        /// <summary>Answers the next window of type T that shows (a modal one while it runs).</summary>
        public static void Answer<T>(Action<T> act, Func<T, bool> which = null) where T : Form
        {
            var known = Application.OpenForms.Cast<Form>().ToList();
            var timer = new System.Windows.Forms.Timer { Interval = 50 };
            timer.Tick += (s, e) =>
            {
                var f = Application.OpenForms.Cast<Form>().OfType<T>().LastOrDefault(x => x.Visible && !known.Contains(x) && (which == null || which(x)));
                if (f == null) return;
                timer.Stop();
                timer.Dispose();
                act(f);
            };
            timer.Start();
        }

        /// <summary>Answers the next message box with the button of result r.</summary>
        public static void AnswerMessageBox(DialogResult r, Action<Form> seen = null) =>
            Answer<Form>(f =>
            {
                seen?.Invoke(f);
                f.Controls.OfType<Button>().First(b => b.DialogResult == r || b.Text.Replace("&", "") == r.ToString()).PerformClick();
            }, f => f.GetType().Name == "MessageBoxForm");

        public static T Get<T>(object o, string name)
        {
            for (var t = o.GetType(); t != null; t = t.BaseType)
            {
                var f = t.GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public);
                if (f != null) return (T)f.GetValue(o);
            }
            throw new MissingFieldException(o.GetType().Name, name);
        }

        public static void Click(object form, string barItem) { Get<BarItem>(form, barItem).PerformClick(); Pump(200); }

        public static T Find<T>(Control parent, string name) where T : Control => (T)parent.Controls.Find(name, true).First();

        /// <summary>Clicks the item of a master window's bar with that caption.</summary>
        public static void ClickBar(FMaestro f, string caption)
        {
            f.Z_BarManager.Bars[0].ItemLinks.First(l => l.Item.Caption == caption).Item.PerformClick();
            Pump(200);
        }

        /// <summary>Focuses the grid row of a master window whose column holds value.</summary>
        public static void Focus(FMaestro f, string column, object value)
        {
            var view = (DevExpress.XtraGrid.Views.Grid.GridView)Find<DevExpress.XtraGrid.GridControl>(f, "GridMaestro").MainView;
            for (int i = 0; i < view.RowCount; i++)
                if (Equals(view.GetDataRow(i)[column]?.ToString(), value.ToString())) { view.FocusedRowHandle = i; return; }
            throw new Exception($"{value} not in the grid");
        }

        /// <summary>Fills the new/edit dialog's fields ("col", value, ...) and accepts it.</summary>
        public static void Fill(Form dialog, params object[] fieldsAndValues)
        {
            for (int i = 0; i < fieldsAndValues.Length; i += 2)
                Find<BaseEdit>(dialog, (string)fieldsAndValues[i]).EditValue = fieldsAndValues[i + 1];
            Find<SimpleButton>(dialog, "BAceptar").PerformClick();
        }

        private static int _seq;
        /// <summary>A code no row holds yet (codes are varchar(15)).</summary>
        public static string NewCode(string prefix) => prefix + DateTime.Now.ToString("HHmmssfff").Substring(2) + (_seq++ % 10);

        public static DataRow Row(string table, string column, object value) =>
            AppDb.GetDataTableWithParameters($"SELECT * FROM {table} WHERE {column}=@p0", value).Rows.Cast<DataRow>().FirstOrDefault();
    }
}
