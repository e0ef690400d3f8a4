/*
 * Describes one database table: its name, its alias, and which of its columns serve as id, code,
 * name, order, parent, notes, and create/update/cancel/block date and user. All values are fixed
 * at construction. The only behaviour is splitting the code column list and passing TableName to
 * the supplied schema function.
 */
using System;
using System.Data;
using System.Linq;

namespace VALRITO.Data
{
    /// <summary>The names of a table and of the columns that play a known part in it; an empty name means none.</summary>
    public class __TableDefinition : ITableDefinition
    {
        /// <summary>
        /// Called with the table name. When it is null, GetSchemaTable returns null rather than
        /// throwing.
        /// </summary>
        private readonly Func<string, DataTable> _getSchemaTable;

        /// <summary>
        /// Each optional column defaults to "", meaning the table has no such column. Values are
        /// stored exactly as passed, so a null argument stays null.
        /// </summary>
        public __TableDefinition(string tableName, string alias, string idColumn, string codeColumns, string nameColumn,
            Func<string, DataTable> getSchemaTable, string orderColumn = "", string parentColumn = "",
            string createDateColumn = "", string updateDateColumn = "", string cancelDateColumn = "", string notesColumn = "",
            string createUserColumn = "", string updateUserColumn = "", string cancelUserColumn = "",
            string blockDateColumn = "", string blockUserColumn = "")
        {
            TableName = tableName; Alias = alias; IdColumn = idColumn; CodeColumns = codeColumns; NameColumn = nameColumn;
            _getSchemaTable = getSchemaTable;
            OrderColumn = orderColumn; ParentColumn = parentColumn;
            CreateDateColumn = createDateColumn; UpdateDateColumn = updateDateColumn; CancelDateColumn = cancelDateColumn;
            NotesColumn = notesColumn; CreateUserColumn = createUserColumn; UpdateUserColumn = updateUserColumn;
            CancelUserColumn = cancelUserColumn; BlockDateColumn = blockDateColumn; BlockUserColumn = blockUserColumn;
        }

        public string TableName { get; }
        public string Alias { get; }
        public string IdColumn { get; }
        /// <summary>One column, or several separated by commas.</summary>
        public string CodeColumns { get; }
        /// <summary>
        /// Recomputed on every read. For example, " A, B ,,C" gives ["A","B","C"]; blank pieces are
        /// dropped, and null or "" gives an empty array.
        /// </summary>
        public string[] CodeColumnsArray => (CodeColumns ?? "").Split(',').Select(c => c.Trim()).Where(c => c.Length > 0).ToArray();
        public string NameColumn { get; }
        public string OrderColumn { get; }
        public string ParentColumn { get; }
        public string CreateDateColumn { get; }
        public string UpdateDateColumn { get; }
        public string CancelDateColumn { get; }
        public string NotesColumn { get; }
        public string CreateUserColumn { get; }
        public string UpdateUserColumn { get; }
        public string CancelUserColumn { get; }
        public string BlockDateColumn { get; }
        public string BlockUserColumn { get; }

        /// <summary>The table's columns as the database has them (no rows), or null when it has no such table.</summary>
        public DataTable GetSchemaTable() => _getSchemaTable?.Invoke(TableName);
    }
}
