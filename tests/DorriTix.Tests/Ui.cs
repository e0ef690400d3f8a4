using System;
using System.Linq;
using System.Reflection;
using System.Runtime.ExceptionServices;
using System.Threading;
using System.Windows.Forms;
using DevExpress.XtraBars;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace DorriTix.Tests
{
    /// <summary>
    /// One UI thread for every test, and the ERP stand-in pointed at the SQL Server stand-in (SQLSERVER_TEST_ADDRESS,
    /// default 127.0.0.1,1433) that holds the ERP's schema and seed.
    /// </summary>
    static class Ui
    {
        private static readonly Control _invoker;

        static Ui()
        {
            Environment.SetEnvironmentVariable("A3ERP_SQL_SERVER", Environment.GetEnvironmentVariable("SQLSERVER_TEST_ADDRESS") ?? "127.0.0.1,1433");
            var ready = new ManualResetEventSlim();
            Control c = null;
            var t = new Thread(() =>
            {
                c = new Control();
                c.CreateControl();
                ready.Set();
                Application.Run();
            }) { IsBackground = true };
            t.SetApartmentState(ApartmentState.STA);
            t.Start();
            ready.Wait();
            _invoker = c;
        }

        /// <summary>A session of the seeded user in the default company of DorriTix.yml (DEMO).</summary>
        public static __PridaTec Login(string password = "admin") => new __PridaTec("ADMIN", password);

        /// <summary>Runs a on the UI thread; its exception is the caller's.</summary>
        public static void Run(Action a)
        {
            Exception err = null;
            _invoker.Invoke(new Action(() => { try { a(); } catch (Exception e) { err = e; } }));
            if (err != null) ExceptionDispatchInfo.Capture(err).Throw();
        }

        /// <summary>Pumps the UI thread until cond holds (at most ms).</summary>
        public static void Until(Func<bool> cond, int ms = 5000)
        {
            var end = DateTime.Now.AddMilliseconds(ms);
            while (!cond() && DateTime.Now < end) { Application.DoEvents(); Thread.Sleep(10); }
        }

        /// <summary>Acts on the next window of type T that shows (a modal one while it runs).</summary>
        public static void Answer<T>(Action<T> act, Func<T, bool> which = null) where T : Form
        {
            var known = Application.OpenForms.Cast<Form>().ToList();
            var timer = new System.Windows.Forms.Timer { Interval = 50 };
            timer.Tick += (s, e) =>
            {
                var f = Application.OpenForms.OfType<T>().LastOrDefault(x => x.Visible && !known.Contains(x) && (which == null || which(x)));
                if (f == null) return;
                timer.Dispose();
                act(f);
            };
            timer.Start();
        }

        public static T Get<T>(object o, string name)
        {
            for (var t = o.GetType(); t != null; t = t.BaseType)
            {
                var f = t.GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public);
                if (f != null) return (T)f.GetValue(o);
            }
            throw new MissingFieldException(o.GetType().Name, name);
        }

        public static void Click(object form, string barItem) => Get<BarItem>(form, barItem).PerformClick();

        /// <summary>The ERP's window open on that record ("manFacturaC 4"), if any.</summary>
        public static Form ErpWindow(string title) => Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Text == title);
    }
}
