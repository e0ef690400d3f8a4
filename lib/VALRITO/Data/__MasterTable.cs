/*
 * Gives typed row access to one table described by a __TableDefinition. It builds SELECT, INSERT,
 * UPDATE and DELETE text from the definition's table, id, code, order and date columns. Rows come
 * back wrapped in a private __Row. The wrapper holds the loaded DataRow and its id, and can reload
 * itself through GetRow after Invalidate. Ordering, first/last and previous/next all share one
 * ORDER BY built from the definition. Insert and update add creation and update dates themselves
 * unless the caller already names those columns.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using VALRITO.Log;
using VALRITO.Types;

namespace VALRITO.Data
{
    /// <summary>
    /// Reads and writes the rows of one table by its definition. Filters handed in are SQL as given;
    /// values the table adds go in as parameters. Rows go in the order OrderColumn, codes, id.
    /// </summary>
    public class __MasterTable
    {
        public __MasterTable(string name, IDb db, __TableDefinition tableDefinition, string description)
        {
            Name = name;
            Db = db;
            TableDefinition = tableDefinition;
            Description = description;
        }

        public string Name { get; }
        public IDb Db { get; }
        public __TableDefinition TableDefinition { get; }
        public string Description { get; }

        private string Table => TableDefinition.TableName;
        private string IdColumn => TableDefinition.IdColumn;

        private string OrderBy(bool descending)
        {
            var cols = new List<string>();
            // Sort keys go in this order: order column, codes, id, with duplicates dropped. For
            // example, no order column, code "UserCode" and id "UserId" give " ORDER BY
            // UserCode,UserId".
            if (!string.IsNullOrEmpty(TableDefinition.OrderColumn)) cols.Add(TableDefinition.OrderColumn);
            cols.AddRange(TableDefinition.CodeColumnsArray);
            if (!string.IsNullOrEmpty(IdColumn)) cols.Add(IdColumn);
            // Descending marks every key DESC, so GetLastRow's TOP 1 picks the row that would sort
            // last.
            return cols.Count == 0 ? "" : " ORDER BY " + string.Join(",", cols.Distinct().Select(c => descending ? c + " DESC" : c));
        }

        private static string Where(string filter) => string.IsNullOrWhiteSpace(filter) ? "" : " WHERE " + filter;

        public IRow GetRow(DataRow row) => row == null ? null : new __Row(this, row);

        public IRow GetRow(int id)
        {
            var t = Db.GetDataTableWithParameters($"SELECT * FROM {Table} WHERE {IdColumn}=@p0", id);
            return t.Rows.Count == 0 ? null : new __Row(this, t.Rows[0]);
        }

        /// <summary>The row whose single code column holds code.</summary>
        public IRow GetRow_1D(string code)
        {
            // Needs at least one code column and matches only the first; further code columns are
            // ignored.
            var t = Db.GetDataTableWithParameters($"SELECT * FROM {Table} WHERE {TableDefinition.CodeColumnsArray[0]}=@p0", code);
            return t.Rows.Count == 0 ? null : new __Row(this, t.Rows[0]);
        }

        public IRow GetFirstRow(string filter, string columns = "*") => GetEdgeRow(filter, columns, false);
        public IRow GetLastRow(string filter, string columns = "*") => GetEdgeRow(filter, columns, true);

        private IRow GetEdgeRow(string filter, string columns, bool last)
        {
            // If the selected columns leave out the id column, the returned row has Id 0 and
            // cannot reload itself.
            var t = Db.GetDataTable($"SELECT TOP 1 {columns} FROM {Table}{Where(filter)}{OrderBy(last)}");
            return t.Rows.Count == 0 ? null : new __Row(this, t.Rows[0]);
        }

        public bool ExistsRow(string filter) => Db.GetDataTable($"SELECT TOP 1 * FROM {Table}{Where(filter)}").Rows.Count > 0;

        public IRow GetNextRow(IRow row, string filter) => GetNeighbour(row, filter, 1);
        public IRow GetPreviousRow(IRow row, string filter) => GetNeighbour(row, filter, -1);

        private IRow GetNeighbour(IRow row, string filter, int step)
        {
            if (row == null) return null;
            // Reads every id of the filter in sort order on each call. For example, ids [4,9,2]
            // with row 9 and step -1 give row 4.
            var ids = GetOrderedIds(Where(filter));
            int i = ids.IndexOf(row.Id);
            // Gives null when the row is outside the filter or already at the first or last place.
            return i < 0 || i + step < 0 || i + step >= ids.Count ? null : GetRow(ids[i + step]);
        }

        private List<int> GetOrderedIds(string where, params object[] values) =>
            Db.GetDataTableWithParameters($"SELECT {IdColumn} FROM {Table}{where}{OrderBy(false)}", values)
              .Rows.Cast<DataRow>().Select(r => DataRow_.GetValue_int(r[0])).ToList();

        /// <summary>
        /// Inserts a row and reads it back. setCreateDate fills CreateDateColumn, setOrder puts the row last in
        /// OrderColumn, returnNullOnError logs a failure and gives null instead of throwing.
        /// </summary>
        public IRow InsertNewRow(string[] columns, object[] values, bool setCreateDate = true, bool setOrder = false, bool returnNullOnError = false)
        {
            try
            {
                // Works on copies, so the caller's arrays are not lengthened by the added date or
                // order columns.
                var cols = columns.ToList();
                var vals = values.ToList();
                if (setCreateDate && !string.IsNullOrEmpty(TableDefinition.CreateDateColumn) && !cols.Contains(TableDefinition.CreateDateColumn))
                {
                    cols.Add(TableDefinition.CreateDateColumn);
                    vals.Add(DateTime.Now);
                }
                if (setOrder && !string.IsNullOrEmpty(TableDefinition.OrderColumn) && !cols.Contains(TableDefinition.OrderColumn))
                {
                    cols.Add(TableDefinition.OrderColumn);
                    // Places the new row after the current highest order value of the whole table,
                    // not just of a group.
                    vals.Add(DataRow_.GetValue_int(Db.GetQueryValueWithParameters($"SELECT MAX({TableDefinition.OrderColumn}) FROM {Table}")) + 1);
                }
                // Parameters are numbered by column position, so column i takes values[i] as @pi.
                string sql = $"INSERT INTO {Table} ({string.Join(",", cols)}) VALUES ({string.Join(",", cols.Select((c, i) => "@p" + i))})";
                if (string.IsNullOrEmpty(IdColumn))
                {
                    Db.ExecuteWithParameters(sql, vals.ToArray());
                    // Without an id column there is nothing to read back, so the row is built from
                    // the inserted values in a detached table and has Id 0.
                    var t = new DataTable(Table);
                    foreach (var c in cols) t.Columns.Add(c, typeof(object));
                    return GetRow(t.Rows.Add(vals.ToArray()));
                }
                // SCOPE_IDENTITY runs in the same batch, so it returns this insert's identity.
                // Reading the row back picks up server defaults.
                int id = DataRow_.GetValue_int(Db.GetQueryValueWithParameters(sql + "; SELECT SCOPE_IDENTITY()", vals.ToArray()));
                return GetRow(id);
            }
            catch (Exception ex) when (returnNullOnError)
            {
                // Reached only when returnNullOnError is set; otherwise the exception filter lets
                // the error propagate.
                Logger.Error(ex);
                return null;
            }
        }

        /// <summary>Sets the columns of the row with this id; UpdateDateColumn is set too.</summary>
        public bool UpdateRow(int id, string[] columns, object[] values) => Update($"{IdColumn}=@p0", id, columns, values) > 0;

        /// <summary>Sets the columns of every row of filter; UpdateDateColumn is set too. The rows changed.</summary>
        public int UpdateRows(string filter, string[] columns, object[] values) => Update(filter, null, columns, values);

        /// <summary>UPDATE of the rows of filter, which may name @p0 as id.</summary>
        private int Update(string filter, object id, string[] columns, object[] values)
        {
            var cols = columns.ToList();
            // Slot @p0 holds the id, or null for UpdateRows, and the caller's values start at @p1.
            var vals = new List<object> { id };
            vals.AddRange(values);
            if (!string.IsNullOrEmpty(TableDefinition.UpdateDateColumn) && !cols.Contains(TableDefinition.UpdateDateColumn))
            {
                cols.Add(TableDefinition.UpdateDateColumn);
                vals.Add(DateTime.Now);
            }
            // For example, column "Name", id 7 and update column "UpdateDate" give
            // "Name=@p1,UpdateDate=@p2" with values [7, name, now].
            string sets = string.Join(",", cols.Select((c, i) => $"{c}=@p{i + 1}"));
            return Db.ExecuteWithParameters($"UPDATE {Table} SET {sets}{Where(filter)}", vals.ToArray());
        }

        /// <summary>Marks the row as cancelled: CancelDateColumn gets the time now.</summary>
        public bool CancelRow(IRow row) =>
            row != null && Db.ExecuteWithParameters($"UPDATE {Table} SET {TableDefinition.CancelDateColumn}=@p0 WHERE {IdColumn}=@p1", DateTime.Now, row.Id) > 0;

        public bool DeleteRow(int id) => Db.ExecuteWithParameters($"DELETE FROM {Table} WHERE {IdColumn}=@p0", id) > 0;

        /// <summary>Renumbers OrderColumn 1, 2, 3... over the rows of filter, in their present order.</summary>
        public bool SetOrder(string filter) => Renumber(GetOrderedIds(Where(filter)));

        /// <summary>Moves row one place before or after among the rows with its value of groupColumn, then renumbers them.</summary>
        public bool SetOrder(IRow row, bool before, string groupColumn)
        {
            if (row == null) return false;
            object group = row.GetDataRow[groupColumn];
            // Rows with a null group need IS NULL, because "= NULL" would match nothing.
            var ids = group == DBNull.Value
                ? GetOrderedIds($" WHERE {groupColumn} IS NULL")
                : GetOrderedIds($" WHERE {groupColumn}=@p0", group);
            int i = ids.IndexOf(row.Id), j = before ? i - 1 : i + 1;
            if (i < 0 || j < 0 || j >= ids.Count) return false;
            // Swaps the row with its neighbour. For example, ids [5,8,3] with row 8 moved before
            // give [8,5,3], renumbered to 8→1, 5→2, 3→3.
            ids[i] = ids[j];
            ids[j] = row.Id;
            Renumber(ids);
            // The cached DataRow still holds the old order value, so it is dropped and reloaded on
            // the next read.
            row.Invalidate();
            return true;
        }

        private bool Renumber(List<int> ids)
        {
            // Runs one UPDATE per row and always reports true.
            for (int i = 0; i < ids.Count; i++)
                Db.ExecuteWithParameters($"UPDATE {Table} SET {TableDefinition.OrderColumn}=@p0 WHERE {IdColumn}=@p1", i + 1, ids[i]);
            return true;
        }

        private class __Row : IRow
        {
            private readonly __MasterTable _table;
            private DataRow _row;
            private readonly int _id;

            public __Row(__MasterTable table, DataRow row)
            {
                _table = table;
                _row = row;
                // The id is 0 when the definition has no id column or the loaded columns leave it
                // out.
                _id = string.IsNullOrEmpty(table.IdColumn) || !row.Table.Columns.Contains(table.IdColumn) ? 0 : DataRow_.GetValue_int(row[table.IdColumn]);
            }

            public int Id => _id;
            /// <summary>
            /// Reloads lazily after Invalidate. A row deleted in the meantime reloads as null, and
            /// Exists then turns false.
            /// </summary>
            public DataRow GetDataRow => _row ?? (_row = (_table.GetRow(_id) as __Row)?._row);
            public bool Exists => GetDataRow != null;
            public __TableDefinition TableDefinition => _table.TableDefinition;
            public int GetOrder => DataRow_.GetValue_int(Value(TableDefinition.OrderColumn));
            public string GetName => GetValue_s(TableDefinition.NameColumn);
            /// <summary>
            /// A row with id 0 keeps its values, since it could not be reloaded.
            /// </summary>
            public void Invalidate() { if (_id != 0) _row = null; }
            public string CodesJoin(string separator = " ") => string.Join(separator, TableDefinition.CodeColumnsArray.Select(GetValue_s));
            public string GetValue_s(string column) => DataRow_.GetValue_s(Value(column));
            public decimal GetValue_decimal(string column) => DataRow_.GetValue_decimal(Value(column));
            /// <summary>
            /// Null and DBNull both give DateTime.MinValue. Other values are converted with the
            /// invariant culture.
            /// </summary>
            public DateTime GetValue_date(string column) => Value(column) is object v && v != DBNull.Value ? Convert.ToDateTime(v, System.Globalization.CultureInfo.InvariantCulture) : DateTime.MinValue;
            public object[] GetValues(string columns) => columns.Split(',').Select(c => Value(c.Trim())).ToArray();
            public object Codes(int index) => Value(TableDefinition.CodeColumnsArray[index]);

            private object Value(string column)
            {
                var r = GetDataRow;
                // An unloaded row, an empty name or an absent column all give null rather than
                // throwing.
                return r == null || string.IsNullOrEmpty(column) || !r.Table.Columns.Contains(column) ? null : r[column];
            }
        }
    }
}
