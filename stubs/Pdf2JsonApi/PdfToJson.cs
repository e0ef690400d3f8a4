// Stand-in for the PDF-to-JSON service's AI: it fills the JSON template from the PDF's own text (PdfPig).
// A "KEY: value" line (or cell) of the PDF gives the template key of that name, compared without case,
// accents, spaces or signs ("Número factura" fills NUMERO_FACTURA); keys not found are left empty. A list in
// the template takes the table-like lines, one object per line: the columns by the header line that names the
// item's keys, else in the item's order.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Text.Json.Nodes;
using UglyToad.PdfPig;
using UglyToad.PdfPig.Content;

namespace Pdf2JsonApi
{
    public static class PdfToJson
    {
        public static string Fill(byte[] pdf, string jsonTemplate)
        {
            var template = JsonNode.Parse(jsonTemplate) ?? throw new FormatException("La plantilla JSON está vacía");
            var lines = ReadLines(pdf);
            var values = new Dictionary<string, string>();
            var rows = new List<List<string>>();
            foreach (var cells in lines)
            {
                var pairs = cells.Select(c => c.Split(':', 2)).Where(p => p.Length == 2 && Key(p[0]).Any(char.IsLetter)).ToList();
                foreach (var p in pairs)
                    if (p[1].Trim() != "") values.TryAdd(Key(p[0]), p[1].Trim());
                if (pairs.Count == 0 && cells.Count > 1) rows.Add(cells);
            }
            return Fill(template, values, rows).ToJsonString();
        }

        static JsonNode Fill(JsonNode template, Dictionary<string, string> values, List<List<string>> rows)
        {
            if (template is JsonArray list)
                return list.Count > 0 && list[0] is JsonObject item ? new JsonArray(Items(item, rows).ToArray()) : new JsonArray();
            if (template is not JsonObject o) return JsonValue.Create("");
            var filled = new JsonObject();
            foreach (var (key, value) in o)
                filled[key] = value is JsonObject || value is JsonArray ? Fill(value, values, rows)
                    : JsonValue.Create(values.TryGetValue(Key(key), out var v) ? v : "");
            return filled;
        }

        /// <summary>One object per table line; after a header line only the lines below it.</summary>
        static IEnumerable<JsonNode> Items(JsonObject item, List<List<string>> rows)
        {
            var keys = item.Select(p => p.Key).ToList();
            int header = rows.FindIndex(r => r.Count(c => keys.Any(k => Key(k) == Key(c))) * 2 >= r.Count);
            var columns = header < 0 ? keys : rows[header].Select(c => keys.FirstOrDefault(k => Key(k) == Key(c))).ToList();
            foreach (var row in rows.Skip(header + 1))
            {
                var o = new JsonObject();
                foreach (var k in keys)
                {
                    int i = columns.IndexOf(k);
                    o[k] = i >= 0 && i < row.Count ? row[i] : "";
                }
                yield return o;
            }
        }

        /// <summary>A key as compared: letters and digits only, upper case, without accents.</summary>
        static string Key(string text) =>
            new string(text.Normalize(NormalizationForm.FormD).Where(char.IsLetterOrDigit).Select(char.ToUpperInvariant).ToArray());

        /// <summary>The PDF's lines, top to bottom, each split into cells where words stand further apart than a few letters.</summary>
        static List<List<string>> ReadLines(byte[] pdf)
        {
            var lines = new List<List<string>>();
            using var document = PdfDocument.Open(pdf);
            foreach (var page in document.GetPages())
            {
                var words = page.GetWords().Where(w => w.Text.Trim() != "").OrderByDescending(w => w.BoundingBox.Bottom).ToList();
                while (words.Count > 0)
                {
                    var first = words[0];
                    double tolerance = Math.Max(2, first.BoundingBox.Height / 2);
                    var line = words.Where(w => Math.Abs(w.BoundingBox.Bottom - first.BoundingBox.Bottom) <= tolerance).OrderBy(w => w.BoundingBox.Left).ToList();
                    words.RemoveAll(line.Contains);
                    var cells = new List<string> { line[0].Text };
                    for (int i = 1; i < line.Count; i++)
                    {
                        double letter = line[i - 1].BoundingBox.Width / Math.Max(1, line[i - 1].Text.Length);
                        if (line[i].BoundingBox.Left - line[i - 1].BoundingBox.Right > 1.5 * letter) cells.Add(line[i].Text);
                        else cells[^1] += " " + line[i].Text;
                    }
                    // "KEY:" and its value apart are one cell.
                    for (int i = cells.Count - 2; i >= 0; i--)
                        if (cells[i].EndsWith(":")) { cells[i] += " " + cells[i + 1]; cells.RemoveAt(i + 1); }
                    lines.Add(cells);
                }
            }
            return lines;
        }
    }
}
