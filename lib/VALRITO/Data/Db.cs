/*
 * A base class for database connectors. A subclass supplies the provider factory and the SQL
 * dialect bits, and this class does the rest of the ADO.NET work. Every query helper funnels into
 * Run, which binds positional parameters, logs and rethrows failures, and decides whether to close
 * the connection. The transaction fields are state shared by all calls on the instance: between
 * TransactionBegin and a commit or rollback, every call runs on that one connection and
 * transaction.
 */
using System;
using System.Data;
using System.Data.Common;
using System.Globalization;
using System.Linq;
using VALRITO.Data.Model;
using VALRITO.Log;
using VALRITO.Types;

namespace VALRITO.Data
{
    /// <summary>
    /// ADO.NET work common to the connectors: a connector gives its provider and its dialect.
    /// Each call opens a pooled connection and closes it, except inside a transaction, which keeps one.
    /// </summary>
    public abstract class Db : IDb, IDbSchema
    {
        /// <summary>
        /// Non-null only between TransactionBegin and EndTransaction, always together with
        /// _transaction.
        /// </summary>
        private DbConnection _tranConnection;
        private DbTransaction _transaction;

        protected Db(string connectionString)
        {
            ConnectionString = connectionString;
        }

        /// <summary>
        /// Supplies connections, adapters and connection-string builders for the concrete provider.
        /// </summary>
        protected abstract DbProviderFactory Factory { get; }
        /// <summary>A query whose one value is the server's date and time.</summary>
        protected abstract string ServerDateTimeSql { get; }

        /// <summary>
        /// Included in logged SQL errors to tell databases apart.
        /// </summary>
        public string Name { get; set; } = "";
        public string ConnectionString { get; }
        public IDbSchema Schema => this;
        public abstract string WithNoLockString { get; }
        public abstract string SqlServer_ServiceBrokerGuid();
        public bool TransactionOpened => _transaction != null;

        /// <summary>
        /// Looks up "Initial Catalog" first, then "Database", using the provider's builder; gives
        /// "" when neither is present.
        /// </summary>
        public string Database
        {
            get
            {
                var b = Factory.CreateConnectionStringBuilder();
                b.ConnectionString = ConnectionString;
                return b.TryGetValue("Initial Catalog", out object v) || b.TryGetValue("Database", out v) ? Convert.ToString(v) : "";
            }
        }

        /// <summary>Connection string for a server instance and database; no user means integrated security.</summary>
        public static string GetConnectionString(DbTypes dbType, string instance, string database, string user, string password)
        {
            // A generic builder, filled with SQL Server style keywords.
            var b = new DbConnectionStringBuilder();
            b["Data Source"] = instance;
            b["Initial Catalog"] = database;
            // A blank or whitespace user switches to Windows authentication and leaves the
            // password out entirely.
            if (string.IsNullOrWhiteSpace(user))
                b["Integrated Security"] = "True";
            else
            {
                b["User ID"] = user;
                b["Password"] = password;
            }
            return b.ConnectionString;
        }

        /// <summary>
        /// Returns an open connection that the caller must dispose.
        /// </summary>
        private DbConnection Open()
        {
            var cn = Factory.CreateConnection();
            cn.ConnectionString = ConnectionString;
            cn.Open();
            return cn;
        }

        /// <summary>Runs work on a command for sql; values become @p0, @p1...</summary>
        protected T Run<T>(string sql, object[] values, Func<DbCommand, T> work)
        {
            // Inside a transaction, the transaction's connection is reused; otherwise a fresh
            // pooled connection is opened.
            var cn = _transaction?.Connection ?? Open();
            try
            {
                using (var cmd = cn.CreateCommand())
                {
                    cmd.CommandText = sql;
                    cmd.Transaction = _transaction;
                    // Null values means a command with no parameters.
                    for (int i = 0; i < (values?.Length ?? 0); i++)
                    {
                        var p = cmd.CreateParameter();
                        // Parameters are positional, so the first value binds to @p0, the second
                        // to @p1, and so on; the SQL must use those names.
                        p.ParameterName = "@p" + i;
                        // A null value is sent as DBNull, which the server reads as NULL.
                        p.Value = values[i] ?? DBNull.Value;
                        // datetime2 holds every DateTime, the default date (0001-01-01) too.
                        if (values[i] is DateTime) p.DbType = DbType.DateTime2;
                        cmd.Parameters.Add(p);
                    }
                    return work(cmd);
                }
            }
            catch (Exception ex)
            {
                // The exception is rethrown after logging, so callers that catch it, such as
                // Execute and GetSchemaTable, still leave a log entry.
                Logger.Error($"{ex.Message} [{Name}] SQL: {sql}", true, false);
                throw;
            }
            finally
            {
                // The connection is closed only outside a transaction; the transaction's
                // connection lives until EndTransaction.
                if (_transaction == null) cn.Dispose();
            }
        }

        public bool Connect()
        {
            try
            {
                // Opens and immediately closes a connection just to prove that the connection
                // string works.
                using (Open()) return true;
            }
            catch (Exception ex)
            {
                // On failure, the value returned from logging the error becomes the result.
                return Logger.Error(ex);
            }
        }

        public DataTable GetDataTable(string sql, string tableName = "Table", DataTableMethods method = DataTableMethods.Fill, CommandBehavior behavior = CommandBehavior.Default)
            => Fill(sql, null, tableName, method, behavior);

        public DataTable GetDataTableWithParameters(string sql, params object[] values)
            => Fill(sql, values, "Table", DataTableMethods.Fill, CommandBehavior.Default);

        private DataTable Fill(string sql, object[] values, string tableName, DataTableMethods method, CommandBehavior behavior)
        {
            return Run(sql, values, cmd =>
            {
                // An empty table name falls back to "Table".
                var table = new DataTable(string.IsNullOrEmpty(tableName) ? "Table" : tableName);
                if (method == DataTableMethods.DataReader)
                {
                    // The connection is closed by Run; CloseConnection would only close it earlier.
                    using (var r = cmd.ExecuteReader(behavior & ~CommandBehavior.CloseConnection)) table.Load(r);
                }
                else
                {
                    // The adapter opens nothing itself here, since the command already has an open
                    // connection from Run.
                    var adapter = Factory.CreateDataAdapter();
                    adapter.SelectCommand = cmd;
                    adapter.Fill(table);
                }
                return table;
            });
        }

        public DataRow GetDataRow(string sql)
        {
            var t = GetDataTable(sql);
            // The first row, or null when the query returns none.
            return t.Rows.Count > 0 ? t.Rows[0] : null;
        }

        /// <summary>
        /// Null when the query returns no row.
        /// </summary>
        public object[] GetQueryValues(string sql) => GetDataRow(sql)?.ItemArray;

        /// <summary>
        /// ExecuteScalar reads the first column of the first row. It gives null when there are no
        /// rows and DBNull when the value is NULL.
        /// </summary>
        public object GetQueryValueWithParameters(string sql, params object[] values) => Run(sql, values, cmd => cmd.ExecuteScalar());
        public string GetQueryValue_s(string sql) => DataRow_.GetValue_s(GetQueryValueWithParameters(sql));
        public int GetQueryValue_int(string sql) => DataRow_.GetValue_int(GetQueryValueWithParameters(sql));

        /// <summary>
        /// Returns the number of rows affected.
        /// </summary>
        public int ExecuteWithParameters(string sql, params object[] values) => Run(sql, values, cmd => cmd.ExecuteNonQuery());

        public int Execute(string sql, bool raiseError = true)
        {
            try
            {
                // With raiseError false, any failure returns -1, but Run has already logged it.
                return ExecuteWithParameters(sql);
            }
            catch when (!raiseError)
            {
                return -1;
            }
        }

        public string ToSql(object value, bool emptyAsNull = false)
        {
            // Case order matters: DateTime is itself IFormattable, so it must be matched before
            // the general IFormattable case.
            switch (value)
            {
                case null:
                case DBNull _:
                    return "NULL";
                case string s:
                    // Quotes are doubled, so O'Brien becomes 'O''Brien'. With emptyAsNull, ""
                    // becomes NULL; other types ignore that flag.
                    return emptyAsNull && s.Length == 0 ? "NULL" : "'" + s.Replace("'", "''") + "'";
                case bool b:
                    return b ? "1" : "0";
                case DateTime d:
                    // A fixed ISO-style text with milliseconds, independent of the current
                    // culture.
                    return "'" + d.ToString("yyyy-MM-ddTHH:mm:ss.fff", CultureInfo.InvariantCulture) + "'";
                case IFormattable f:
                    // Numbers use invariant culture, so 1.5m becomes 1.5 regardless of the current
                    // culture.
                    return f.ToString(null, CultureInfo.InvariantCulture);
                default:
                    // Anything else is quoted as its string form.
                    return ToSql(value.ToString(), emptyAsNull);
            }
        }

        public string GetValue_s(object value) => DataRow_.GetValue_s(value);
        public int GetValue_int(object value) => DataRow_.GetValue_int(value);
        public decimal GetValue_decimal(object value) => DataRow_.GetValue_decimal(value);
        public bool GetValue_bool(object value) => DataRow_.GetValue_bool(value);
        public double GetValue_Double(object value) => DataRow_.GetValue_Double(value);

        public int GetValue_int(DataRow row, string column, bool raiseIfMissing)
        {
            // A null row or a missing column either throws or gives 0, depending on
            // raiseIfMissing.
            if (row == null || !row.Table.Columns.Contains(column))
                return raiseIfMissing ? throw new ArgumentException("No existe la columna " + column) : 0;
            return DataRow_.GetValue_int(row[column]);
        }

        public int GetValue_int(DataRow row, int columnIndex, bool raiseIfMissing)
        {
            if (row == null || columnIndex < 0 || columnIndex >= row.Table.Columns.Count)
                return raiseIfMissing ? throw new ArgumentException("No existe la columna " + columnIndex) : 0;
            return DataRow_.GetValue_int(row[columnIndex]);
        }

        // The query forms through IDb alone: on the class itself a text is a value to convert.
        string IDb.GetValue_s(string sql) => GetQueryValue_s(sql);
        /// <summary>
        /// These overloads are reached only through IDb, because on the class itself
        /// GetValue_int(string) would clash with the value-converting overload.
        /// </summary>
        int IDb.GetValue_int(string sql) => GetQueryValue_int(sql);
        bool IDb.GetValue_bool(string sql) => DataRow_.GetValue_bool(GetQueryValueWithParameters(sql));

        /// <summary>
        /// Splits values on the separator, trims them and drops empty parts, then ORs them
        /// together. For example, alias "a", column ID, "1; 2;;3", numeric type gives " AND (a.ID=1
        /// OR a.ID=2 OR a.ID=3)". Nothing usable in values gives "".
        /// </summary>
        public string GetSqlFilter(string alias, string column, string values, Type_.BasicDataTypes type, bool like = false, char separator = ';', string prefix = " AND ")
        {
            string col = string.IsNullOrEmpty(alias) ? column : alias + "." + column;
            // LIKE always quotes the value as given, so any wildcards must come from the caller.
            var parts = (values ?? "").Split(separator).Select(v => v.Trim()).Where(v => v.Length > 0)
                .Select(v => col + (like ? " LIKE " : "=") + (type == Type_.BasicDataTypes.StringType || like ? ToSql(v) : v.ToDecimal().ToString(CultureInfo.InvariantCulture)))
                .ToArray();
            return parts.Length == 0 ? "" : prefix + "(" + string.Join(" OR ", parts) + ")";
        }

        public string GetDateFilter(string column, DateTime from, DateTime to, bool wholeDays = true, bool includeNulls = false)
        {
            // Without wholeDays the bounds are instants, but a to with no time of day still takes in its whole day.
            string range = $"{column}>={ToSql(wholeDays ? from.Date : from)} AND " +
                (wholeDays || to.TimeOfDay == TimeSpan.Zero ? $"{column}<{ToSql(to.Date.AddDays(1))}" : $"{column}<={ToSql(to)}");
            // Example with wholeDays: from one day at 15:00 and to another day give col>=from's
            // midnight AND col<midnight after to. includeNulls additionally admits NULL dates.
            return includeNulls ? $" AND ({column} IS NULL OR ({range}))" : " AND " + range;
        }

        /// <summary>
        /// The connector's own query supplies the server's time, not the client clock.
        /// </summary>
        public DateTime GetServerDateTime() => Convert.ToDateTime(GetQueryValueWithParameters(ServerDateTimeSql), CultureInfo.InvariantCulture);
        public DateTime GetServerDate() => GetServerDateTime().Date;

        public void TransactionBegin()
        {
            // Nesting is not supported: a second begin throws.
            if (_transaction != null) throw new InvalidOperationException("Ya hay una transacción abierta");
            // This connection is kept open until commit or rollback.
            _tranConnection = Open();
            _transaction = _tranConnection.BeginTransaction();
        }

        public void TransactionCommit() => EndTransaction(true);
        public void TransactionRollback() => EndTransaction(false);

        private void EndTransaction(bool commit)
        {
            // Calling commit or rollback with no transaction open does nothing.
            if (_transaction == null) return;
            try
            {
                if (commit) _transaction.Commit(); else _transaction.Rollback();
            }
            finally
            {
                // These run even if Commit throws, so the instance is left ready for a new
                // TransactionBegin.
                _transaction.Dispose();
                _tranConnection.Dispose();
                _transaction = null;
                _tranConnection = null;
            }
        }

        /// <summary>The table's columns with no rows, or null when the table doesn't exist.</summary>
        public DataTable GetSchemaTable(string tableName)
        {
            try
            {
                // WHERE 1=0 returns the column structure without reading any rows.
                return GetDataTable("SELECT * FROM " + tableName + " WHERE 1=0", tableName);
            }
            catch (DbException)
            {
                // Only provider errors mean "no such table"; other exceptions propagate. Run has
                // already logged the failure.
                return null;
            }
        }
    }
}
