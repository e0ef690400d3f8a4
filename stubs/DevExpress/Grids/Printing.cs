// Stands in for DevExpress.XtraPrinting and its export formats (DevExpress WinForms, not served by any registry):
// the writers put a rendered report into PDF (PdfPig), XLSX and DOCX (Open XML SDK) files.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text;
using System.Linq;
using DocumentFormat.OpenXml;
using DocumentFormat.OpenXml.Packaging;
using DevExpress.XtraReports.UI;
using UglyToad.PdfPig.Content;
using UglyToad.PdfPig.Core;
using UglyToad.PdfPig.Fonts.Standard14Fonts;
using UglyToad.PdfPig.Writer;
using X = DocumentFormat.OpenXml.Spreadsheet;
using W = DocumentFormat.OpenXml.Wordprocessing;

namespace DevExpress.XtraPrinting
{
    /// <summary>
    /// DevExpress's PdfExportOptions, XlsxExportOptions and DocxExportOptions carry settings that
    /// shape the exported file. These three classes are empty, and the XtraReport Export methods
    /// accept them without reading them.
    /// </summary>
    public class PdfExportOptions { }
    public class XlsxExportOptions { }
    public class DocxExportOptions { }

    internal static class ReportWriter
    {
        /// <summary>The places (left edges) of all labels, in order: the columns of a table export.</summary>
        internal static List<float> Columns(IEnumerable<ReportLine> lines) => lines.SelectMany(l => l.Cells).Select(c => c.Label.LeftF).Distinct().OrderBy(x => x).ToList();

        /// <summary>A4 pages in Helvetica 9 pt; the page header lines come again at the top of each new page.</summary>
        internal static void Pdf(List<ReportLine> lines, string path, string title)
        {
            // Paper size, margins and font size are fixed here. DevExpress takes paper kind and
            // margins from the report, and fonts from each control.
            const double top = 800, bottom = 40, margin = 40, step = 14, size = 9;
            using (var b = new PdfDocumentBuilder())
            {
                b.DocumentInformation.Title = title;
                // DejaVu Sans where the system has it (accents and all), else Helvetica with the accents dropped.
                const string dejavu = "/usr/share/fonts/truetype/dejavu/DejaVuSans";
                bool tt = File.Exists(dejavu + ".ttf") && File.Exists(dejavu + "-Bold.ttf");
                var font = tt ? b.AddTrueTypeFont(File.ReadAllBytes(dejavu + ".ttf")) : b.AddStandard14Font(Standard14Font.Helvetica);
                var bold = tt ? b.AddTrueTypeFont(File.ReadAllBytes(dejavu + "-Bold.ttf")) : b.AddStandard14Font(Standard14Font.HelveticaBold);
                string Plain(string t) => tt ? t : new string(t.Normalize(NormalizationForm.FormD).Where(ch => CharUnicodeInfo.GetUnicodeCategory(ch) != UnicodeCategory.NonSpacingMark)
                    .Select(ch => ch > '~' ? '?' : ch).ToArray());
                var header = lines.Where(l => l.Kind == BandKind.PageHeader).ToList();
                var page = b.AddPage(PageSize.A4);
                double y = top;
                void Write(ReportLine l)
                {
                    foreach (var c in l.Cells)
                    {
                        // Text wider than its label is cut, not wrapped as a DevExpress label does
                        // by default. The limit is about one character per 4.5 points: a label of
                        // width 100 keeps 100 / 4.5 = 22.2, so 22 characters.
                        var max = (int)(c.Label.WidthF / (size * 0.5));
                        var t = Plain(new string(c.Text.Select(ch => ch < ' ' ? ' ' : ch).ToArray()));
                        if (t.Length > max) t = t.Substring(0, Math.Max(0, max));
                        if (t.Trim() != "") page.AddText(t, size, new PdfPoint(margin + c.Label.LeftF, y), c.Label.Bold || l.Kind == BandKind.PageHeader ? bold : font);
                    }
                    y -= step;
                }
                foreach (var l in lines)
                {
                    if (y < bottom)
                    {
                        page = b.AddPage(PageSize.A4);
                        y = top;
                        if (l.Kind != BandKind.PageHeader) header.ForEach(Write);
                    }
                    Write(l);
                }
                File.WriteAllBytes(path, b.Build());
            }
        }

        /// <summary>One sheet; each line a row, each label place a column; numbers stay numbers.</summary>
        internal static void Xlsx(List<ReportLine> lines, string path, string title)
        {
            var cols = Columns(lines);
            using (var doc = SpreadsheetDocument.Create(path, SpreadsheetDocumentType.Workbook))
            {
                var wb = doc.AddWorkbookPart();
                wb.Workbook = new X.Workbook();
                var ws = wb.AddNewPart<WorksheetPart>();
                var data = new X.SheetData();
                ws.Worksheet = new X.Worksheet(data);
                var name = new string((title ?? "").Where(ch => "[]:*?/\\".IndexOf(ch) < 0).Take(31).ToArray());
                wb.Workbook.AppendChild(new X.Sheets(new X.Sheet { Id = wb.GetIdOfPart(ws), SheetId = 1, Name = name.Trim() == "" ? "Sheet1" : name }));
                uint r = 1;
                foreach (var line in lines)
                {
                    var row = new X.Row { RowIndex = r };
                    foreach (var c in line.Cells.GroupBy(c => cols.IndexOf(c.Label.LeftF)).OrderBy(g => g.Key))
                    {
                        var cell = c.First();
                        var reference = ColumnName(c.Key) + r;
                        row.Append(IsNumber(cell.Value)
                            ? new X.Cell { CellReference = reference, DataType = X.CellValues.Number, CellValue = new X.CellValue(Convert.ToString(cell.Value, CultureInfo.InvariantCulture)) }
                            : new X.Cell { CellReference = reference, DataType = X.CellValues.InlineString, InlineString = new X.InlineString(new X.Text(cell.Text)) });
                    }
                    data.Append(row);
                    r++;
                }
            }
        }

        static bool IsNumber(object v) => v is int || v is long || v is short || v is byte || v is decimal || v is double || v is float;
        static string ColumnName(int i) => i < 26 ? ((char)('A' + i)).ToString() : ColumnName(i / 26 - 1) + (char)('A' + i % 26);

        /// <summary>Report header and footer as bold paragraphs; page header and detail lines as a table.</summary>
        internal static void Docx(List<ReportLine> lines, string path, string title)
        {
            var cols = Columns(lines.Where(l => l.Kind == BandKind.PageHeader || l.Kind == BandKind.Detail));
            using (var doc = WordprocessingDocument.Create(path, WordprocessingDocumentType.Document))
            {
                var main = doc.AddMainDocumentPart();
                var body = new W.Body();
                main.Document = new W.Document(body);
                W.Table table = null;
                foreach (var line in lines)
                {
                    bool bold = line.Kind != BandKind.Detail || line.Cells.Any(c => c.Label.Bold);
                    if (line.Kind == BandKind.ReportHeader || line.Kind == BandKind.ReportFooter)
                    {
                        table = null;
                        body.Append(Para(string.Join("  ", line.Cells.Select(c => c.Text)), bold));
                        continue;
                    }
                    if (table == null)
                    {
                        W.BorderType Line<T>() where T : W.BorderType, new() => new T { Val = W.BorderValues.Single, Size = 4 };
                        body.Append(table = new W.Table(new W.TableProperties(new W.TableBorders(Line<W.TopBorder>(), Line<W.LeftBorder>(), Line<W.BottomBorder>(),
                            Line<W.RightBorder>(), Line<W.InsideHorizontalBorder>(), Line<W.InsideVerticalBorder>())),
                            new W.TableGrid(cols.Select(l => new W.GridColumn { Width = ((int)(20 * lines.SelectMany(x => x.Cells).Where(c => c.Label.LeftF == l).Max(c => c.Label.WidthF))).ToString() }))));
                    }
                    var tr = new W.TableRow();
                    for (int i = 0; i < cols.Count; i++)
                        tr.Append(new W.TableCell(Para(line.Cells.FirstOrDefault(c => c.Label.LeftF == cols[i])?.Text ?? "", line.Kind == BandKind.PageHeader)));
                    table.Append(tr);
                }
                body.Append(new W.Paragraph());
            }
        }

        static W.Paragraph Para(string text, bool bold)
        {
            var run = new W.Run(new W.Text(text) { Space = SpaceProcessingModeValues.Preserve });
            if (bold) run.PrependChild(new W.RunProperties(new W.Bold()));
            return new W.Paragraph(run);
        }
    }
}
