using System;
using System.Data;
using VALRITO.Data.Model;
using VALRITO.Types;

namespace VALRITO.Data
{
    public enum DbTypes { SQLServer }

    /// <summary>How GetDataTable loads: DataReader loads from a reader, every other way fills through a data adapter.</summary>
    public enum DataTableMethods { Fill, FillSchema, FillSchemaAndData, DataAdapder, DataReader, Gdi, DataAdapter = DataAdapder }

    public enum RowPositions { First, Previous, Next, Last }

    /// <summary>A database connection. SQL handed in runs as given; values the layer adds go in as parameters.</summary>
    public interface IDb
    {
        string ConnectionString { get; }
        string Database { get; }
        IDbSchema Schema { get; }
        /// <summary>Table hint appended after a table name in a FROM clause.</summary>
        string WithNoLockString { get; }
        bool TransactionOpened { get; }

        /// <summary>Opens and closes a connection; false (logged) when the server can't be reached.</summary>
        bool Connect();
        DataTable GetDataTable(string sql, string tableName = "Table", DataTableMethods method = DataTableMethods.Fill, CommandBehavior behavior = CommandBehavior.Default);
        DataRow GetDataRow(string sql);
        object[] GetQueryValues(string sql);
        string GetQueryValue_s(string sql);
        int GetQueryValue_int(string sql);
        int Execute(string sql, bool raiseError = true);

        /// <summary>Statements with @p0, @p1... taking the values as parameters.</summary>
        DataTable GetDataTableWithParameters(string sql, params object[] values);
        object GetQueryValueWithParameters(string sql, params object[] values);
        int ExecuteWithParameters(string sql, params object[] values);

        /// <summary>A SQL literal: quoted text with its quotes doubled, invariant numbers, ISO dates, NULL.</summary>
        string ToSql(object value, bool emptyAsNull = false);

        // Conversions of a value read from a row.
        string GetValue_s(object value);
        int GetValue_int(object value);
        decimal GetValue_decimal(object value);
        bool GetValue_bool(object value);
        double GetValue_Double(object value);
        int GetValue_int(DataRow row, string column, bool raiseIfMissing);
        int GetValue_int(DataRow row, int columnIndex, bool raiseIfMissing);

        // The same names given a query text: the first value of its first row.
        string GetValue_s(string sql);
        int GetValue_int(string sql);
        bool GetValue_bool(string sql);

        /// <summary>prefix + "(col=v1 OR col=v2...)" for the values split at separator; empty when there are none.</summary>
        string GetSqlFilter(string alias, string column, string values, Type_.BasicDataTypes type, bool like = false, char separator = ';', string prefix = " AND ");
        /// <summary>prefix " AND " + a range on column from..to: with wholeDays from 00:00 of from to the end of to; without, the instants given, a to with no time of day taking in its whole day.</summary>
        string GetDateFilter(string column, DateTime from, DateTime to, bool wholeDays = true, bool includeNulls = false);

        DateTime GetServerDate();
        DateTime GetServerDateTime();
        string SqlServer_ServiceBrokerGuid();

        void TransactionBegin();
        void TransactionCommit();
        void TransactionRollback();
    }

    public interface ITableDefinition
    {
        string TableName { get; }
        string Alias { get; }
        string IdColumn { get; }
        string CodeColumns { get; }
        string NameColumn { get; }
    }

    /// <summary>One row of a master table.</summary>
    public interface IRow
    {
        int Id { get; }
        bool Exists { get; }
        int GetOrder { get; }
        string GetName { get; }
        DataRow GetDataRow { get; }
        __TableDefinition TableDefinition { get; }
        /// <summary>Drops the cached values; the next read loads the row again.</summary>
        void Invalidate();
        string CodesJoin(string separator = " ");
        /// <summary>The value of the i-th code column.</summary>
        object Codes(int index);
        string GetValue_s(string column);
        decimal GetValue_decimal(string column);
        DateTime GetValue_date(string column);
        /// <summary>The values of the columns named in a comma list, in that order.</summary>
        object[] GetValues(string columns);
    }

    /// <summary>A column and a value, to find a row by.</summary>
    public class __CV
    {
        public __CV(string campo, object valor) { Campo = campo; Valor = valor; }
        public string Campo { get; }
        public object Valor { get; }
    }
}
