using System;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using DxFW.Dialogs;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace Satty.Tests
{
    /// <summary>
    /// One UI thread for every test, the dialogs answered on it, and the seeded admin signed in once.
    /// The licence API and Pdf2Json API are the stand-ins SATTY_API_URL and PDF2JSON_API_URL point at;
    /// the SQL Server stand-in is at SQLSERVER_TEST_ADDRESS (default 127.0.0.1,1433).
    /// </summary>
    static class Ui
    {
        public const string AdminEmail = "admin@tenant.example";
        public static string SqlAddress => Environment.GetEnvironmentVariable("SQLSERVER_TEST_ADDRESS") ?? "127.0.0.1,1433";

        private static readonly Control _invoker = StartUiThread();
        private static __Satty _admin;

        /// <summary>The UI thread and a control on it to send work there (set through a local: the thread may not wait for this class).</summary>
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
            if (!done.Task.Wait(TimeSpan.FromSeconds(60)) && !done.Task.IsCompleted) throw new TimeoutException();
            return done.Task.GetAwaiter().GetResult();
        }

        public static void Run(Func<Task> f) => Run(async () => { await f(); return true; });

        /// <summary>On the UI thread: answers the first open form that fits, as soon as it shows (until the timer is disposed).</summary>
        public static System.Windows.Forms.Timer Answer(Func<Form, bool> fits, Action<Form> answer)
        {
            var timer = new System.Windows.Forms.Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                var f = Application.OpenForms.Cast<Form>().FirstOrDefault(x => x.Visible && fits(x));
                if (f == null) return;
                timer.Dispose();
                answer(f);
            };
            timer.Start();
            return timer;
        }

        /// <summary>On the UI thread: fills the login dialog when it shows and presses OK.</summary>
        public static void AnswerLogin(string user, string password) => Answer(f => f is FrmSimpleLogin, f =>
        {
            var boxes = f.Controls.OfType<TextBox>().ToList();
            boxes.Single(b => b.PasswordChar == '\0').Text = user;
            boxes.Single(b => b.PasswordChar != '\0').Text = password;
            f.AcceptButton.PerformClick();
        });

        /// <summary>On the UI thread: types text into the input box when it shows and presses OK.</summary>
        public static void AnswerInputBox(string text) => Answer(f => f.AcceptButton != null && !(f is FrmSimpleLogin), f =>
        {
            f.Controls.OfType<TextBox>().Single().Text = text;
            f.AcceptButton.PerformClick();
        });

        /// <summary>A new __Satty after the login dialog was answered with user and password.</summary>
        public static (__Satty satty, bool ok) LogIn(string user, string password) => Run(async () =>
        {
            var satty = new __Satty();
            AnswerLogin(user, password);
            bool ok = await satty.ShowChangeUserFormAsync();
            return (satty, ok);
        });

        /// <summary>The seeded admin (TenantAdmin of the seeded tenant), signed in once.</summary>
        public static __Satty Admin => _admin ?? (_admin = LogIn(AdminEmail, "admin").satty);

        /// <summary>Runs f with the signed-in admin on the UI thread.</summary>
        public static T AsAdmin<T>(Func<__Satty, Task<T>> f) { var a = Admin; return Run(() => f(a)); }

        /// <summary>Lets the UI thread work until done() holds (or 20 s pass).</summary>
        public static async Task Until(Func<bool> done)
        {
            for (int i = 0; i < 200 && !done(); i++) await Task.Delay(100);
        }

        /// <summary>A left click on a row of a grid with the keys held (Control, Shift), in the message the mouse gives the grid's table.</summary>
        public static void ClickRow(DevExpress.XtraGrid.GridControl grid, int row, Keys keys = Keys.None)
        {
            var table = grid.Controls.OfType<DataGridView>().Single();
            var cell = table.GetCellDisplayRectangle(0, row, false);
            var at = (IntPtr)((cell.Y + cell.Height / 2) << 16 | (cell.X + cell.Width / 2));
            int mk = ((keys & Keys.Control) != 0 ? 0x8 : 0) | ((keys & Keys.Shift) != 0 ? 0x4 : 0);
            var wndProc = typeof(Control).GetMethod("WndProc", BindingFlags.Instance | BindingFlags.NonPublic);
            wndProc.Invoke(table, new object[] { Message.Create(table.Handle, 0x201, (IntPtr)(mk | 0x1), at) });   // WM_LBUTTONDOWN
            wndProc.Invoke(table, new object[] { Message.Create(table.Handle, 0x202, (IntPtr)mk, at) });           // WM_LBUTTONUP
        }

        /// <summary>A private field of a form (its controls).</summary>
        public static T F<T>(object o, string name) =>
            (T)o.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).GetValue(o);

        /// <summary>A fresh value for e-mails, nicknames and VAT IDs.</summary>
        public static string Unique() => Guid.NewGuid().ToString("N").Substring(0, 8).ToUpperInvariant();
    }
}
