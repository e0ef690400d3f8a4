// Stands in for DevExpress XtraReports (DevExpress.XtraReports.UI, DevExpress.XtraPrinting), not served by any registry:
// a report is a list of bands of labels kept in a small XML layout file; it renders its DataSource into lines,
// previews them in a window and exports them to PDF (PdfPig), XLSX and DOCX (Open XML SDK).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using System.Xml.Linq;
using DevExpress.XtraPrinting;

namespace DevExpress.XtraReports.UI
{
    public enum BandKind { ReportHeader, PageHeader, Detail, ReportFooter }

    /// <summary>A text at a place in its band; "[Field]" in the text takes the value of that field of the row.</summary>
    public class XRLabel
    {
        public string Text { get; set; } = "";
        public float LeftF { get; set; }
        public float WidthF { get; set; } = 100;
        public bool Bold { get; set; }
        /// <summary>A composite format such as "{0:N2}" for a label that is one field.</summary>
        public string TextFormatString { get; set; } = "";
    }

    public class Band
    {
        public Band(BandKind kind) { Kind = kind; }
        public BandKind Kind { get; }
        public List<XRLabel> Controls { get; } = new List<XRLabel>();
    }

    public class XtraReport : Component
    {
        static readonly Regex Field = new Regex(@"\[([^\[\]]+)\]");

        public string Name { get; set; } = "";
        public string DisplayName { get; set; } = "";
        public object DataSource { get; set; }
        public string DataMember { get; set; } = "";
        public List<Band> Bands { get; } = new List<Band>();
        /// <summary>The rendered document: its lines in order, made by CreateDocument.</summary>
        internal List<ReportLine> Lines { get; private set; }

        internal Band BandOf(BandKind kind)
        {
            var b = Bands.FirstOrDefault(x => x.Kind == kind);
            if (b == null) Bands.Add(b = new Band(kind));
            return b;
        }

        #region layout
        public void SaveLayout(string fileName) { using (var f = File.Create(fileName)) SaveLayout(f); }
        /// <summary>
        /// DevExpress writes REPX layouts in its own serialization. This stub writes and reads only
        /// a small XML of bands and labels under an XtraReport root, so layouts from the two are
        /// not interchangeable.
        /// </summary>
        public void SaveLayout(Stream stream) =>
            new XElement("XtraReport", new XAttribute("Name", Name), new XAttribute("DisplayName", DisplayName),
                Bands.Select(b => new XElement("Band", new XAttribute("Kind", b.Kind),
                    b.Controls.Select(l => new XElement("Label", new XAttribute("Text", l.Text), new XAttribute("Left", l.LeftF),
                        new XAttribute("Width", l.WidthF), new XAttribute("Bold", l.Bold), new XAttribute("Format", l.TextFormatString))))))
            .Save(stream);

        public void LoadLayout(string fileName) { using (var f = File.OpenRead(fileName)) LoadLayout(f); }
        public void LoadLayout(Stream stream)
        {
            var x = XElement.Load(stream);
            if (x.Name != "XtraReport") throw new InvalidDataException("Not a report layout");
            Name = (string)x.Attribute("Name") ?? "";
            DisplayName = (string)x.Attribute("DisplayName") ?? "";
            Bands.Clear();
            foreach (var b in x.Elements("Band"))
                BandOf((BandKind)Enum.Parse(typeof(BandKind), (string)b.Attribute("Kind"))).Controls.AddRange(b.Elements("Label").Select(l => new XRLabel
                {
                    Text = (string)l.Attribute("Text") ?? "", LeftF = (float?)l.Attribute("Left") ?? 0, WidthF = (float?)l.Attribute("Width") ?? 100,
                    Bold = (bool?)l.Attribute("Bold") ?? false, TextFormatString = (string)l.Attribute("Format") ?? "",
                }));
            Lines = null;
        }
        #endregion

        /// <summary>Renders the bands: report header, page header, one detail line for each row of the data source, report footer.</summary>
        public void CreateDocument()
        {
            var rows = (DataSource == null ? null : ListBindingHelper.GetList(DataSource, DataMember) as IList) ?? new object[0];
            var props = ListBindingHelper.GetListItemProperties(rows);
            var lines = new List<ReportLine>();
            void Render(BandKind kind, object row)
            {
                foreach (var b in Bands.Where(b => b.Kind == kind))
                    lines.Add(new ReportLine(kind, b.Controls.OrderBy(l => l.LeftF).Select(l => Cell(l, row, props)).ToList()));
            }
            Render(BandKind.ReportHeader, null);
            // The page header becomes a single line here, while DevExpress prints it at the top of
            // every page. Only the PDF writer repeats it on new pages; the preview, XLSX and DOCX
            // show it once.
            Render(BandKind.PageHeader, null);
            foreach (var r in rows) Render(BandKind.Detail, r);
            Render(BandKind.ReportFooter, null);
            Lines = lines;
        }

        static ReportCell Cell(XRLabel l, object row, PropertyDescriptorCollection props)
        {
            object Value(string name) => props?.Find(name, true) is PropertyDescriptor p && row != null ? p.GetValue(row) : null;
            var m = Field.Match(l.Text);
            if (row != null && m.Success && m.Length == l.Text.Length && props?.Find(m.Groups[1].Value, true) != null)
            {
                var v = Value(m.Groups[1].Value);
                var text = v == null || v is DBNull ? "" : l.TextFormatString != "" ? string.Format(l.TextFormatString, v) : Convert.ToString(v);
                return new ReportCell(text, v is DBNull ? null : v, l);
            }
            var s = row == null ? l.Text : Field.Replace(l.Text, x => props?.Find(x.Groups[1].Value, true) == null ? x.Value : Convert.ToString(Value(x.Groups[1].Value)));
            return new ReportCell(s, s, l);
        }

        List<ReportLine> Document() { if (Lines == null) CreateDocument(); return Lines; }

        #region preview and export
        /// <summary>
        /// DevExpress opens a paged print preview with print and export commands. This window only
        /// lists the rendered lines, with no pages, printing or export.
        /// </summary>
        public void ShowPreview() => new PreviewForm(this, Document()).Show();
        public void ShowPreviewDialog() => new PreviewForm(this, Document()).ShowDialog();

        /// <summary>
        /// The options argument is never read, so every export uses the writer's fixed layout.
        /// </summary>
        public void ExportToPdf(string path, PdfExportOptions options = null) => ReportWriter.Pdf(Document(), path, DisplayName);
        public void ExportToXlsx(string path, XlsxExportOptions options = null) => ReportWriter.Xlsx(Document(), path, DisplayName);
        public void ExportToDocx(string path, DocxExportOptions options = null) => ReportWriter.Docx(Document(), path, DisplayName);
        public Task ExportToPdfAsync(string path, PdfExportOptions options = null, CancellationToken token = default) { var d = Document(); return Task.Run(() => ReportWriter.Pdf(d, path, DisplayName), token); }
        public Task ExportToXlsxAsync(string path, XlsxExportOptions options = null, CancellationToken token = default) { var d = Document(); return Task.Run(() => ReportWriter.Xlsx(d, path, DisplayName), token); }
        public Task ExportToDocxAsync(string path, DocxExportOptions options = null, CancellationToken token = default) { var d = Document(); return Task.Run(() => ReportWriter.Docx(d, path, DisplayName), token); }
        #endregion
    }

    internal class ReportLine
    {
        public ReportLine(BandKind kind, List<ReportCell> cells) { Kind = kind; Cells = cells; }
        public BandKind Kind { get; }
        public List<ReportCell> Cells { get; }
    }

    internal class ReportCell
    {
        public ReportCell(string text, object value, XRLabel label) { Text = text; Value = value; Label = label; }
        public string Text { get; }
        public object Value { get; }
        public XRLabel Label { get; }
    }

    /// <summary>The preview window: the rendered lines, one list row each, with the labels' places as columns.</summary>
    internal class PreviewForm : Form
    {
        public PreviewForm(XtraReport report, List<ReportLine> lines)
        {
            Text = "Vista previa - " + report.DisplayName;
            Size = new Size(900, 600);
            StartPosition = FormStartPosition.CenterScreen;
            var list = new ListView { Dock = DockStyle.Fill, View = System.Windows.Forms.View.Details, FullRowSelect = true, GridLines = true, HeaderStyle = ColumnHeaderStyle.None };
            var lefts = ReportWriter.Columns(lines);
            foreach (var l in lefts) list.Columns.Add("", (int)lines.SelectMany(x => x.Cells).Where(c => c.Label.LeftF == l).Max(c => c.Label.WidthF));
            foreach (var line in lines)
            {
                var texts = new string[Math.Max(1, lefts.Count)];
                foreach (var c in line.Cells) texts[lefts.IndexOf(c.Label.LeftF)] = c.Text;
                var item = new ListViewItem(texts.Select(t => t ?? "").ToArray());
                if (line.Kind != BandKind.Detail) item.Font = new Font(list.Font, FontStyle.Bold);
                list.Items.Add(item);
            }
            Controls.Add(list);
        }
    }

    /// <summary>
    /// Prints a report. Printers are devices not had here: a printer stands in as a folder in the temp folder's "printer" folder,
    /// named after it ("default" when no name is given), where each document printed is stored as a PDF.
    /// </summary>
    public class ReportPrintTool
    {
        public ReportPrintTool(XtraReport report) { Report = report; }
        public XtraReport Report { get; }
        public void Print(string printerName = "")
        {
            var folder = Path.Combine(Path.GetTempPath(), "printer", string.IsNullOrEmpty(printerName) ? "default" : printerName);
            Directory.CreateDirectory(folder);
            Report.ExportToPdf(Path.Combine(folder, DateTime.Now.ToString("yyyyMMdd-HHmmss-fff") + ".pdf"));
        }
    }

    public class ReportDesignTool
    {
        public ReportDesignTool(XtraReport report) { Report = report; }
        public XtraReport Report { get; }
        public void ShowRibbonDesigner() => new ReportDesignForm(Report).Show();
    }

    /// <summary>The designer window: the report's labels in a table (band, text, place, width, bold, format), opened from and saved to a layout file.</summary>
    internal class ReportDesignForm : Form
    {
        readonly XtraReport report;
        readonly DataTable table = new DataTable("Labels");
        readonly TextBox name = new TextBox { Dock = DockStyle.Top };
        readonly DataGridView grid = new DataGridView { Dock = DockStyle.Fill };
        string file;

        public ReportDesignForm(XtraReport report)
        {
            this.report = report;
            Text = "Diseñador de informes";
            Size = new Size(900, 600);
            table.Columns.Add("Band", typeof(string)).DefaultValue = "Detail";
            table.Columns.Add("Text", typeof(string)).DefaultValue = "";
            table.Columns.Add("Left", typeof(float)).DefaultValue = 0f;
            table.Columns.Add("Width", typeof(float)).DefaultValue = 100f;
            table.Columns.Add("Bold", typeof(bool)).DefaultValue = false;
            table.Columns.Add("Format", typeof(string)).DefaultValue = "";
            grid.DataSource = table;
            var bar = new ToolStrip();
            bar.Items.Add("Abrir...", null, (s, e) => Open());
            bar.Items.Add("Guardar", null, (s, e) => Save(file));
            bar.Items.Add("Guardar como...", null, (s, e) => Save(null));
            Controls.Add(grid);
            Controls.Add(name);
            Controls.Add(bar);
            Fill();
        }

        void Fill()
        {
            name.Text = report.DisplayName;
            table.Rows.Clear();
            foreach (var b in report.Bands) foreach (var l in b.Controls) table.Rows.Add(b.Kind.ToString(), l.Text, l.LeftF, l.WidthF, l.Bold, l.TextFormatString);
        }

        void Open()
        {
            using (var d = new OpenFileDialog { Filter = "Informes (*.repx)|*.repx|Todos (*.*)|*.*" })
                if (d.ShowDialog(this) == DialogResult.OK) { report.LoadLayout(d.FileName); file = d.FileName; Fill(); }
        }

        /// <summary>Takes the table into the report and writes its layout; without a file name it asks for one.</summary>
        internal void Save(string fileName)
        {
            if (fileName == null)
                using (var d = new SaveFileDialog { Filter = "Informes (*.repx)|*.repx", DefaultExt = "repx" })
                {
                    if (d.ShowDialog(this) != DialogResult.OK) return;
                    fileName = d.FileName;
                }
            grid.EndEdit();
            report.DisplayName = name.Text;
            report.Bands.Clear();
            foreach (DataRow r in table.Rows)
                if (r.RowState != DataRowState.Deleted)
                    report.BandOf((BandKind)Enum.Parse(typeof(BandKind), (string)r["Band"], true)).Controls.Add(new XRLabel
                    {
                        Text = r["Text"] as string ?? "", LeftF = (float)r["Left"], WidthF = (float)r["Width"], Bold = (bool)r["Bold"], TextFormatString = r["Format"] as string ?? "",
                    });
            report.SaveLayout(fileName);
            file = fileName;
        }
    }
}
