// Stands in for DevExpress.Data and DevExpress.Data.Filtering (DevExpress WinForms, not served by any registry).
using System.ComponentModel;
using System.Text.RegularExpressions;

namespace DevExpress.Data
{
    public enum ColumnSortOrder { None, Ascending, Descending }

    public delegate void SelectionChangedEventHandler(object sender, SelectionChangedEventArgs e);

    public class SelectionChangedEventArgs : System.EventArgs
    {
        public SelectionChangedEventArgs(CollectionChangeAction action, int controllerRow) { Action = action; ControllerRow = controllerRow; }
        public CollectionChangeAction Action { get; }
        public int ControllerRow { get; }
    }
}

namespace DevExpress.Data.Filtering
{
    /// <summary>A filter criteria in the DevExpress criteria language; ToRowFilter gives the DataView form of it.</summary>
    public class CriteriaOperator
    {
        readonly string text;
        CriteriaOperator(string text) { this.text = text; }
        /// <summary>
        /// DevExpress's Parse checks the criteria syntax and throws on bad text; this stub keeps
        /// any non-blank text unchecked, and ToString gives it back as written rather than in
        /// DevExpress's normalized form.
        /// </summary>
        public static CriteriaOperator Parse(string criteria) => string.IsNullOrWhiteSpace(criteria) ? null : new CriteriaOperator(criteria);
        public override string ToString() => text;

        static readonly Regex Func = new Regex(@"(?i)\b(Contains|StartsWith|EndsWith)\(\s*(\[[^\]]+\])\s*,\s*'((?:[^']|'')*)'\s*\)");
        static readonly Regex NullFn = new Regex(@"(?i)\bIsNull(OrEmpty)?\(\s*(\[[^\]]+\])\s*\)");

        /// <summary>The same criteria as a System.Data.DataView RowFilter expression.</summary>
        public string ToRowFilter()
        {
            var s = Func.Replace(text, m =>
            {
                var v = m.Groups[3].Value.Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]");
                var f = m.Groups[1].Value.ToLowerInvariant();
                var like = f == "contains" ? "%" + v + "%" : f == "startswith" ? v + "%" : "%" + v;
                return $"Convert({m.Groups[2].Value}, 'System.String') LIKE '{like}'";
            });
            s = NullFn.Replace(s, m => m.Groups[1].Success ? $"({m.Groups[2].Value} IS NULL OR Convert({m.Groups[2].Value}, 'System.String') = '')" : $"{m.Groups[2].Value} IS NULL");
            return s.Replace("==", "=").Replace("!=", "<>");
        }
    }
}
