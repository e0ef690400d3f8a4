using System;
using System.Linq;
using System.Windows.Forms;
using Satty.Forms;

namespace Satty
{
    /// <summary>
    /// Main window of Satty: creates the app object, asks for the user and shows the licences. A refused
    /// login shows why and asks again; closes when the login is cancelled or the licences window closes.
    /// </summary>
    public class FrmSatty : Form
    {
        private readonly __Satty _sattyApp = new __Satty();

        public FrmSatty()
        {
            Text = "Satty";
            StartPosition = FormStartPosition.CenterScreen;
        }

        protected override async void OnShown(EventArgs e)
        {
            base.OnShown(e);
            bool loggedIn, refused;
            do
            {
                // A refused login shows its alert, a form that was not open before the login.
                var open = Application.OpenForms.Cast<Form>().ToList();
                loggedIn = await _sattyApp.ShowChangeUserFormAsync() && _sattyApp.CurrentUser != null;
                refused = !loggedIn && Application.OpenForms.Cast<Form>().Any(f => !open.Contains(f));
            } while (refused);
            if (loggedIn)
                using (var licences = new FrmLicences(_sattyApp))
                    licences.ShowDialog(this);
            Close();
        }
    }
}
