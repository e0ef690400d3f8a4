// Stands in for Microsoft SQL Server: a TDS server on loopback that hands the work to SQLite.
// This file: T-SQL in tokens, batches into statements (IF/ELSE, BEGIN...END), and T-SQL rewritten for SQLite.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;

/// <summary>
/// Lexes a batch into tokens, splits them into statement nodes (IF, ELSE, BEGIN...END), and
/// rewrites each statement for SQLite in two passes: Names for names, hints, functions and
/// literals, then Level for each parenthesis level's TOP, arithmetic and UPDATE...FROM. Statements
/// are split by the keywords in Starts, not by a full T-SQL grammar.
/// </summary>
enum TK { Word, Ident, Str, Num, Param, Sym, Group }

sealed class Tok
{
    public TK K;
    public string T;
    public bool Paren;
    public Tok(TK k, string t, bool paren = false) { K = k; T = t; Paren = paren; }
    public string Up => K == TK.Word ? T.ToUpperInvariant() : "";
    public bool Is(string sym) => K == TK.Sym && T == sym;
    public bool Name => K == TK.Word || K == TK.Ident;
    public override string ToString() => K switch
    {
        TK.Ident => "\"" + T.Replace("\"", "\"\"") + "\"",
        TK.Str => "'" + T.Replace("'", "''") + "'",
        _ => T
    };
}

/// <summary>A statement, an IF (Cond, Then, Else) or a BEGIN...END block (Body).</summary>
sealed class Node
{
    public List<Tok> Toks, Cond;
    public Node Then, Else;
    public List<Node> Body;
}

static class Lexer
{
    static readonly Regex Rx = new Regex(@"\s+|--[^\n]*|/\*.*?(?:\*/|$)|(?<s>N?'(?:[^']|'')*'?)|(?<i>\[(?:[^\]]|\]\])*\]?|""(?:[^""]|"""")*""?)" +
        @"|(?<h>0x[0-9a-f]*)|(?<n>(?:\d+\.?\d*|\.\d+)(?:e[-+]?\d+)?)|(?<p>@@?\w+)|(?<w>[\w#][\w#$@]*)|(?<o><=|>=|<>|!=|\|\||.)",
        RegexOptions.IgnoreCase | RegexOptions.Singleline);

    public static List<Tok> Lex(string sql)
    {
        var r = new List<Tok>();
        foreach (Match m in Rx.Matches(sql))
        {
            string v = m.Value;
            if (m.Groups["s"].Success) r.Add(new Tok(TK.Str, Unquote(v.Substring(v[0] == '\'' ? 0 : 1), '\'')));
            else if (m.Groups["i"].Success) r.Add(new Tok(TK.Ident, Unquote(v, v[0] == '[' ? ']' : '"')));
            else if (m.Groups["h"].Success) r.Add(new Tok(TK.Num, "X'" + v.Substring(2) + "'"));
            else if (m.Groups["n"].Success) r.Add(new Tok(TK.Num, v));
            else if (m.Groups["p"].Success) r.Add(new Tok(TK.Param, v));
            else if (m.Groups["w"].Success) r.Add(new Tok(TK.Word, v));
            else if (m.Groups["o"].Success) r.Add(new Tok(TK.Sym, v));
        }
        return r;
    }

    static string Unquote(string v, char close)
    {
        v = v.Substring(1);
        if (v.EndsWith(close)) v = v.Substring(0, v.Length - 1);
        return v.Replace(new string(close, 2), close.ToString());
    }
}

/// <summary>Splits a batch into statements; T-SQL needs no ';' between them.</summary>
sealed class Parser
{
    static readonly HashSet<string> Starts = new HashSet<string>
    {
        "SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "ALTER", "DROP", "IF", "BEGIN", "COMMIT", "ROLLBACK", "USE",
        "SET", "DECLARE", "EXEC", "EXECUTE", "PRINT", "TRUNCATE", "SAVE", "WHILE", "RETURN", "ELSE"
    };
    readonly List<Tok> _t;
    int _i;

    Parser(List<Tok> t) { _t = t; }

    string Up(int k) => k < _t.Count ? _t[k].Up : "";
    bool Semi => _i < _t.Count && _t[_i].Is(";");

    public static List<Node> Parse(List<Tok> t)
    {
        var p = new Parser(t);
        var list = new List<Node>();
        while (p._i < t.Count)
        {
            if (p.Semi) { p._i++; continue; }
            list.Add(p.Statement());
        }
        return list;
    }

    Node Statement()
    {
        while (Semi) _i++;
        string u = Up(_i);
        if (u == "IF")
        {
            _i++;
            var node = new Node { Cond = Until(true) };
            node.Then = Statement();
            int save = _i;
            while (Semi) _i++;
            if (Up(_i) == "ELSE") { _i++; node.Else = Statement(); } else _i = save;
            return node;
        }
        if (u == "BEGIN" && Up(_i + 1) != "TRAN" && Up(_i + 1) != "TRANSACTION")
        {
            _i++;
            var block = new Node { Body = new List<Node>() };
            while (_i < _t.Count && Up(_i) != "END")
            {
                if (Semi) { _i++; continue; }
                block.Body.Add(Statement());
            }
            _i++;
            return block;
        }
        return new Node { Toks = Until(false) };
    }

    List<Tok> Until(bool cond)
    {
        var r = new List<Tok>();
        int depth = 0, cases = 0;
        string first = cond ? "" : Up(_i);
        for (; _i < _t.Count; _i++)
        {
            var k = _t[_i];
            if (k.Is("(")) depth++;
            else if (k.Is(")")) depth--;
            else if (depth == 0 && r.Count > 0)
            {
                if (k.Is(";")) break;
                string u = k.Up;
                if (u == "CASE") cases++;
                else if (u == "END") { if (cases == 0) break; cases--; }
                else if (u == "ELSE" && cases > 0) { }
                else if (Starts.Contains(u) && !r[r.Count - 1].Is(".") && NewStatement(u, r, first)) break;
            }
            r.Add(k);
        }
        return r;
    }

    static bool NewStatement(string u, List<Tok> r, string first)
    {
        string prev = r[r.Count - 1].Up;
        switch (u)
        {
            case "SELECT":
                if (prev == "UNION" || prev == "ALL" || prev == "EXCEPT" || prev == "INTERSECT" || first == "CREATE") return false;
                return !(first == "INSERT" && !r.Any(x => x.Up == "SELECT" || x.Up == "VALUES"));
            case "SET": return first != "UPDATE";
            case "IF": return prev != "TABLE" && prev != "VIEW" && prev != "INDEX" && prev != "DATABASE";
            case "UPDATE": case "DELETE": return prev != "ON";
            default: return true;
        }
    }
}

/// <summary>Rewrites one T-SQL statement for SQLite. Attach lists the other databases it names.</summary>
sealed class Rewriter
{
    /// <summary>
    /// These table hints are simply dropped, so NOLOCK and the others change no locking here,
    /// unlike SQL Server.
    /// </summary>
    static readonly HashSet<string> Hints = new HashSet<string>
    {
"NOLOCK", "READUNCOMMITTED", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "READPAST"
    };
    static readonly HashSet<string> Kw = new HashSet<string>
    {
        "SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "AS", "ON", "JOIN", "INNER", "LEFT", "RIGHT", "FULL", "OUTER",
        "CROSS", "ORDER", "BY", "GROUP", "HAVING", "UNION", "ALL", "DISTINCT", "TOP", "SET", "VALUES", "INTO", "INSERT",
        "UPDATE", "DELETE", "IS", "IN", "LIKE", "BETWEEN", "EXISTS", "WHEN", "THEN", "ELSE", "END", "ASC", "DESC", "LIMIT",
        "WITH", "ESCAPE", "COLLATE", "EXCEPT", "INTERSECT", "CASE", "OVER", "PARTITION", "GLOB"
    };
    static readonly HashSet<string> Joins = new HashSet<string> { "JOIN", "INNER", "LEFT", "RIGHT", "FULL", "OUTER", "CROSS" };
    static readonly HashSet<string> TextTypes = new HashSet<string> { "CHAR", "NCHAR", "VARCHAR", "NVARCHAR", "TEXT", "NTEXT", "SYSNAME" };
    static readonly Regex DateLit = new Regex(@"^(\d{4}-\d{2}-\d{2})(?:[T ](\d{2}:\d{2})(?::(\d{2})(?:\.(\d{1,7}))?)?)?$");
    const string Now = "(strftime('%Y-%m-%d %H:%M:%f','now','localtime'))";

    readonly string _db;
    public readonly HashSet<string> Attach = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
    public bool SysDatabases;

    public Rewriter(string db) { _db = db; }

    public static string Render(IEnumerable<Tok> t) => string.Join(" ", t);
    static bool Sym(List<Tok> t, int k, string s) => k < t.Count && t[k].Is(s);
    static Tok Group(string text, bool paren = true) => new Tok(TK.Group, text, paren);

    /// <summary>SQLite statements for one T-SQL statement.</summary>
    public List<string> Statement(List<Tok> t)
    {
        t = Names(t);
        string u0 = t[0].Up, u1 = t.Count > 1 ? t[1].Up : "";
        if (u0 == "CREATE" && u1 == "TABLE") return new List<string> { CreateTable(t) };
        if (u0 == "ALTER" && u1 == "TABLE" && t.Count > 3 && t[3].Up == "ADD") return AlterAdd(t);
        return new List<string> { Render(Level(t, true)) };
    }

    /// <summary>A condition (of IF) as SQLite.</summary>
    public string Expr(List<Tok> t) => Render(Level(Names(t), false));

    static int Match(List<Tok> t, int open)
    {
        for (int d = 0, k = open; k < t.Count; k++)
        {
            if (t[k].Is("(")) d++;
            else if (t[k].Is(")") && --d == 0) return k;
        }
        return t.Count - 1;
    }

    /// <summary>Names, hints, functions and literals: everything a linear pass can do.</summary>
    List<Tok> Names(List<Tok> t)
    {
        t = Casts(new List<Tok>(t));
        var r = new List<Tok>();
        for (int i = 0; i < t.Count; i++)
        {
            var k = t[i];
            bool first = i == 0 || !t[i - 1].Is(".");
            if (k.Name && first && Sym(t, i + 1, ".") && Sym(t, i + 2, ".") && i + 3 < t.Count && t[i + 3].Name)
            {
                DbName(r, k.T, t[i + 3]); i += 3; continue;
            }
            if (k.Name && first && Sym(t, i + 1, ".") && i + 2 < t.Count && t[i + 2].Name && Sym(t, i + 3, ".") && i + 4 < t.Count && t[i + 4].Name)
            {
                string s = t[i + 2].T.ToUpperInvariant();
                if (s == "SYS" || s == "INFORMATION_SCHEMA") { r.Add(Catalog(s, t[i + 4].T)); i += 4; continue; }
                if (s == "DBO") { DbName(r, k.T, t[i + 4]); i += 4; continue; }
            }
            if (k.Name && first && Sym(t, i + 1, ".") && i + 2 < t.Count && t[i + 2].Name)
            {
                string s = k.T.ToUpperInvariant();
                if (s == "DBO") { r.Add(t[i + 2]); i += 2; continue; }
                if (s == "SYS" || s == "INFORMATION_SCHEMA") { r.Add(Catalog(s, t[i + 2].T)); i += 2; continue; }
            }
            if (k.Up == "WITH" && Sym(t, i + 1, "(") && i + 2 < t.Count && Hints.Contains(t[i + 2].Up)) { i = Match(t, i + 1); continue; }
            if (k.Is("(") && i > 0 && t[i - 1].Name && i + 1 < t.Count && Hints.Contains(t[i + 1].Up) && Sym(t, i + 2, ")")) { i += 2; continue; }
            if (k.K == TK.Word && Sym(t, i + 1, "("))
            {
                switch (k.Up)
                {
                    case "ISNULL": r.Add(new Tok(TK.Word, "IFNULL")); continue;
                    case "LEFT": r.Add(new Tok(TK.Word, "T_LEFT")); continue;
                    case "RIGHT": r.Add(new Tok(TK.Word, "T_RIGHT")); continue;
                    // SCOPE_IDENTITY and @@IDENTITY both become last_insert_rowid(), which gives 0
                    // rather than NULL when nothing was inserted and does not tell scopes apart as
                    // SQL Server does.
                    case "SCOPE_IDENTITY": r.Add(new Tok(TK.Word, "last_insert_rowid")); continue;
                    case "DATEADD": case "DATEDIFF": case "DATEPART":
                        r.Add(k); r.Add(t[i + 1]);
                        if (i + 2 < t.Count && t[i + 2].Name) { r.Add(new Tok(TK.Str, t[i + 2].T.ToLowerInvariant())); i += 2; }
                        else i++;
                        continue;
                }
            }
            if (k.Up == "SYSDATE" && !Sym(t, i + 1, "(")) { r.Add(Group(Now)); continue; }
            if (k.K == TK.Param && k.T.Equals("@@IDENTITY", StringComparison.OrdinalIgnoreCase)) { r.Add(Group("last_insert_rowid()")); continue; }
            // changes() counts only the rows of the last INSERT, UPDATE or DELETE, while SQL
            // Server's @@ROWCOUNT also counts the rows a SELECT returned.
            if (k.K == TK.Param && k.T.Equals("@@ROWCOUNT", StringComparison.OrdinalIgnoreCase)) { r.Add(Group("changes()")); continue; }
            if (k.K == TK.Str)
            {
                var m = DateLit.Match(k.T);
                if (m.Success)
                {
                    // Fractions are padded or cut to three digits, so .5 gives .500 and .001 stays
                    // .001, where SQL Server's datetime rounds to steps of .000, .003 and .007 and
                    // would store .000.
                    string ms = (m.Groups[4].Value + "000").Substring(0, 3);
                    k = new Tok(TK.Str, m.Groups[1].Value + " " + (m.Groups[2].Success ? m.Groups[2].Value : "00:00") + ":" +
                                        (m.Groups[3].Success ? m.Groups[3].Value : "00") + "." + ms);
                }
            }
            r.Add(k);
        }
        return r;
    }

    void DbName(List<Tok> r, string db, Tok table)
    {
        if (!db.Equals(_db, StringComparison.OrdinalIgnoreCase))
        {
            Attach.Add(db);
            r.Add(new Tok(TK.Ident, db));
            r.Add(new Tok(TK.Sym, "."));
        }
        r.Add(table);
    }

    Tok Catalog(string schema, string name)
    {
        if (schema == "SYS" && name.Equals("databases", StringComparison.OrdinalIgnoreCase)) SysDatabases = true;
        return new Tok(TK.Ident, (schema == "SYS" ? "sys_" : "INFORMATION_SCHEMA_") + name);
    }

    /// <summary>CAST(x AS type) and CONVERT(type, x[, style]) become T_CAST(x, 'type'[, style]).</summary>
    static List<Tok> Casts(List<Tok> t)
    {
        for (int i = t.Count - 2; i >= 0; i--)
        {
            string u = t[i].Up;
            if ((u != "CAST" && u != "CONVERT") || !t[i + 1].Is("(")) continue;
            int close = Match(t, i + 1);
            var commas = new List<int>();
            int asAt = -1;
            for (int k = i + 2, d = 0; k < close; k++)
            {
                if (t[k].Is("(")) d++;
                else if (t[k].Is(")")) d--;
                else if (d == 0 && t[k].Is(",")) commas.Add(k);
                else if (d == 0 && t[k].Up == "AS") asAt = k;
            }
            List<Tok> value, rest = new List<Tok>();
            string type;
            if (u == "CAST")
            {
                if (asAt < 0) continue;
                value = t.GetRange(i + 2, asAt - i - 2);
                type = string.Concat(t.GetRange(asAt + 1, close - asAt - 1).Select(x => x.T));
            }
            else
            {
                if (commas.Count == 0) continue;
                type = string.Concat(t.GetRange(i + 2, commas[0] - i - 2).Select(x => x.T));
                int end = commas.Count > 1 ? commas[1] : close;
                value = t.GetRange(commas[0] + 1, end - commas[0] - 1);
                if (commas.Count > 1) rest = t.GetRange(commas[1], close - commas[1]);
            }
            var repl = new List<Tok> { new Tok(TK.Word, "T_CAST"), new Tok(TK.Sym, "(") };
            repl.AddRange(value);
            repl.Add(new Tok(TK.Sym, ","));
            repl.Add(new Tok(TK.Str, type));
            repl.AddRange(rest);
            repl.Add(new Tok(TK.Sym, ")"));
            t.RemoveRange(i, close - i + 1);
            t.InsertRange(i, repl);
        }
        return t;
    }

    /// <summary>One parenthesis level: inner levels first, then TOP, + and -, UPDATE ... FROM.</summary>
    List<Tok> Level(List<Tok> t, bool statement)
    {
        var x = new List<Tok>();
        for (int i = 0; i < t.Count; i++)
        {
            if (t[i].Is("("))
            {
                int j = Match(t, i);
                x.Add(Group("(" + Render(Level(t.GetRange(i + 1, Math.Max(0, j - i - 1)), false)) + ")"));
                i = j;
            }
            else if (t[i].Up == "CASE")
            {
                int j = i + 1;
                for (int d = 1, p = 0; j < t.Count; j++)
                {
                    if (t[j].Is("(")) p++;
                    else if (t[j].Is(")")) p--;
                    else if (p == 0 && t[j].Up == "CASE") d++;
                    else if (p == 0 && t[j].Up == "END" && --d == 0) break;
                }
                x.Add(Group("CASE " + Render(Level(t.GetRange(i + 1, Math.Min(j, t.Count) - i - 1), false)) + " END", false));
                i = j;
            }
            else x.Add(t[i]);
        }
        x = Arith(Top(x));
        if (statement && x.Count > 0 && x[0].Up == "UPDATE") x = UpdateFrom(x);
        return x;
    }

    static List<Tok> Top(List<Tok> x)
    {
        Tok limit = null;
        for (int i = 0; i < x.Count; i++)
        {
            if (x[i].Up != "SELECT") continue;
            int j = i + 1;
            if (j < x.Count && (x[j].Up == "DISTINCT" || x[j].Up == "ALL")) j++;
            if (j + 1 < x.Count && x[j].Up == "TOP") { limit = x[j + 1]; x.RemoveRange(j, 2); }
        }
        // One LIMIT for the whole level goes at its end, taken from the last TOP seen; with a
        // UNION this limits the whole result, where SQL Server's TOP limits only its own SELECT.
        if (limit != null) { x.Add(new Tok(TK.Word, "LIMIT")); x.Add(limit); }
        return x;
    }

    static bool Prim(List<Tok> x, int k)
    {
        if (k >= x.Count) return false;
        var a = x[k];
        switch (a.K)
        {
            case TK.Word: return !Kw.Contains(a.Up);
            case TK.Sym: return (a.T == "-" || a.T == "+" || a.T == "~") && Prim(x, k + 1);
            default: return true;
        }
    }

    static int Primary(List<Tok> x, int k)
    {
        if (x[k].K == TK.Sym) return Primary(x, k + 1);
        var a = x[k++];
        if (!a.Name) return k;
        while (k + 1 < x.Count && x[k].Is(".") && (x[k + 1].Name || x[k + 1].Is("*"))) k += 2;
        if (k < x.Count && x[k].K == TK.Group && x[k].Paren) k++;
        return k;
    }

    static int Mul(List<Tok> x, int k)
    {
        k = Primary(x, k);
        while (k < x.Count && x[k].K == TK.Sym && (x[k].T == "*" || x[k].T == "/" || x[k].T == "%") && Prim(x, k + 1)) k = Primary(x, k + 1);
        return k;
    }

    /// <summary>a + b and a - b become T_ADD/T_SUB, which know strings and datetimes as T-SQL does.</summary>
    static List<Tok> Arith(List<Tok> x)
    {
        var r = new List<Tok>();
        for (int i = 0; i < x.Count;)
        {
            if (!Prim(x, i)) { r.Add(x[i++]); continue; }
            int e = Mul(x, i);
            string acc = null;
            while (e < x.Count && x[e].K == TK.Sym && (x[e].T == "+" || x[e].T == "-") && Prim(x, e + 1))
            {
                int e2 = Mul(x, e + 1);
                acc = (x[e].T == "+" ? "T_ADD(" : "T_SUB(") + (acc ?? Render(x.GetRange(i, Mul(x, i) - i))) + ", " + Render(x.GetRange(e + 1, e2 - e - 1)) + ")";
                e = e2;
            }
            if (acc == null) r.AddRange(x.GetRange(i, e - i)); else r.Add(Group(acc, false));
            i = e;
        }
        return r;
    }

    /// <summary>UPDATE alias SET ... FROM table alias JOIN ... becomes SQLite's UPDATE table AS alias SET ... FROM ... WHERE.</summary>
    static List<Tok> UpdateFrom(List<Tok> x)
    {
        int set = x.FindIndex(k => k.Up == "SET");
        if (set < 0) return x;
        for (int k = set + 1; k + 3 < x.Count; k++)
            if ((k == set + 1 || x[k - 1].Is(",")) && x[k].Name && x[k + 1].Is(".") && x[k + 2].Name && x[k + 3].Is("="))
                x.RemoveRange(k, 2);
        int from = x.FindIndex(set, k => k.Up == "FROM");
        if (from < 0) return x;
        int where = x.FindIndex(from, k => k.Up == "WHERE");
        int end = where < 0 ? x.Count : where;
        var segs = new List<(int s, int e)>();
        int start = from + 1;
        for (int k = from + 2; k < end; k++)
        {
            if (!(x[k].Is(",") || Joins.Contains(x[k].Up)) || Joins.Contains(x[k - 1].Up)) continue;
            segs.Add((start, k));
            start = k;
        }
        segs.Add((start, end));
        string target = x[1].T;
        int m = -1;
        var parts = new List<(List<Tok> join, List<Tok> table, List<Tok> cond)>();
        foreach (var (s, e) in segs)
        {
            int w = s;
            while (w < e && (x[w].Is(",") || Joins.Contains(x[w].Up))) w++;
            int on = x.FindIndex(w, e - w, k => k.Up == "ON");
            var table = x.GetRange(w, (on < 0 ? e : on) - w);
            var name = table.Where(k => k.Up != "AS").ToList();
            bool aliased = name.Count >= 2 && name[name.Count - 1].Name && !name[name.Count - 2].Is(".");
            string alias = aliased ? name[name.Count - 1].T : name.LastOrDefault(k => k.Name)?.T;
            if (m < 0 && string.Equals(alias, target, StringComparison.OrdinalIgnoreCase)) m = parts.Count;
            parts.Add((x.GetRange(s, w - s), table, on < 0 ? null : x.GetRange(on + 1, e - on - 1)));
        }
        if (m < 0) return x;
        var conds = new List<string>();
        var tgt = parts[m].table.Where(k => k.Up != "AS").ToList();
        if (tgt.Count >= 2 && !tgt[tgt.Count - 2].Is(".")) tgt.Insert(tgt.Count - 1, new Tok(TK.Word, "AS"));
        if (parts[m].cond != null) conds.Add("(" + Render(parts[m].cond) + ")");
        parts.RemoveAt(m);
        var r = new List<Tok> { x[0] };
        r.AddRange(tgt);
        r.AddRange(x.GetRange(set, from - set));
        for (int q = 0; q < parts.Count; q++)
        {
            if (q == 0)
            {
                r.Add(new Tok(TK.Word, "FROM"));
                r.AddRange(parts[q].table);
                if (parts[q].cond != null) conds.Add("(" + Render(parts[q].cond) + ")");
                continue;
            }
            r.AddRange(parts[q].join);
            r.AddRange(parts[q].table);
            if (parts[q].cond != null) { r.Add(new Tok(TK.Word, "ON")); r.AddRange(parts[q].cond); }
        }
        if (where >= 0) conds.Add("(" + Render(x.GetRange(where + 1, x.Count - where - 1)) + ")");
        if (conds.Count > 0) { r.Add(new Tok(TK.Word, "WHERE")); r.Add(Group(string.Join(" AND ", conds), false)); }
        return r;
    }

    static List<List<Tok>> SplitCommas(List<Tok> t, int from, int to)
    {
        var r = new List<List<Tok>> { new List<Tok>() };
        for (int k = from, d = 0; k < to; k++)
        {
            if (t[k].Is("(")) d++;
            else if (t[k].Is(")")) d--;
            if (d == 0 && t[k].Is(",")) r.Add(new List<Tok>());
            else r[r.Count - 1].Add(t[k]);
        }
        return r;
    }

    /// <summary>CREATE TABLE with SQL Server types: IDENTITY becomes INTEGER PRIMARY KEY AUTOINCREMENT.</summary>
    static string CreateTable(List<Tok> t)
    {
        int open = t.FindIndex(k => k.Is("("));
        if (open < 0) return Render(t);
        int close = Match(t, open);
        var defs = SplitCommas(t, open + 1, close);
        var idDef = defs.FirstOrDefault(d => d.Any(k => k.Up == "IDENTITY"));
        string idName = idDef?[0].T;
        var outDefs = new List<string>();
        foreach (var d in defs)
        {
            if (d.Count == 0) continue;
            string u = d[0].Up;
            if (u == "CONSTRAINT" || u == "PRIMARY" || u == "UNIQUE" || u == "FOREIGN" || u == "CHECK")
            {
                var c = d.Where(k => k.Up != "CLUSTERED" && k.Up != "NONCLUSTERED").ToList();
                int pk = c.FindIndex(k => k.Up == "PRIMARY");
                var keys = c.Skip(pk + 2).Where(k => k.Name && k.Up != "ASC" && k.Up != "DESC").ToList();
                if (idName != null && pk >= 0 && keys.Count == 1 && keys[0].T.Equals(idName, StringComparison.OrdinalIgnoreCase)) continue;
                outDefs.Add(Render(c));
            }
            else outDefs.Add(ColumnDef(d, false));
        }
        return Render(t.GetRange(0, open)) + " (" + string.Join(", ", outDefs) + ")";
    }

    /// <summary>ALTER TABLE t ADD a type, b type: one ADD COLUMN each.</summary>
    static List<string> AlterAdd(List<Tok> t)
    {
        string head = Render(t.GetRange(0, 3)) + " ADD ";
        return SplitCommas(t, 4, t.Count).Where(d => d.Count > 0).Select(d =>
        {
            string u = d[0].Up;
            bool constraint = u == "CONSTRAINT" || u == "PRIMARY" || u == "UNIQUE" || u == "FOREIGN" || u == "CHECK";
            return head + (constraint ? Render(d) : "COLUMN " + ColumnDef(d, true));
        }).ToList();
    }

    static string ColumnDef(List<Tok> d, bool alter)
    {
        var r = new List<Tok> { d[0] };
        int k = 1;
        string type = "";
        if (k < d.Count && d[k].Name)
        {
            type = d[k++].T;
            if (k < d.Count && d[k].Is("("))
            {
                int c = Match(d, k);
                string args = string.Concat(d.GetRange(k, c - k + 1).Select(x => x.T));
                // Lengths are kept only in the declared type; SQLite does not enforce them, so a
                // too-long value is stored whole instead of raising SQL Server's truncation error.
                if (!args.Equals("(max)", StringComparison.OrdinalIgnoreCase)) type += args;
                k = c + 1;
            }
        }
        bool identity = false, hasDefault = false;
        var rest = new List<Tok>();
        for (; k < d.Count; k++)
        {
            string u = d[k].Up;
            if (u == "IDENTITY")
            {
                identity = true;
                // IDENTITY's seed and increment are skipped, so AUTOINCREMENT numbers from 1 in
                // steps of 1, unlike SQL Server, which honors IDENTITY(seed, increment).
                if (Sym(d, k + 1, "(")) k = Match(d, k + 1);
                continue;
            }
            if (u == "CLUSTERED" || u == "NONCLUSTERED") continue;
            if (identity && u == "PRIMARY" && k + 1 < d.Count && d[k + 1].Up == "KEY") { k++; continue; }
            if (u == "DEFAULT")
            {
                hasDefault = true;
                rest.Add(d[k]);
                if (k + 2 < d.Count && d[k + 1].K == TK.Word && d[k + 2].Is("("))
                {
                    int c = Match(d, k + 2);
                    string fn = d[k + 1].Up;
                    rest.Add(Group(fn == "GETDATE" || fn == "SYSDATETIME" ? Now : "(" + Render(d.GetRange(k + 1, c - k)) + ")"));
                    k = c;
                }
                continue;
            }
            rest.Add(d[k]);
        }
        if (identity) type = "INTEGER";
        string baseType = Regex.Replace(type, @"\(.*", "").ToUpperInvariant();
        // Exact numerics are kept as SQLite reals (the type named after REAL), so that 5 / 60 divides as SQL Server does.
        if (baseType == "DECIMAL" || baseType == "NUMERIC" || baseType == "MONEY" || baseType == "SMALLMONEY") type = "REAL " + type;
        r.Add(new Tok(TK.Word, type));
        // NOCASE folds only ASCII letters, so text compares case-insensitively like a default SQL
        // Server collation for A to Z but not for accented or other letters.
        if (TextTypes.Contains(baseType)) { r.Add(new Tok(TK.Word, "COLLATE")); r.Add(new Tok(TK.Word, "NOCASE")); }
        if (baseType == "DATETIME") r.Add(new Tok(TK.Word, "CHECK (T_DATETIME(" + d[0].T + "))"));
        // An added NOT NULL column without a default loses NOT NULL here and is nullable; SQL
        // Server rejects such a column on a table that has rows and keeps it NOT NULL otherwise.
        if (alter && !hasDefault)
            for (int n = rest.Count - 2; n >= 0; n--)
                if (rest[n].Up == "NOT" && rest[n + 1].Up == "NULL") rest.RemoveRange(n, 2);
        r.AddRange(rest);
        if (identity) r.Add(new Tok(TK.Word, "PRIMARY KEY AUTOINCREMENT"));
        return Render(r);
    }
}
