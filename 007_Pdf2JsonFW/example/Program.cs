using System;
using System.Windows.Forms;

namespace Pdf2JsonFW.Example
{
    /// <summary>Opens the PDF-to-JSON workbench; its application takes the key from the argument "ApiKey:key".</summary>
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.Run(new FPdf2JsonMain());
        }
    }
}
