/*
 * Entry point: turns on visual styles and the default text rendering, then runs FrmMain on an STA
 * thread.
 */
using System;
using System.Windows.Forms;

namespace SymeNexW
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new FrmMain());
        }
    }
}
