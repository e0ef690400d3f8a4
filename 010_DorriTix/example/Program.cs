using System;
using System.Windows.Forms;

namespace DorriTix.Example
{
    /// <summary>
    /// Logs in to the ERP with the user and password given (arguments 1 and 2) in the default company of DorriTix.yml,
    /// then opens the document list and the AI invoice desk with the PDF-to-JSON API key (argument 3).
    /// A login or company the ERP refuses ends it with the ERP's message and exit code 1.
    /// </summary>
    static class Program
    {
        [STAThread]
        static int Main(string[] args)
        {
            Application.EnableVisualStyles();
            __PridaTec erp;
            try { erp = new __PridaTec(args[0], args[1]); }
            catch (Exception e)
            {
                Console.Error.WriteLine(e.Message);
                return 1;
            }
            using (erp)
            {
                erp.ShowDocs();
                Application.Run(new FrmDocAI(erp, args.Length > 2 ? args[2] : "NULL"));
            }
            return 0;
        }
    }
}
