// Stands in for Microsoft SQL Server: a TDS server on loopback that hands the work to SQLite.
// This file: one client's session on SQLite: its database file, batches, transactions, USE and CREATE DATABASE.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;
using SQLitePCL;

/// <summary>
/// Keeps one client's SQLite connection to the current database's file and runs each batch through
/// the parser and rewriter, sending rows, counts and errors to TdsOut. Only the outermost BEGIN and
/// COMMIT reach SQLite; inner ones just move the count.
/// </summary>
sealed class Engine : IDisposable
{
    static readonly Regex Ident = new Regex(@"^[A-Za-z_][A-Za-z0-9_]*$");
    readonly string _dir;
    readonly HashSet<string> _attached = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
    SqliteConnection _cn;
    string _loginDb;
    int _tranCount;
    long _tranId;
    Dictionary<string, object> _prms;
    TdsOut _o;

    public Engine(string dir) { _dir = dir; }

    public string Database { get; private set; }

    /// <summary>The database's file: an existing one whose name matches regardless of case, else a new one.</summary>
    string FileOf(string db)
    {
        foreach (var f in Directory.GetFiles(_dir, "*.sqlite"))
            if (Path.GetFileNameWithoutExtension(f).Equals(db, StringComparison.OrdinalIgnoreCase)) return f;
        foreach (char c in Path.GetInvalidFileNameChars()) db = db.Replace(c, '_');
        return Path.Combine(_dir, db + ".sqlite");
    }

    void Open(string db)
    {
        _cn?.Dispose();
        _attached.Clear();
        string file = FileOf(db);
        _cn = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = file, Pooling = false }.ToString());
        _cn.Open();
        Database = Path.GetFileNameWithoutExtension(file);
        raw.sqlite3_busy_timeout(_cn.Handle, 30000);
        Catalog.Exec(_cn, "PRAGMA journal_mode=WAL");
        Catalog.Setup(_cn, this);
    }

    public void Login(string db, TdsOut o)
    {
        Open(db);
        _loginDb = Database;
        o.Env(1, Database, "master");
    }

    /// <summary>A pooled connection is reused: back to the login database, open transaction rolled back.</summary>
    public void Reset(bool rollback)
    {
        if (rollback && _tranCount > 0) { Run("ROLLBACK", null); _tranCount = 0; }
        if (_tranCount == 0 && !string.Equals(Database, _loginDb, StringComparison.OrdinalIgnoreCase)) Open(_loginDb);
    }

    public void Dispose() => _cn?.Dispose();

    /// <summary>Runs a batch (or sp_executesql's statement); the first error ends it and goes back as an ERROR token.</summary>
    public void Batch(string sql, Dictionary<string, object> prms, TdsOut o)
    {
        _o = o;
        _prms = prms;
        bool failed = false;
        try
        {
            foreach (var n in Parser.Parse(Lexer.Lex(sql))) Exec(n);
        }
        catch (Exception ex)
        {
            failed = true;
            Console.Error.WriteLine("error: " + (ex is SqlError || ex is SqliteException ? ex.Message : ex.ToString()) + " [" + sql.Trim() + "]");
            // Every error goes back with number 50000 except the out-of-range message, which gets
            // 242; SQL Server sends each error's own number.
            o.Err(ex.Message, ex.Message == SqlError.FueraDeRango ? 242 : 50000);
        }
        o.End(failed);
    }

    void Exec(Node n)
    {
        if (n.Body != null) { foreach (var s in n.Body) Exec(s); return; }
        if (n.Cond != null)
        {
            var rw = new Rewriter(Database);
            string c = rw.Expr(n.Cond);
            Prepare(rw);
            var r = Run("SELECT CASE WHEN " + c + " THEN 1 ELSE 0 END", _prms);
            if (Equals(r.Rows[0][0], 1L)) Exec(n.Then);
            else if (n.Else != null) Exec(n.Else);
            return;
        }
        Statement(n.Toks);
    }

    void Statement(List<Tok> t)
    {
        if (t.Count == 0) return;
        string w0 = t[0].Up, w1 = t.Count > 1 ? t[1].Up : "";
        switch (w0)
        {
            // SET options, PRINT and SAVE TRANSACTION are ignored here, so no option changes, no
            // informational message and no savepoint, where SQL Server carries out each.
            case "SET": case "PRINT": case "SAVE": return;
            case "USE": Use(t[1].T); return;
            case "BEGIN": Begin(_o); return;
            case "COMMIT": Commit(_o); return;
            case "ROLLBACK": Rollback(_o); return;
            case "CREATE" when w1 == "DATABASE": CreateDatabase(t[2].T); return;
        }
        var rw = new Rewriter(Database);
        var sqls = rw.Statement(t);
        Prepare(rw);
        int cmd = w0 switch { "SELECT" => 0xC1, "INSERT" => 0xC3, "DELETE" => 0xC4, "UPDATE" => 0xC5, _ => 0 };
        foreach (var s in sqls)
        {
            var r = Run(s, _prms);
            if (r.Names != null) { _o.Rows(r); _o.StatementDone(0xC1, r.Rows.Count); }
            else if (cmd != 0) _o.StatementDone(cmd, r.Changes);
        }
    }

    /// <summary>Attaches the other databases a statement names; fills sys.databases when it is read.</summary>
    void Prepare(Rewriter rw)
    {
        foreach (var db in rw.Attach.Where(a => !_attached.Contains(a)))
        {
            Catalog.Exec(_cn, "ATTACH DATABASE @f AS \"" + db.Replace("\"", "\"\"") + "\"", ("@f", FileOf(db)));
            _attached.Add(db);
        }
        if (rw.SysDatabases) Catalog.FillDatabases(_cn, _dir);
    }

    void Use(string db)
    {
        string old = Database;
        // SQL Server allows USE inside an open transaction; here it is refused, since switching
        // closes the SQLite connection that holds the transaction.
        if (_tranCount > 0) throw new SqlError("USE is not allowed inside a transaction here.");
        Open(db);
        _o.Env(1, Database, old);
    }

    void CreateDatabase(string db)
    {
        if (File.Exists(FileOf(db))) throw new SqlError($"Database '{db}' already exists. Choose a different database name.");
        using var cn = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = FileOf(db), Pooling = false }.ToString());
        cn.Open();
        Catalog.Exec(cn, "PRAGMA journal_mode=WAL");
    }

    public void Begin(TdsOut o)
    {
        if (_tranCount++ > 0) return;
        // BEGIN IMMEDIATE takes SQLite's write lock on the whole file at once, so other sessions'
        // writes wait from here on, not only when they touch the same rows as under SQL Server's
        // finer locks.
        Run("BEGIN IMMEDIATE", null);
        o.EnvBin(8, BitConverter.GetBytes(++_tranId), new byte[0]);
    }

    public void Commit(TdsOut o)
    {
        if (_tranCount == 0) throw new SqlError("The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
        if (--_tranCount > 0) return;
        Run("COMMIT", null);
        o.EnvBin(9, new byte[0], BitConverter.GetBytes(_tranId));
    }

    public void Rollback(TdsOut o)
    {
        if (_tranCount == 0) throw new SqlError("The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
        _tranCount = 0;
        Run("ROLLBACK", null);
        o.EnvBin(10, new byte[0], BitConverter.GetBytes(_tranId));
    }

    /// <summary>Runs one SQLite statement through the raw API (declared types keep their sizes there).</summary>
    Result Run(string sql, Dictionary<string, object> prms)
    {
        var db = _cn.Handle;
        if (raw.sqlite3_prepare_v2(db, sql, out sqlite3_stmt stmt) != raw.SQLITE_OK) throw new SqlError(raw.sqlite3_errmsg(db).utf8_to_string());
        using (stmt)
        {
            for (int i = 1, n = raw.sqlite3_bind_parameter_count(stmt); i <= n; i++)
            {
                string name = raw.sqlite3_bind_parameter_name(stmt, i).utf8_to_string();
                if (name == null || prms == null || !prms.TryGetValue(name, out object v))
                    throw new SqlError($"Must declare the scalar variable \"{name}\".");
                switch (v)
                {
                    case null: raw.sqlite3_bind_null(stmt, i); break;
                    case long l: raw.sqlite3_bind_int64(stmt, i, l); break;
                    case double d: raw.sqlite3_bind_double(stmt, i, d); break;
                    case byte[] b: raw.sqlite3_bind_blob(stmt, i, b); break;
                    default: raw.sqlite3_bind_text(stmt, i, v.ToString()); break;
                }
            }
            var r = new Result();
            int cols = raw.sqlite3_column_count(stmt);
            if (cols > 0)
            {
                r.Names = new string[cols];
                r.Decl = new string[cols];
                for (int i = 0; i < cols; i++)
                {
                    // SQL Server names an expression without alias "", SQLite by its text.
                    string name = raw.sqlite3_column_name(stmt, i).utf8_to_string() ?? "";
                    bool expr = raw.sqlite3_column_origin_name(stmt, i).utf8_to_string() == null && !Ident.IsMatch(name)
                                && sql.Contains(name) && !sql.Contains("\"" + name.Replace("\"", "\"\"") + "\"");
                    r.Names[i] = expr ? "" : name;
                    r.Decl[i] = raw.sqlite3_column_decltype(stmt, i).utf8_to_string();
                }
            }
            int rc;
            while ((rc = raw.sqlite3_step(stmt)) == raw.SQLITE_ROW)
            {
                var row = new object[cols];
                for (int i = 0; i < cols; i++)
                {
                    switch (raw.sqlite3_column_type(stmt, i))
                    {
                        case raw.SQLITE_INTEGER: row[i] = raw.sqlite3_column_int64(stmt, i); break;
                        case raw.SQLITE_FLOAT: row[i] = raw.sqlite3_column_double(stmt, i); break;
                        case raw.SQLITE_TEXT: row[i] = raw.sqlite3_column_text(stmt, i).utf8_to_string(); break;
                        case raw.SQLITE_BLOB: row[i] = raw.sqlite3_column_blob(stmt, i).ToArray(); break;
                    }
                }
                r.Rows.Add(row);
            }
            if (rc != raw.SQLITE_DONE) throw new SqlError(raw.sqlite3_errmsg(db).utf8_to_string());
            r.Changes = raw.sqlite3_changes(db);
            return r;
        }
    }
}
