using System;
using System.Windows.Forms;

namespace DorriTix.Example
{
    /// <summary>
    /// Logs in to the ERP with the user and password given (arguments 1 and 2) in the default company of DorriTix.yml,
    /// then opens the document list and the AI invoice desk with the PDF-to-JSON API key (argument 3).
    /// </summary>
    static class Program
    {
        [STAThread]
        static void Main(string[] args)
        {
            Application.EnableVisualStyles();
            using (var erp = new __PridaTec(args[0], args[1]))
            {
                erp.ShowDocs();
                Application.Run(new FrmDocAI(erp, args.Length > 2 ? args[2] : "NULL"));
            }
        }
    }
}
