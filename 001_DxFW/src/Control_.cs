using System;
using System.Drawing;
using System.Windows.Forms;

namespace DxFW
{
    /// <summary>Control helpers; the property calls may come from any thread.</summary>
    public static class Control_
    {
        public static void GC_Collect(GCCollectionMode mode)
        {
            GC.Collect(GC.MaxGeneration, mode);
            GC.WaitForPendingFinalizers();
        }

        public static void SetPropertyValue(Control control, string propertyName, object value) =>
            OnUiThread(control, () => control.GetType().GetProperty(propertyName).SetValue(control, value));

        public static object GetPropertyValue(Control control, string propertyName) =>
            OnUiThread(control, () => control.GetType().GetProperty(propertyName).GetValue(control));

        public static void SetTextValue(Control control, string text) => SetPropertyValue(control, nameof(Control.Text), text);

        public static void Refresh(Control control) => OnUiThread(control, control.Refresh);

        /// <summary>Colours a button green (done) or red (failed) for a moment and then puts its colour back.</summary>
        public static void SetAndResetActionButton(Control button, bool ok)
        {
            var color = button.BackColor;
            button.BackColor = ok ? Color.LightGreen : Color.LightCoral;
            var timer = new Timer { Interval = 1500 };
            timer.Tick += (s, e) => { timer.Dispose(); button.BackColor = color; };
            timer.Start();
        }

        /// <summary>
        /// Checks that the text box holds a date (within the limits given). A good date turns the box
        /// green and is written to the label in the given format; a bad one turns the box salmon and
        /// empties the label. An empty box is good only when allowEmpty.
        /// </summary>
        public static bool ValidateDate(TextBox textBox, Label label, string format, bool allowEmpty, DateTime? minDate = null, DateTime? maxDate = null)
        {
            bool empty = string.IsNullOrWhiteSpace(textBox.Text);
            bool ok = DateTime.TryParse(textBox.Text, out var date) && date >= (minDate ?? DateTime.MinValue) && date <= (maxDate ?? DateTime.MaxValue);
            textBox.BackColor = ok || (empty && allowEmpty) ? Color.LightGreen : Color.LightSalmon;
            label.Text = ok ? date.ToString(format) : "";
            return ok || (empty && allowEmpty);
        }

        private static object OnUiThread(Control control, Func<object> action) =>
            control.InvokeRequired ? control.Invoke(action) : action();
        private static void OnUiThread(Control control, Action action) => OnUiThread(control, () => { action(); return null; });
    }
}
