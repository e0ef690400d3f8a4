using System;
using System.Drawing;
using System.Media;
using System.Windows.Forms;
using DevExpress.XtraBars.Alerter;
using VALRITO.Log;

namespace DxFW
{
    /// <summary>Alert windows in a corner of the screen that close by themselves.</summary>
    public static class Alerts
    {
        /// <summary>Logs and shows the error. Returns false, so a helper may return it as its own result.</summary>
        public static bool Show(Exception ex)
        {
            Logger.Error(ex);
            Show("Error", ex.Message, ex.InnerException?.Message ?? "");
            return false;
        }

        public static bool Show(string caption = "", string textBody = "", string hotText = "", Image image = null, object tag = null,
            int autoFormDelay = 7000, AlertFormLocation formLocation = AlertFormLocation.BottomRight, bool playSound = false, Form owner = null)
        {
            // An alert asked for from another thread is shown by the UI thread.
            var ui = owner ?? (Application.OpenForms.Count > 0 ? Application.OpenForms[0] : null);
            if (ui != null && ui.InvokeRequired)
            {
                ui.BeginInvoke(new Action(() => Show(caption, textBody, hotText, image, tag, autoFormDelay, formLocation, playSound, owner)));
                return true;
            }
            if (playSound) SystemSounds.Asterisk.Play();
            new AlertControl { AutoFormDelay = autoFormDelay, FormLocation = formLocation }.Show(owner, caption, (textBody + "\n" + hotText).Trim(), image);
            return true;
        }
    }
}
