using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;

namespace DxFW
{
    public static class DataTable_
    {
        /// <summary>The DataTable behind a grid's DataSource and DataMember, or null when there is none.</summary>
        public static DataTable GetDataTableFromDataSource(object dataSource, string dataMember)
        {
            switch (dataSource)
            {
                case DataTable table: return table;
                case DataView view: return view.Table;
                case DataSet set: return string.IsNullOrEmpty(dataMember) ? set.Tables.Cast<DataTable>().FirstOrDefault() : set.Tables[dataMember];
                case BindingSource source: return GetDataTableFromDataSource(source.DataSource, source.DataMember);
                default: return null;
            }
        }

        /// <summary>
        /// Reads tab-separated text (as Excel puts it on the clipboard): one row per line, a final
        /// empty line ignored. Without a schema the first line names the columns, all of them text.
        /// With a schema the result is a copy of it, rows included, plus the text's rows: a first
        /// line that repeats the column names is skipped, cells are converted to the column types,
        /// empty cells become null and missing cells stay null.
        /// </summary>
        public static DataTable GetDataTableFromTSV(string tsv, DataTable schema)
        {
            var lines = (tsv ?? "").Replace("\r\n", "\n").Split('\n').ToList();
            if (lines.Last() == "") lines.RemoveAt(lines.Count - 1);
            var rows = lines.Select(l => l.Split('\t')).ToList();

            var dt = schema?.Copy() ?? new DataTable();
            if (schema == null && rows.Count > 0)
            {
                foreach (var name in rows[0]) dt.Columns.Add(name);
                rows.RemoveAt(0);
            }
            else if (rows.Count > 0 && rows[0].SequenceEqual(dt.Columns.Cast<DataColumn>().Select(c => c.ColumnName).Take(rows[0].Length)))
                rows.RemoveAt(0);

            foreach (var cells in rows)
            {
                var row = dt.NewRow();
                for (int i = 0; i < Math.Min(cells.Length, dt.Columns.Count); i++)
                    row[i] = cells[i] == "" ? DBNull.Value : Convert.ChangeType(cells[i], dt.Columns[i].DataType);
                dt.Rows.Add(row);
            }
            return dt;
        }
    }
}
