// Stands in for Microsoft SQL Server: a TDS server on loopback that hands the work to SQLite.
// This file: the T-SQL functions SQLite lacks, and the catalogue (INFORMATION_SCHEMA, sys.*) as temp views.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;

/// <summary>Value conversions shared by the functions and the TDS writer. Datetimes are ISO text.</summary>
static class V
{
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;
    static readonly Regex Iso = new Regex(@"^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}(:\d{2}(\.\d+)?)?)?$");
    static readonly string[] Formats =
    {
        "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm", "yyyy-MM-ddTHH:mm",
        "yyyy-MM-dd", "yyyyMMdd", "yyyyMMdd HH:mm:ss.FFF", "yyyyMMdd HH:mm"
    };

    public static string Date(DateTime d) => d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv);
    public static bool IsDateText(string s) => Iso.IsMatch(s);

    public static bool TryDate(object v, out DateTime d)
    {
        d = default;
        var s = (v as string)?.Trim();
        return s != null && (DateTime.TryParseExact(s, Formats, Inv, DateTimeStyles.None, out d)
                             || DateTime.TryParse(s, Inv, DateTimeStyles.None, out d));
    }

    public static DateTime ToDate(object v) =>
        TryDate(v, out var d) ? d : throw new SqlError("Conversion failed when converting date and/or time from character string.");

    public static bool TryNum(object v, out double d)
    {
        switch (v)
        {
            case long l: d = l; return true;
            case double x: d = x; return true;
            case string s: return double.TryParse(s.Trim(), NumberStyles.Float, Inv, out d);
        }
        d = 0;
        return false;
    }

    public static double Num(object v) =>
        TryNum(v, out var d) ? d : throw new SqlError($"Error converting data type varchar to numeric ('{v}').");

    /// <summary>
    /// A float becomes its round-trip text here, so 1.0/3 gives 0.3333333333333333. SQL Server's
    /// default conversion of a float to varchar keeps at most six digits and gives 0.333333.
    /// </summary>
    public static string Str(object v) => v switch
    {
        null => null,
        string s => s,
        double d => d.ToString("R", Inv),
        long l => l.ToString(Inv),
        byte[] b => Encoding.UTF8.GetString(b),
        _ => Convert.ToString(v, Inv)
    };

    public static object N(object v) => v is DBNull ? null : v;
}

/// <summary>Sets up a connection: functions and catalogue views; fills sys.databases from the data folder.</summary>
static class Catalog
{
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

    // name, system_type_id, max_length, precision
    static readonly (string Name, int Id, int Len, int Prec)[] Types =
    {
        ("image", 34, 16, 0), ("text", 35, 16, 0), ("uniqueidentifier", 36, 16, 0), ("date", 40, 3, 10),
        ("tinyint", 48, 1, 3), ("smallint", 52, 2, 5), ("int", 56, 4, 10), ("smalldatetime", 58, 4, 16),
        ("real", 59, 4, 24), ("money", 60, 8, 19), ("datetime", 61, 8, 23), ("float", 62, 8, 53),
        ("ntext", 99, 16, 0), ("bit", 104, 1, 1), ("decimal", 106, 17, 38), ("numeric", 108, 17, 38),
        ("bigint", 127, 8, 19), ("varbinary", 165, 8000, 0), ("varchar", 167, 8000, 0), ("binary", 173, 8000, 0),
        ("char", 175, 8000, 0), ("nvarchar", 231, 8000, 0), ("nchar", 239, 8000, 0), ("datetime2", 42, 8, 27)
    };

    static readonly Dictionary<string, string> Styles = new Dictionary<string, string>
    {
        ["1"] = "MM/dd/yy", ["3"] = "dd/MM/yy", ["23"] = "yyyy-MM-dd", ["101"] = "MM/dd/yyyy", ["102"] = "yyyy.MM.dd",
        ["103"] = "dd/MM/yyyy", ["104"] = "dd.MM.yyyy", ["105"] = "dd-MM-yyyy", ["108"] = "HH:mm:ss", ["112"] = "yyyyMMdd",
        ["120"] = "yyyy-MM-dd HH:mm:ss", ["121"] = "yyyy-MM-dd HH:mm:ss.fff", ["126"] = "yyyy-MM-ddTHH:mm:ss.fff"
    };

    const string Views = @"
CREATE TEMP VIEW INFORMATION_SCHEMA_TABLES AS SELECT DB_NAME() AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name AS TABLE_NAME,
  CASE type WHEN 'view' THEN 'VIEW' ELSE 'BASE TABLE' END AS TABLE_TYPE
  FROM main.sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite%';
CREATE TEMP VIEW INFORMATION_SCHEMA_COLUMNS AS SELECT DB_NAME() AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, m.name AS TABLE_NAME,
  p.name AS COLUMN_NAME, p.cid + 1 AS ORDINAL_POSITION, p.dflt_value AS COLUMN_DEFAULT,
  CASE WHEN p.""notnull"" THEN 'NO' ELSE 'YES' END AS IS_NULLABLE, T_TYPE(p.type, 0) AS DATA_TYPE,
  T_TYPE(p.type, 1) AS CHARACTER_MAXIMUM_LENGTH, T_TYPE(p.type, 2) AS NUMERIC_PRECISION, T_TYPE(p.type, 3) AS NUMERIC_SCALE
  FROM main.sqlite_master m JOIN pragma_table_info(m.name, 'main') p
  WHERE m.type IN ('table','view') AND m.name NOT LIKE 'sqlite%';
CREATE TEMP VIEW sys_objects AS SELECT name, rowid AS object_id, 1 AS schema_id, CASE type WHEN 'view' THEN 'V' ELSE 'U' END AS type,
  CASE type WHEN 'view' THEN 'VIEW' ELSE 'USER_TABLE' END AS type_desc
  FROM main.sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite%';
CREATE TEMP VIEW sys_tables AS SELECT * FROM sys_objects WHERE type = 'U';
CREATE TEMP VIEW sys_columns AS SELECT m.rowid AS object_id, p.name AS name, p.cid + 1 AS column_id,
  T_TYPE(p.type, 4) AS system_type_id, T_TYPE(p.type, 4) AS user_type_id, T_TYPE(p.type, 5) AS max_length,
  T_TYPE(p.type, 2) AS precision, T_TYPE(p.type, 3) AS scale, 1 - p.""notnull"" AS is_nullable,
  (p.pk = 1 AND upper(p.type) = 'INTEGER' AND instr(upper(m.sql), 'AUTOINCREMENT') > 0) AS is_identity
  FROM main.sqlite_master m JOIN pragma_table_info(m.name, 'main') p WHERE m.type = 'table' AND m.name NOT LIKE 'sqlite%';
CREATE TEMP TABLE sys_types (name nvarchar(128) COLLATE NOCASE, system_type_id int, user_type_id int, max_length int, precision int, scale int);
CREATE TEMP TABLE sys_databases (name nvarchar(128) COLLATE NOCASE, database_id int, service_broker_guid uniqueidentifier,
  create_date datetime, state_desc nvarchar(60));";

    public static void Setup(SqliteConnection cn, Engine e)
    {
        // GETDATE here keeps every millisecond the clock gives; SQL Server's datetime rounds to
        // steps of .000, .003 or .007 seconds.
        cn.CreateFunction("GETDATE", () => V.Date(DateTime.Now), false);
        cn.CreateFunction("DB_NAME", () => e.Database, false);
        cn.CreateFunction("LEN", (object v) => V.N(v) == null ? (object)null : (long)V.Str(v).TrimEnd(' ').Length, true);
        cn.CreateFunction("T_LEFT", (object v, long n) => Cut(v, n, true), true);
        cn.CreateFunction("T_RIGHT", (object v, long n) => Cut(v, n, false), true);
        cn.CreateFunction("T_CAST", (object[] a) => Cast(V.N(a[0]), (string)a[1], a.Length > 2 ? V.Str(V.N(a[2])) : null), true);
        cn.CreateFunction("T_ADD", (object a, object b) => Add(V.N(a), V.N(b), 1), true);
        cn.CreateFunction("T_SUB", (object a, object b) => Add(V.N(a), V.N(b), -1), true);
        cn.CreateFunction("DATEADD", (string p, object n, object d) => V.N(d) == null ? null : V.Date(DateAdd(Part(p), (long)V.Num(n), V.ToDate(d))), true);
        cn.CreateFunction("DATEDIFF", (string p, object a, object b) => V.N(a) == null || V.N(b) == null ? (object)null : DateDiff(Part(p), V.ToDate(a), V.ToDate(b)), true);
        cn.CreateFunction("DATEPART", (string p, object d) => V.N(d) == null ? (object)null : DatePart(Part(p), V.ToDate(d)), true);
        cn.CreateFunction("YEAR", (object d) => V.N(d) == null ? (object)null : (long)V.ToDate(d).Year, true);
        cn.CreateFunction("MONTH", (object d) => V.N(d) == null ? (object)null : (long)V.ToDate(d).Month, true);
        cn.CreateFunction("DAY", (object d) => V.N(d) == null ? (object)null : (long)V.ToDate(d).Day, true);
        cn.CreateFunction("FORMAT", (object[] a) => Format(V.N(a[0]), V.Str(a[1])), true);
        cn.CreateFunction("OBJECT_ID", (string name) => ObjectId(cn, name), false);
        // Oracle's DECODE(x, a1, r1, a2, r2, ..., default) and TO_DATE(text, format), for the SGI database's queries.
        cn.CreateFunction("DECODE", (object[] a) => Decode(a), true);
        cn.CreateFunction("TO_DATE", (string s, string f) => s == null ? null : V.Date(V.TryDate(s, out var d) ? d : DateTime.ParseExact(s, f.Replace("YYYY", "yyyy")
            .Replace("DD", "dd").Replace("HH24", "HH").Replace("MI", "mm").Replace("SS", "ss"), CultureInfo.InvariantCulture)), true);
        cn.CreateFunction("T_TYPE", (string t, long what) => TypeInfo(t, (int)what), true);
        // A DATETIME column's check: SQL Server refuses a value out of the type's range (error 242).
        cn.CreateFunction("T_DATETIME", (object v) => !V.TryDate(V.N(v), out var d) || d >= new DateTime(1753, 1, 1) && d <= new DateTime(9999, 12, 31, 23, 59, 59, 997)
            ? 1L : throw new SqlError(SqlError.FueraDeRango), true);
        Exec(cn, Views);
        foreach (var t in Types)
            Exec(cn, "INSERT INTO sys_types VALUES (@n, @i, @i, @l, @p, 0)", ("@n", t.Name), ("@i", t.Id), ("@l", t.Len), ("@p", t.Prec));
    }

    /// <summary>sys.databases: one row per database file, with a Service Broker GUID made from the name.</summary>
    public static void FillDatabases(SqliteConnection cn, string dir)
    {
        Exec(cn, "DELETE FROM sys_databases");
        int id = 0;
        foreach (var f in Directory.GetFiles(dir, "*.sqlite"))
        {
            string name = Path.GetFileNameWithoutExtension(f);
            var guid = new Guid(MD5.HashData(Encoding.UTF8.GetBytes("service broker " + name.ToLowerInvariant())));
            Exec(cn, "INSERT INTO sys_databases VALUES (@n, @i, @g, @d, 'ONLINE')", ("@n", name), ("@i", ++id),
                ("@g", guid.ToString().ToUpperInvariant()), ("@d", V.Date(File.GetCreationTime(f))));
        }
    }

    public static void Exec(SqliteConnection cn, string sql, params (string, object)[] ps)
    {
        using var cmd = cn.CreateCommand();
        cmd.CommandText = sql;
        foreach (var (n, v) in ps) cmd.Parameters.AddWithValue(n, v ?? DBNull.Value);
        cmd.ExecuteNonQuery();
    }

    /// <summary>OBJECT_ID('[dbo].[name]'): the table's or view's rowid in sqlite_master, or NULL.</summary>
    static object ObjectId(SqliteConnection cn, string name)
    {
        if (name == null) return null;
        name = name.Substring(name.LastIndexOf('.') + 1).Trim('[', ']', '"');
        using var cmd = cn.CreateCommand();
        cmd.CommandText = "SELECT rowid FROM main.sqlite_master WHERE type IN ('table','view') AND name = @n COLLATE NOCASE";
        cmd.Parameters.AddWithValue("@n", name);
        return cmd.ExecuteScalar();
    }

    static object Cut(object v, long n, bool left)
    {
        var s = V.Str(V.N(v));
        if (s == null) return null;
        // A negative length is clamped to 0 here and gives an empty string. SQL Server's LEFT and
        // RIGHT raise an invalid length error instead.
        int k = (int)Math.Max(0, Math.Min(n, s.Length));
        return left ? s.Substring(0, k) : s.Substring(s.Length - k);
    }

    /// <summary>T-SQL + and -: strings concatenate, a datetime plus a number moves by days, numbers add.</summary>
    static object Add(object a, object b, int sign)
    {
        if (a == null || b == null) return null;
        if (sign > 0 && a is string sa && b is string sb) return sa + sb;
        if (a is string da && V.IsDateText(da) && V.TryNum(b, out double nb)) return V.Date(V.ToDate(da).AddDays(sign * nb));
        if (sign > 0 && b is string db && V.IsDateText(db) && V.TryNum(a, out double na)) return V.Date(V.ToDate(db).AddDays(na));
        if (a is long la && b is long lb) return sign > 0 ? la + lb : la - lb;
        if (V.TryNum(a, out double x) && V.TryNum(b, out double y)) return sign > 0 ? x + y : x - y;
        // A non-numeric string plus a number is concatenated here, so 'abc' + 1 gives 'abc1'. SQL
        // Server converts the string to the number's type, and that conversion fails.
        if (sign > 0) return V.Str(a) + V.Str(b);
        throw new SqlError("Operand type clash: cannot subtract '" + V.Str(b) + "' from '" + V.Str(a) + "'.");
    }

    /// <summary>CAST(v AS type) and CONVERT(type, v, style).</summary>
    /// <summary>The result paired with the first search value equal to x (NULL equals NULL), else the default or NULL.</summary>
    static object Decode(object[] a)
    {
        object x = V.N(a[0]);
        int k = 1;
        for (; k + 1 < a.Length; k += 2)
        {
            object s = V.N(a[k]);
            if (x == null ? s == null : s != null && (V.TryNum(x, out var n1) && V.TryNum(s, out var n2) ? n1 == n2 : V.Str(x) == V.Str(s))) return V.N(a[k + 1]);
        }
        return k < a.Length ? V.N(a[k]) : null;
    }

    static object Cast(object v, string type, string style)
    {
        if (v == null) return null;
        string t = type.ToLowerInvariant().Replace(" ", ""), b = t;
        int p = t.IndexOf('('), len = 30, scale = 0;
        if (p >= 0)
        {
            b = t.Substring(0, p);
            var args = t.Substring(p + 1).TrimEnd(')').Split(',');
            int.TryParse(args[0], out len);
            if (args.Length > 1) int.TryParse(args[1], out scale);
        }
        string fmt = style != null && Styles.TryGetValue(style, out var f) ? f : null;
        switch (b)
        {
            case "int": case "bigint": case "smallint": case "tinyint":
                if (v is long) return v;
                if (v is string s && long.TryParse(s.Trim(), out long l)) return l;
                // A numeric string with a fraction is truncated here, so '1.5' gives 1. SQL Server
                // refuses to convert the varchar '1.5' to int.
                if (V.TryNum(v, out double d)) return (long)Math.Truncate(d);
                throw new SqlError($"Conversion failed when converting the varchar value '{v}' to data type {b}.");
            // The strings 'true' and 'false' throw here, because V.Num cannot read them. SQL
            // Server converts those strings to bit 1 and 0.
            case "bit": return V.Num(v) != 0 ? 1L : 0L;
            case "decimal": case "numeric": case "money":
                // The precision is never checked here, so a value with too many digits comes back
                // merely rounded. SQL Server raises an arithmetic overflow error in that case.
                return Math.Round(V.Num(v), b == "money" ? 4 : scale, MidpointRounding.AwayFromZero);
            case "float": case "real": return V.Num(v);
            // The result here is text that still carries a zero time of day. SQL Server's date
            // type has no time part.
            case "date": return V.Date(ParseDate(v, fmt).Date);
            case "datetime": case "datetime2": case "smalldatetime": return V.Date(ParseDate(v, fmt));
            // Any text is accepted here and upper-cased. SQL Server refuses a string that is not
            // in GUID form.
            case "uniqueidentifier": return V.Str(v).ToUpperInvariant();
            case "varbinary": case "binary": return v is string bs ? Encoding.UTF8.GetBytes(bs) : v;
            case "char": case "nchar": case "varchar": case "nvarchar": case "text": case "ntext": case "sysname":
                string r = fmt != null && v is string ds && V.IsDateText(ds) ? V.ToDate(ds).ToString(fmt, Inv) : V.Str(v);
                // text and ntext are also cut to 30 characters here when no length is given. SQL
                // Server puts no such limit on those types.
                return len > 0 && r.Length > len ? r.Substring(0, len) : r;
        }
        return v;
    }

    static DateTime ParseDate(object v, string fmt) =>
        fmt != null && v is string s && DateTime.TryParseExact(s.Trim(), fmt, Inv, DateTimeStyles.None, out var d) ? d : V.ToDate(v);

    static string Part(string p) => (p ?? "").ToLowerInvariant() switch
    {
        "yy" or "yyyy" => "year", "qq" or "q" => "quarter", "mm" or "m" => "month", "dy" or "y" => "dayofyear",
        "dd" or "d" => "day", "wk" or "ww" => "week", "dw" or "w" => "weekday", "hh" => "hour",
        "mi" or "n" => "minute", "ss" or "s" => "second", "ms" => "millisecond", "isowk" or "isoww" => "iso_week", var x => x
    };

    /// <summary>
    /// An unknown date part falls back to days here. DATEDIFF then counts days and DATEPART gives
    /// the day of the month. SQL Server rejects a part it does not recognise.
    /// </summary>
    static DateTime DateAdd(string p, long n, DateTime d) => p switch
    {
        "year" => d.AddYears((int)n), "quarter" => d.AddMonths((int)n * 3), "month" => d.AddMonths((int)n),
        "week" => d.AddDays(7 * n), "hour" => d.AddHours(n), "minute" => d.AddMinutes(n),
        "second" => d.AddSeconds(n), "millisecond" => d.AddMilliseconds(n), _ => d.AddDays(n)
    };

    /// <summary>DATEDIFF counts the boundaries crossed, as T-SQL does.</summary>
    static long DateDiff(string p, DateTime a, DateTime b) => p switch
    {
        "year" => b.Year - a.Year,
        "quarter" => b.Year * 4 + (b.Month - 1) / 3 - a.Year * 4 - (a.Month - 1) / 3,
        "month" => b.Year * 12 + b.Month - a.Year * 12 - a.Month,
        "week" => (b.Date.AddDays(-(int)b.DayOfWeek) - a.Date.AddDays(-(int)a.DayOfWeek)).Days / 7,
        "hour" => b.Ticks / TimeSpan.TicksPerHour - a.Ticks / TimeSpan.TicksPerHour,
        "minute" => b.Ticks / TimeSpan.TicksPerMinute - a.Ticks / TimeSpan.TicksPerMinute,
        "second" => b.Ticks / TimeSpan.TicksPerSecond - a.Ticks / TimeSpan.TicksPerSecond,
        "millisecond" => b.Ticks / TimeSpan.TicksPerMillisecond - a.Ticks / TimeSpan.TicksPerMillisecond,
        _ => (b.Date - a.Date).Days
    };

    static long DatePart(string p, DateTime d) => p switch
    {
        "year" => d.Year, "quarter" => (d.Month - 1) / 3 + 1, "month" => d.Month, "dayofyear" => d.DayOfYear,
        "week" => Inv.Calendar.GetWeekOfYear(d, CalendarWeekRule.FirstDay, DayOfWeek.Sunday),
        "iso_week" => ISOWeek.GetWeekOfYear(d),
        "weekday" => (int)d.DayOfWeek + 1, "hour" => d.Hour, "minute" => d.Minute, "second" => d.Second,
        "millisecond" => d.Millisecond, _ => d.Day
    };

    static object Format(object v, string fmt)
    {
        if (v == null) return null;
        if (v is string s && V.IsDateText(s)) return V.ToDate(s).ToString(fmt, Inv);
        return V.TryNum(v, out double d) ? d.ToString(fmt, Inv) : V.Str(v);
    }

    /// <summary>Parts of a declared type: 0 name, 1 char length, 2 precision, 3 scale, 4 type id, 5 byte length.</summary>
    static object TypeInfo(string decl, int what)
    {
        string d = (decl ?? "").ToLowerInvariant().Replace(" ", ""), b = d;
        int p = d.IndexOf('(');
        string[] args = p >= 0 ? d.Substring(p + 1).TrimEnd(')').Split(',') : new string[0];
        if (p >= 0) b = d.Substring(0, p);
        if (b.StartsWith("real") && b.Length > 4) b = b.Substring(4);
        if (b == "integer") b = "int";
        if (b == "") b = "nvarchar";
        var t = Array.Find(Types, x => x.Name == b);
        bool chars = b.EndsWith("char") || b.EndsWith("binary");
        // A char or binary type declared without a length gets -1 here, the value used for max.
        // SQL Server gives such a column a length of 1.
        long size = args.Length > 0 && long.TryParse(args[0], out long n) ? n : chars ? -1 : 0;
        switch (what)
        {
            case 0: return b;
            case 1: return chars ? size : null;
            case 2: return chars || t.Name == null ? null : b == "decimal" || b == "numeric" ? (size > 0 ? size : 18) : t.Prec;
            case 3: return b == "decimal" || b == "numeric" ? (args.Length > 1 && long.TryParse(args[1], out long sc) ? sc : 0) : chars ? null : 0L;
            case 4: return (long)(t.Name == null ? 231 : t.Id);
            default: return chars ? (size < 0 ? -1 : b.StartsWith("n") ? size * 2 : size) : t.Len;
        }
    }
}
