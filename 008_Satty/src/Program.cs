using System;
using System.Windows.Forms;
using DxFW;

namespace Satty
{
    static class Program
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main()
        {
            // Both must run before the first form is created, here FrmSatty for Run.
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new FrmSatty());
        }
    }
}
