using System;
using System.Windows.Forms;
using Satty.Forms;

namespace Satty
{
    /// <summary>
    /// Main window of Satty: creates the app object, asks for the user and shows the licences. Closes
    /// when the login is cancelled or refused, or when the licences window closes.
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
            if (await _sattyApp.ShowChangeUserFormAsync() && _sattyApp.CurrentUser != null)
                using (var licences = new FrmLicences(_sattyApp))
                    licences.ShowDialog(this);
            Close();
        }
    }
}
