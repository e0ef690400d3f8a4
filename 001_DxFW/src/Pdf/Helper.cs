using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraPdfViewer;

namespace DxFW.Pdf
{
    public static class Helper
    {
        /// <summary>Shows the PDF file in a viewer filling the container, in place of the one shown before; no file leaves it empty.</summary>
        public static bool ShowPdf(Control container, string pdfFile)
        {
            container.Controls.OfType<PdfViewer>().FirstOrDefault()?.Dispose();
            if (!File.Exists(pdfFile)) return false;
            var viewer = new PdfViewer { Dock = DockStyle.Fill };
            container.Controls.Add(viewer);
            viewer.LoadDocument(pdfFile);
            return true;
        }
    }
}
