// Stands in for small parts of DevExpress.Export, DevExpress.XtraExport, DevExpress.Drawing, DevExpress.Pdf,
// DevExpress.XtraPdfViewer and DevExpress.Xpo (DevExpress WinForms, not served by any registry).
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.Export
{
    public enum ExportType { Default, DataAware, WYSIWYG }
    public static class ExportSettings { public static ExportType DefaultExportType { get; set; } }
}

namespace DevExpress.XtraExport
{
    public enum ExportTarget { Xls, Xlsx, Html, Mht, Pdf, Text, Rtf, Csv, Image, Docx }
}

namespace DevExpress.Drawing
{
    [System.Flags]
    public enum DXFontStyle { Regular = 0, Bold = 1, Italic = 2, Underline = 4, Strikeout = 8 }
}

namespace DevExpress.Pdf
{
    public class PdfPage { }
    public class PdfDocument { public IList<PdfPage> Pages { get; } = new List<PdfPage>(); }

    /// <summary>Opens a PDF file and gives its pages' text (PdfPig).</summary>
    public class PdfDocumentProcessor
    {
        List<string> texts = new List<string>();
        public PdfDocument Document { get; private set; }
        public void LoadDocument(string path)
        {
            using (var d = UglyToad.PdfPig.PdfDocument.Open(path)) texts = d.GetPages().Select(p => p.Text).ToList();
            Document = new PdfDocument();
            foreach (var t in texts) Document.Pages.Add(new PdfPage());
        }
        /// <summary>The text of a page, numbered from 1.</summary>
        public string GetPageText(int pageNumber) => texts[pageNumber - 1];
    }
}

namespace DevExpress.XtraPdfViewer
{
    /// <summary>Shows a PDF file's pages as their text, one after the other.</summary>
    public class PdfViewer : UserControl
    {
        readonly RichTextBox box = new RichTextBox { Dock = DockStyle.Fill, ReadOnly = true, BackColor = System.Drawing.Color.White };
        public PdfViewer() { Controls.Add(box); }
        public string DocumentFilePath { get; private set; }
        public int PageCount { get; private set; }
        public void LoadDocument(string path)
        {
            var p = new Pdf.PdfDocumentProcessor();
            p.LoadDocument(path);
            PageCount = p.Document.Pages.Count;
            box.Text = string.Join("\n\n", Enumerable.Range(1, PageCount).Select(i => $"--- {i} / {PageCount} ---\n{p.GetPageText(i)}"));
            DocumentFilePath = path;
        }
    }
}

namespace DevExpress.Xpo
{
    /// <summary>The unit of work a designer drops on a form; nothing is persisted through it here.</summary>
    public class UnitOfWork : Component, ISupportInitialize
    {
        public UnitOfWork() { }
        public UnitOfWork(IContainer container) { container?.Add(this); }
        public bool TrackPropertiesModifications { get; set; }
        public bool? IsObjectModifiedOnNonPersistentPropertyChange { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }
}
