/*
 * Models the tables a SQL Server database should contain and brings a live database up to that
 * model. Callers first declare tables with AddTable and then add columns to the returned table
 * model. Check then compares each declared table, in declaration order, against the schema that
 * IDbSchema reports. It runs a CREATE TABLE for an absent table and an ALTER TABLE ADD for each
 * absent column. Column models turn their type, nullability, default, key, uniqueness and foreign
 * key into the SQL text those statements use.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using VALRITO.Log;

namespace VALRITO.Data.Model
{
    public enum Languages { EN, ES }

    public interface IDbSchema
    {
        /// <summary>The table's columns (no rows), or null when the database has no such table.</summary>
        DataTable GetSchemaTable(string tableName);
    }

    /// <summary>The tables a database should have; Check creates the missing tables and columns.</summary>
    public class __DbModel
    {
        protected IDb _db;
        protected readonly List<__TableModelBase> _tables = new List<__TableModelBase>();

        public __DbModel(IDb db)
        {
            _db = db;
        }

        /// <summary>Declares a table (replacing one of the same name); keyColumns is a comma list.</summary>
        public __TableModelBase AddTable(string database, string schema, string tableName, string keyColumns, string description = "", string alias = "")
        {
            // Names match case-insensitively, so declaring "users" after "Users" drops the first
            // declaration and its columns.
            _tables.RemoveAll(t => t.TableName.Equals(tableName, StringComparison.OrdinalIgnoreCase));
            // A database equal to the connected one is stored as empty, so FullName leaves out the
            // database prefix for it.
            var table = new __TableModelBase(database == _db.Database ? "" : database, schema, tableName, keyColumns, description, alias);
            _tables.Add(table);
            return table;
        }

        public bool Check()
        {
            string[] errors = null;
            return Check(ref errors);
        }

        /// <summary>Creates each missing table, adds each missing column, in declaration order; true when nothing failed.</summary>
        public virtual bool Check(ref string[] errors)
        {
            var list = new List<string>();
            foreach (var t in _tables)
            {
                try
                {
                    // The lookup uses the bracketed full name, for example "[Users]". A null
                    // result is taken to mean the table is absent.
                    var existing = _db.Schema.GetSchemaTable(t.FullName);
                    if (existing == null)
                    {
                        _db.Execute(t.GetCreateSql());
                        Logger.Info("Tabla creada: " + t.FullName);
                        continue;
                    }
                    // Only missing columns are considered. Columns whose type or size differ from
                    // the model are left as they are.
                    foreach (var c in t.Columns.Where(c => !existing.Columns.Contains(c.Name)))
                    {
                        // Passes false so an added column never carries an inline PRIMARY KEY;
                        // keys are set only when a table is created.
                        _db.Execute($"ALTER TABLE {t.FullName} ADD {c.GetSql(false)}");
                        Logger.Info($"Columna creada: {t.FullName}.{c.Name}");
                    }
                }
                catch (Exception ex)
                {
                    // A failure stops the rest of this table's columns, but the loop goes on with
                    // the next table.
                    list.Add($"{t.FullName}: {ex.Message}");
                }
            }
            errors = list.ToArray();
            foreach (var e in errors) Logger.Error(e, true, false);
            // True only when no table raised an error. The errors are also handed back through the
            // ref parameter.
            return errors.Length == 0;
        }
    }

    public class __TableModelBase
    {
        public __TableModelBase(string database, string schema, string tableName, string keyColumns, string description, string alias)
        {
            Database = database; Schema = schema; TableName = tableName; Description = description; Alias = alias;
            // A null key list gives no keys. For example, "A, ,B" becomes ["A","B"].
            KeyColumns = (keyColumns ?? "").Split(',').Select(k => k.Trim()).Where(k => k.Length > 0).ToArray();
        }

        public string Database { get; }
        public string Schema { get; }
        public string TableName { get; }
        public string[] KeyColumns { get; }
        public string Description { get; }
        public string Alias { get; }
        public List<__ColumnModel> Columns { get; } = new List<__ColumnModel>();

        /// <summary>
        /// Examples: ("","","Users") gives "[Users]", ("","sales","Orders") gives "sales.[Orders]",
        /// and ("Other","","Orders") gives "[Other].dbo.[Orders]". The schema is not bracketed.
        /// </summary>
        public string FullName =>
            (string.IsNullOrEmpty(Database) ? "" : $"[{Database}].{(string.IsNullOrEmpty(Schema) ? "dbo" : Schema)}.")
            + (string.IsNullOrEmpty(Database) && !string.IsNullOrEmpty(Schema) ? Schema + "." : "") + $"[{TableName}]";

        /// <summary>
        /// sqlType is a SQL Server type ("long" is taken as bigint); length sizes text types (0 = max),
        /// precision and scale size decimals. defaultValue is SQL as given ("NULL" means none).
        /// </summary>
        public void AddColumn(string name, string sqlType, int length = 0, int precision = 0, int scale = 0, bool primaryKey = false,
            string defaultValue = null, bool allowNull = true, bool identity = false, bool unique = false,
            string fkTable = "", string fkColumn = "", string description = "")
        {
            Columns.Add(new __ColumnModel
            {
                Name = name, SqlType = sqlType, Length = length, Precision = precision, Scale = scale,
                PrimaryKey = primaryKey || KeyColumns.Contains(name, StringComparer.OrdinalIgnoreCase),
                DefaultValue = defaultValue, AllowNull = allowNull, Identity = identity, Unique = unique,
                FkTable = fkTable, FkColumn = fkColumn, Description = description
            });
        }

        public string GetCreateSql()
        {
            var keys = Columns.Where(c => c.PrimaryKey).Select(c => c.Name).ToList();
            // With exactly one key column, that column carries an inline PRIMARY KEY. With none,
            // the table gets no key.
            var defs = Columns.Select(c => c.GetSql(keys.Count == 1 && c.PrimaryKey)).ToList();
            // Two or more keys become a named table constraint, for example CONSTRAINT [PK_T]
            // PRIMARY KEY ([A],[B]).
            if (keys.Count > 1)
                defs.Add($"CONSTRAINT [PK_{TableName}] PRIMARY KEY ({string.Join(",", keys.Select(k => $"[{k}]"))})");
            return $"CREATE TABLE {FullName} ({string.Join(", ", defs)})";
        }
    }

    public class __ColumnModel
    {
        public string Name, SqlType, DefaultValue, FkTable, FkColumn, Description;
        public int Length, Precision, Scale;
        public bool PrimaryKey, AllowNull, Identity, Unique;

        public string TypeSql
        {
            get
            {
                string t = SqlType.Trim().ToLowerInvariant();
                if (t == "long") return "bigint";
                // Every type ending in "char" and varbinary get a size: length 50 on varchar gives
                // varchar(50), and length 0 on nvarchar gives nvarchar(max).
                if (t.EndsWith("char") || t == "varbinary") return $"{t}({(Length > 0 ? Length.ToString() : "max")})";
                // A decimal without a precision stays bare and takes the server's default size.
                if ((t == "decimal" || t == "numeric") && Precision > 0) return $"{t}({Precision},{Scale})";
                return t;
            }
        }

        /// <summary>The column's definition; inlineKey makes it the table's one-column primary key.</summary>
        public string GetSql(bool inlineKey)
        {
            string s = $"[{Name}] {TypeSql}";
            if (Identity) s += " IDENTITY(1,1)";
            // Key and identity columns are NOT NULL whatever AllowNull says.
            s += PrimaryKey || Identity || !AllowNull ? " NOT NULL" : " NULL";
            // An empty default and the text "NULL" both mean no DEFAULT clause.
            if (!string.IsNullOrEmpty(DefaultValue) && !DefaultValue.Equals("NULL", StringComparison.OrdinalIgnoreCase)) s += " DEFAULT " + DefaultValue;
            // UNIQUE is dropped on the inline key column, since the key already makes it unique.
            if (inlineKey) s += " PRIMARY KEY";
            else if (Unique) s += " UNIQUE";
            // Only the table name is bracketed and no schema is added, so the reference resolves
            // in the default schema.
            if (!string.IsNullOrEmpty(FkTable)) s += $" REFERENCES [{FkTable}] ([{FkColumn}])";
            return s;
        }
    }
}
