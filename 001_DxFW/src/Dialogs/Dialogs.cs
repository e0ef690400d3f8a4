using System.Drawing;
using System.Windows.Forms;

namespace DxFW.Dialogs
{
    public enum InputDialogType { Text, Password, MaskedPassword }

    public static class Helper
    {
        /// <summary>
        /// Asks for one value. Returns the text typed when the user accepts, null when the dialog is
        /// cancelled. Both password types hide what is typed.
        /// </summary>
        public static string ShowInputBox(string caption, string prompt, string title, string defaultValue, bool multiLine = false, InputDialogType type = InputDialogType.Text)
        {
            using (var f = new Form { Text = string.IsNullOrWhiteSpace(title) ? caption : title, Width = 420, Height = multiLine ? 260 : 170, StartPosition = FormStartPosition.CenterParent, MinimizeBox = false, MaximizeBox = false })
            {
                var label = new Label { Text = (caption + "\n" + prompt).Trim(), Dock = DockStyle.Top, Height = 40 };
                var text = new TextBox { Text = defaultValue, Dock = DockStyle.Top, Multiline = multiLine, Height = multiLine ? 110 : 22 };
                if (type == InputDialogType.Password) text.PasswordChar = '*';
                if (type == InputDialogType.MaskedPassword) text.UseSystemPasswordChar = true;
                AddButtons(f, label, text);
                return f.ShowDialog() == DialogResult.OK ? text.Text : null;
            }
        }

        /// <summary>Returns the files chosen, or null when the dialog is cancelled.</summary>
        public static string[] ShowSelectFilesDialog(string filter, string initialDirectory)
        {
            using (var d = new OpenFileDialog { Filter = filter, InitialDirectory = initialDirectory, Multiselect = true })
                return d.ShowDialog() == DialogResult.OK ? d.FileNames : null;
        }

        /// <summary>Adds the OK and Cancel buttons under the given controls, top to bottom.</summary>
        internal static void AddButtons(Form f, params Control[] controls)
        {
            var ok = new Button { Text = "Aceptar", DialogResult = DialogResult.OK, TabIndex = 0 };
            var cancel = new Button { Text = "Cancelar", DialogResult = DialogResult.Cancel, TabIndex = 1 };
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, Height = 34, TabIndex = controls.Length };
            buttons.Controls.AddRange(new Control[] { cancel, ok });
            f.Padding = new Padding(10);
            // Docked controls are added last first; the tab order still runs top to bottom.
            for (int i = controls.Length - 1; i >= 0; i--) { controls[i].TabIndex = i; f.Controls.Add(controls[i]); }
            f.Controls.Add(buttons);
            f.AcceptButton = ok;
            f.CancelButton = cancel;
        }
    }

    /// <summary>User and password prompt. User and Password hold what was typed.</summary>
    public class FrmSimpleLogin : Form
    {
        private readonly TextBox _user, _password;

        public FrmSimpleLogin(string user, string password, string title, Icon icon = null, bool userReadOnly = false)
        {
            Text = title;
            if (icon != null) Icon = icon;
            Width = 340; Height = 200;
            StartPosition = FormStartPosition.CenterScreen;
            MinimizeBox = MaximizeBox = false;
            _user = new TextBox { Text = user, Dock = DockStyle.Top, ReadOnly = userReadOnly };
            _password = new TextBox { Text = password, Dock = DockStyle.Top, PasswordChar = '*' };
            Helper.AddButtons(this, new Label { Text = "Usuario", Dock = DockStyle.Top }, _user,
                new Label { Text = "Contraseña", Dock = DockStyle.Top }, _password);
        }

        public string User => _user.Text;
        public string Password => _password.Text;
    }
}
