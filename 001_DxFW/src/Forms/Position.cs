using System;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace DxFW.Forms
{
    /// <summary>
    /// Keeps a window's place, size and state, and chosen properties of its controls, in a
    /// "name=value" file per window (and suffix) in the user's app-data folder or the folder given.
    /// </summary>
    public static class Position
    {
        private static string GetFileName(Form form, string suffix = "", string folder = "")
        {
            if (string.IsNullOrWhiteSpace(folder)) folder = Sys.GetUserAppDataFile();
            return Path.Combine(folder, "Position_" + form.GetType().Name + suffix + ".txt");
        }

        public static bool Save(Form form, string suffix = "", Control[] controls = null, string[] propertyNames = null, object[] values = null, string folder = "")
        {
            var bounds = form.WindowState == FormWindowState.Normal ? form.Bounds : form.RestoreBounds;
            var lines = new[] { "Bounds=" + Text(bounds), "WindowState=" + form.WindowState }.ToList();
            for (int i = 0; i < (controls?.Length ?? 0); i++)
                lines.Add(controls[i].Name + "." + propertyNames[i] + "=" + Text(values[i]));
            File.WriteAllLines(GetFileName(form, suffix, folder), lines);
            return true;
        }

        /// <summary>
        /// Puts the window back where it was saved; with readControls the saved control
        /// properties are set again too. False when nothing was saved.
        /// </summary>
        public static bool Read(Form form, string suffix = "", bool readControls = false, string folder = "")
        {
            var file = GetFileName(form, suffix, folder);
            if (!File.Exists(file)) return false;
            foreach (var line in File.ReadAllLines(file))
            {
                int eq = line.IndexOf('=');
                string key = line.Substring(0, eq), value = line.Substring(eq + 1);
                if (key == "Bounds")
                {
                    form.StartPosition = FormStartPosition.Manual;
                    form.Bounds = (Rectangle)Value(typeof(Rectangle), value);
                }
                else if (key == "WindowState")
                    form.WindowState = value == "Maximized" ? FormWindowState.Maximized : FormWindowState.Normal;
                else if (readControls)
                {
                    int dot = key.LastIndexOf('.');
                    var control = form.Controls.Find(key.Substring(0, dot), true).FirstOrDefault();
                    var property = control?.GetType().GetProperty(key.Substring(dot + 1));
                    property?.SetValue(control, Value(property.PropertyType, value));
                }
            }
            return true;
        }

        private static string Text(object value) => TypeDescriptor.GetConverter(value.GetType()).ConvertToInvariantString(value);
        private static object Value(Type type, string text) => TypeDescriptor.GetConverter(type).ConvertFromInvariantString(text);
    }
}
