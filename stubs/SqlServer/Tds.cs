// Stands in for Microsoft SQL Server: a TDS server on loopback that hands the work to SQLite.
// This file: the TDS protocol (packets, pre-login, login, SQL batches, RPC, transaction requests, result tokens).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Numerics;
using System.Text;

/// <summary>An error that goes back to the client as a TDS ERROR token (SqlException there).</summary>
sealed class SqlError : Exception
{
    public SqlError(string m) : base(m) { }
    /// <summary>SQL Server's error 242: a DATETIME outside 1753-01-01 to 9999-12-31 23:59:59.997.</summary>
    public const string FueraDeRango = "The conversion of a varchar data type to a datetime data type resulted in an out-of-range value.";
}

/// <summary>One result set: column names, SQLite declared types and the rows as SQLite gave them.</summary>
sealed class Result
{
    public string[] Names, Decl;
    public List<object[]> Rows = new List<object[]>();
    public int Changes;
}

/// <summary>A reply being built: TDS tokens in a buffer, sent as one message.</summary>
sealed class TdsOut
{
    public const int More = 1, Error = 2, Count = 0x10;
    internal static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };
    readonly MemoryStream _m = new MemoryStream();
    public bool Rpc;

    public void B(int b) => _m.WriteByte((byte)b);
    public void U16(int v) { B(v); B(v >> 8); }
    public void I32(int v) => Bytes(BitConverter.GetBytes(v));
    public void I64(long v) => Bytes(BitConverter.GetBytes(v));
    public void Bytes(byte[] b) => _m.Write(b, 0, b.Length);
    public void BVar(string s) { B(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public void UsVar(string s) { U16(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public byte[] ToArray() => _m.ToArray();

    void Token(int token, Action<TdsOut> body)
    {
        var t = new TdsOut();
        body(t);
        var a = t.ToArray();
        B(token); U16(a.Length); Bytes(a);
    }

    public void Env(int type, string now, string old) => Token(0xE3, t => { t.B(type); t.BVar(now); t.BVar(old); });
    public void EnvBin(int type, byte[] now, byte[] old) =>
        Token(0xE3, t => { t.B(type); t.B(now.Length); t.Bytes(now); t.B(old.Length); t.Bytes(old); });

    public void LoginAck() => Token(0xAD, t =>
    {
        // The login acknowledgement always reports TDS 7.4 and server version 15.0.2000,
        // regardless of what the client asked for.
        t.B(1); t.B(0x74); t.B(0); t.B(0); t.B(4);          // TDS 7.4
        t.BVar("Microsoft SQL Server");
        t.B(15); t.B(0); t.B(0x07); t.B(0xD0);              // 15.0.2000
    });

    public void Err(string msg, int number = 50000) => Token(0xAA, t =>
    {
        // Every error carries severity 16 and state 1, and most use number 50000. SQL Server sends
        // the error's own number, state and severity.
        t.I32(number); t.B(1); t.B(16);
        t.UsVar(msg.Length > 4000 ? msg.Substring(0, 4000) : msg);
        t.BVar("SqlServerStandIn"); t.BVar(""); t.I32(1);
    });

    /// <summary>DONE (batch), DONEINPROC (statement inside an RPC) or DONEPROC (end of an RPC).</summary>
    public void Done(int token, int status, int curCmd, long count) { B(token); U16(status); U16(curCmd); I64(count); }
    public void StatementDone(int curCmd, long count) => Done(Rpc ? 0xFF : 0xFD, More | Count, curCmd, count);
    public void End(bool failed)
    {
        if (Rpc) { B(0x79); I32(0); }
        Done(Rpc ? 0xFE : 0xFD, failed ? Error : 0, 0, 0);
    }

    // ---- result sets ----
    enum K { Int, BigInt, Bit, Dec, Float, Date, Date2, Str, Bin, Guid }

    sealed class Col { public K Kind; public byte P = 18, S; public object[] V; }

    public void Rows(Result r)
    {
        int n = r.Names.Length;
        var cols = new Col[n];
        for (int i = 0; i < n; i++) cols[i] = Describe(r.Decl[i], r.Rows, i);
        B(0x81); U16(n);
        for (int i = 0; i < n; i++)
        {
            I32(0); U16(1);
            var c = cols[i];
            switch (c.Kind)
            {
                case K.Int: B(0x26); B(4); break;
                case K.BigInt: B(0x26); B(8); break;
                case K.Bit: B(0x68); B(1); break;
                case K.Dec: B(0x6A); B(17); B(c.P); B(c.S); break;
                case K.Float: B(0x6D); B(8); break;
                case K.Date: B(0x6F); B(8); break;
                case K.Date2: B(0x2A); B(7); break;
                // Every string column is sent as nvarchar(max) with this one fixed collation,
                // whatever length or char/varchar type was declared.
                case K.Str: B(0xE7); U16(0xFFFF); Bytes(Collation); break;
                case K.Bin: B(0xA5); U16(0xFFFF); break;
                case K.Guid: B(0x24); B(16); break;
            }
            string name = r.Names[i] ?? "";
            BVar(name.Length > 128 ? name.Substring(0, 128) : name);
        }
        for (int row = 0; row < r.Rows.Count; row++)
        {
            B(0xD1);
            foreach (var c in cols) Value(c, c.V[row]);
        }
    }

    void Value(Col c, object v)
    {
        if (v == null)
        {
            if (c.Kind == K.Str || c.Kind == K.Bin) I64(-1); else B(0);
            return;
        }
        switch (c.Kind)
        {
            case K.Int: B(4); I32((int)v); break;
            case K.BigInt: B(8); I64((long)v); break;
            case K.Bit: B(1); B((bool)v ? 1 : 0); break;
            case K.Float: B(8); Bytes(BitConverter.GetBytes((double)v)); break;
            case K.Guid: B(16); Bytes(((Guid)v).ToByteArray()); break;
            case K.Date:
                var d = (DateTime)v;
                int days = (d.Date - new DateTime(1900, 1, 1)).Days;
                long ticks = (long)Math.Round(d.TimeOfDay.Ticks / 10000.0 * 0.3);
                if (ticks >= 25920000) { days++; ticks = 0; }
                B(8); I32(days); I32((int)ticks);
                break;
            case K.Date2:
                // datetime2(7): 100 ns units since midnight in 5 bytes, days since 0001-01-01 in 3.
                var d2 = (DateTime)v;
                var t5 = BitConverter.GetBytes(d2.TimeOfDay.Ticks);
                var d3 = BitConverter.GetBytes((d2.Date - DateTime.MinValue).Days);
                B(8); Bytes(new[] { t5[0], t5[1], t5[2], t5[3], t5[4], d3[0], d3[1], d3[2] });
                break;
            case K.Dec:
                decimal m = Math.Round((decimal)v, c.S, MidpointRounding.AwayFromZero);
                for (int i = 0; i < c.S; i++) m *= 10;
                var bits = decimal.GetBits(decimal.Truncate(Math.Abs(m)));
                B(17); B(m < 0 ? 0 : 1); I32(bits[0]); I32(bits[1]); I32(bits[2]); I32(0);
                break;
            case K.Str:
            case K.Bin:
                var b = v as byte[] ?? Encoding.Unicode.GetBytes((string)v);
                I64(b.Length);
                if (b.Length > 0) { I32(b.Length); Bytes(b); }
                I32(0);
                break;
        }
    }

    /// <summary>The column's TDS type: its declared type where every value fits, else what the values are.</summary>
    static Col Describe(string decl, List<object[]> rows, int i)
    {
        var c = new Col();
        var kind = FromDecl(decl, c);
        if (kind != null && Convert(kind.Value, rows, i, c)) return c;
        bool any = false, allLong = true, allNum = true, allStr = true, allDate = true, allBin = true;
        foreach (var row in rows)
        {
            var v = row[i];
            if (v == null) continue;
            any = true;
            if (!(v is long)) allLong = false;
            if (!(v is long || v is double)) allNum = false;
            if (!(v is string s)) allStr = allDate = false;
            else if (!V.IsDateText(s)) allDate = false;
            if (!(v is byte[])) allBin = false;
        }
        if (!any) kind = K.Str;
        else if (allLong) kind = rows.TrueForAll(r => r[i] == null || (long)r[i] == (int)(long)r[i]) ? K.Int : K.BigInt;
        else if (allNum) kind = K.Float;
        else if (allDate) kind = K.Date;
        else if (allBin) kind = K.Bin;
        else kind = K.Str;
        if (!Convert(kind.Value, rows, i, c)) Convert(K.Str, rows, i, c);
        return c;
    }

    static K? FromDecl(string decl, Col c)
    {
        if (string.IsNullOrWhiteSpace(decl)) return null;
        string d = decl.Trim().ToLowerInvariant();
        if (d.StartsWith("real ")) d = d.Substring(5);
        string b = d;
        int p = d.IndexOf('(');
        if (p >= 0)
        {
            b = d.Substring(0, p).Trim();
            var a = d.Substring(p + 1).TrimEnd(')', ' ').Split(',');
            if (byte.TryParse(a[0].Trim(), out byte pr)) c.P = Math.Min(pr, (byte)38);
            if (a.Length > 1 && byte.TryParse(a[1].Trim(), out byte sc)) c.S = Math.Min(sc, c.P);
        }
        switch (b)
        {
            // Smallint and tinyint columns are sent as 4-byte INTN. SQL Server sends them as
            // 2-byte and 1-byte integers, so here the client reads Int32 where it would expect
            // Int16 or Byte.
            case "int": case "integer": case "smallint": case "tinyint": return K.Int;
            case "bigint": return K.BigInt;
            case "bit": return K.Bit;
            case "decimal": case "numeric": return K.Dec;
            // Money and smallmoney are sent as decimal(19,4) rather than as the MONEY type. Date
            // is sent as an 8-byte DATETIME with a time part, where SQL Server would use the DATE
            // type.
            case "money": case "smallmoney": c.P = 19; c.S = 4; return K.Dec;
            case "float": case "real": case "double": return K.Float;
            case "datetime": case "smalldatetime": case "date": return K.Date;
            case "datetime2": return K.Date2;
            case "uniqueidentifier": return K.Guid;
            case "varbinary": case "binary": case "image": case "blob": return K.Bin;
            case "char": case "nchar": case "varchar": case "nvarchar": case "text": case "ntext": case "sysname": case "xml": return K.Str;
        }
        return null;
    }

    static bool Convert(K k, List<object[]> rows, int i, Col c)
    {
        var vals = new object[rows.Count];
        for (int r = 0; r < rows.Count; r++)
        {
            object v = rows[r][i], o = null;
            if (v != null && !TryConv(k, v, out o)) return false;
            vals[r] = o;
        }
        c.Kind = k; c.V = vals;
        return true;
    }

    static bool TryConv(K k, object v, out object o)
    {
        o = null;
        double d;
        switch (k)
        {
            case K.Int:
            case K.BigInt:
                if (!V.TryNum(v, out d) || (!(v is long) && Math.Abs(d) > 9.2e18)) return false;
                long l = v is long x ? x : (long)Math.Round(d);
                if (k == K.Int && l != (int)l) return false;
                if (k == K.Int) o = (int)l; else o = l;
                return true;
            case K.Bit:
                if (v is string bs && bool.TryParse(bs, out bool bb)) { o = bb; return true; }
                if (!V.TryNum(v, out d)) return false;
                o = d != 0; return true;
            case K.Dec:
                if (!V.TryNum(v, out d)) return false;
                try { o = v is long lv ? lv : (decimal)d; return true; } catch (OverflowException) { return false; }
            case K.Float:
                if (!V.TryNum(v, out d)) return false;
                o = d; return true;
            case K.Date:
            case K.Date2:
                if (!V.TryDate(v, out DateTime dt)) return false;
                o = dt; return true;
            case K.Guid:
                if (v is string gs && Guid.TryParse(gs, out Guid g)) { o = g; return true; }
                if (v is byte[] gb && gb.Length == 16) { o = new Guid(gb); return true; }
                return false;
            case K.Bin:
                o = v; return v is byte[];
            default:
                o = V.Str(v); return true;
        }
    }
}

/// <summary>Reads the fields of a client message.</summary>
sealed class TdsIn
{
    readonly byte[] _d;
    public int Pos;
    public TdsIn(byte[] d) { _d = d; }
    public bool AtEnd => Pos >= _d.Length;
    public byte Peek => _d[Pos];
    public int B() => _d[Pos++];
    public int U16() { int v = _d[Pos] | (_d[Pos + 1] << 8); Pos += 2; return v; }
    public int I32() { int v = BitConverter.ToInt32(_d, Pos); Pos += 4; return v; }
    public long I64() { long v = BitConverter.ToInt64(_d, Pos); Pos += 8; return v; }
    public byte[] Take(int n) { var b = new byte[n]; Array.Copy(_d, Pos, b, 0, n); Pos += n; return b; }
    public string Str(int chars) { var s = Encoding.Unicode.GetString(_d, Pos, chars * 2); Pos += chars * 2; return s; }
    public string BVar() => Str(B());
    public void SkipHeaders() => Pos += BitConverter.ToInt32(_d, Pos);   // ALL_HEADERS

    byte[] Short() { int l = U16(); return l == 0xFFFF ? null : Take(l); }
    byte[] Plp()
    {
        if (I64() == -1) return null;
        var m = new MemoryStream();
        for (int c; (c = I32()) != 0; Pos += c) m.Write(_d, Pos, c);
        return m.ToArray();
    }

    /// <summary>An RPC parameter's TYPE_INFO and value, turned into what SQLite stores.</summary>
    public object Value()
    {
        int t = B(), l;
        switch (t)
        {
            case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24:
                B(); l = B();
                if (l == 0) return null;
                switch (t)
                {
                    case 0x26: return l == 1 ? B() : l == 2 ? (short)U16() : l == 4 ? I32() : I64();
                    case 0x68: return (long)B();
                    case 0x6D: return l == 4 ? BitConverter.ToSingle(Take(4), 0) : BitConverter.ToDouble(Take(8), 0);
                    case 0x6E: return l == 4 ? I32() / 10000.0 : (((long)I32() << 32) | (uint)I32()) / 10000.0;
                    case 0x24: return new Guid(Take(16)).ToString().ToUpperInvariant();
                    default:
                        var baseDate = new DateTime(1900, 1, 1);
                        if (l == 4) return V.Date(baseDate.AddDays(U16()).AddMinutes(U16()));
                        int days = I32(); long ticks = (uint)I32();
                        return V.Date(baseDate.AddDays(days).AddTicks((long)Math.Round(ticks * 100000 / 3.0)));
                }
            case 0x2A:
                int sc = B(); l = B();
                if (l == 0) return null;
                long units = 0;
                for (int k = 0; k < l - 3; k++) units |= (long)B() << (8 * k);
                int day = B() | B() << 8 | B() << 16;
                return V.Date(DateTime.MinValue.AddDays(day).AddTicks(units * (long)Math.Pow(10, 7 - sc)));
            case 0x6A: case 0x6C:
                B(); B(); int scale = B(); l = B();
                if (l == 0) return null;
                int sign = B();
                double dec = (double)new BigInteger(Take(l - 1), true) / Math.Pow(10, scale);
                return sign == 0 ? -dec : dec;
            case 0xE7: case 0xEF: case 0xA7: case 0xAF: case 0xA5: case 0xAD:
                int max = U16();
                bool text = t != 0xA5 && t != 0xAD;
                if (text) Take(5);
                var bytes = max == 0xFFFF ? Plp() : Short();
                if (bytes == null || !text) return bytes;
                // Varchar and char parameters are decoded as Latin-1 no matter which collation
                // bytes the client sent. SQL Server decodes them by the collation's code page.
                return t == 0xE7 || t == 0xEF ? Encoding.Unicode.GetString(bytes) : Encoding.Latin1.GetString(bytes);
            default:
                throw new SqlError("Unsupported parameter type 0x" + t.ToString("X2", CultureInfo.InvariantCulture));
        }
    }
}

/// <summary>One client connection: reads TDS messages and answers them.</summary>
sealed class TdsSession
{
    readonly Stream _s;
    readonly Engine _e;
    int _packet = 4096;

    public TdsSession(Stream s, Engine e) { _s = s; _e = e; }

    public void Run()
    {
        while (Read(out int type, out int status, out byte[] msg))
        {
            var o = new TdsOut();
            if ((status & 0x18) != 0) _e.Reset((status & 0x10) == 0);
            switch (type)
            {
                case 0x12: PreLogin(o); break;
                case 0x10: Login(msg, o); break;
                case 0x01:
                    var q = new TdsIn(msg);
                    q.SkipHeaders();
                    _e.Batch(q.Str((msg.Length - q.Pos) / 2), null, o);
                    break;
                case 0x03: Rpc(new TdsIn(msg), o); break;
                case 0x0E: Transaction(new TdsIn(msg), o); break;
                // An attention message gets an immediate DONE with the attention bit set. No work
                // is cancelled, because each batch has already finished before the next message is
                // read.
                case 0x06: o.Done(0xFD, 0x20, 0, 0); break;
                default: return;
            }
            Send(o.ToArray());
        }
    }

    void PreLogin(TdsOut o)
    {
        // VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS (off)
        int[][] opts = { new[] { 0, 6 }, new[] { 1, 1 }, new[] { 2, 1 }, new[] { 3, 4 }, new[] { 4, 1 } };
        int off = opts.Length * 5 + 1;
        foreach (var op in opts) { o.B(op[0]); o.B(off >> 8); o.B(off); o.B(0); o.B(op[1]); off += op[1]; }
        o.B(0xFF);
        o.Bytes(new byte[] { 15, 0, 0x07, 0xD0, 0, 0 });
        // The pre-login reply sets ENCRYPTION to not supported and MARS to off. A real SQL Server
        // can offer TLS here, so a client that requires encryption will not connect to this stub.
        o.B(2); o.B(0); o.I32(0); o.B(0);
    }

    void Login(byte[] msg, TdsOut o)
    {
        // Only the packet size and the database name are read from LOGIN7. The user name and
        // password are never checked, so any login succeeds unless the database fails to open. SQL
        // Server rejects bad credentials.
        int pkt = BitConverter.ToInt32(msg, 8);
        _packet = pkt < 512 || pkt > 32767 ? 4096 : pkt;
        int at = BitConverter.ToUInt16(msg, 68), len = BitConverter.ToUInt16(msg, 70);
        string db = Encoding.Unicode.GetString(msg, at, len * 2);
        try
        {
            _e.Login(db.Length == 0 ? "master" : db, o);
        }
        catch (Exception ex)
        {
            o.Err("Cannot open database \"" + db + "\" requested by the login. " + ex.Message);
            o.Done(0xFD, TdsOut.Error, 0, 0);
            return;
        }
        o.EnvBin(7, TdsOut.Collation, new byte[0]);
        o.Env(2, "us_english", "");
        o.LoginAck();
        o.Env(4, _packet.ToString(CultureInfo.InvariantCulture), _packet.ToString(CultureInfo.InvariantCulture));
        o.Done(0xFD, 0, 0, 0);
    }

    void Rpc(TdsIn r, TdsOut o)
    {
        o.Rpc = true;
        r.SkipHeaders();
        while (!r.AtEnd)
        {
            int nameLen = r.U16(), id = 0;
            string name = null;
            if (nameLen == 0xFFFF) id = r.U16(); else name = r.Str(nameLen);
            r.U16();
            var ps = new List<KeyValuePair<string, object>>();
            try
            {
                while (!r.AtEnd && r.Peek != 0xFF && r.Peek != 0xFE)
                {
                    string pn = r.BVar();
                    r.B();
                    ps.Add(new KeyValuePair<string, object>(pn, r.Value()));
                }
            }
            catch (SqlError ex)
            {
                o.Err(ex.Message); o.End(true);
                return;
            }
            if (id == 10 || string.Equals(name, "sp_executesql", StringComparison.OrdinalIgnoreCase))
            {
                var prms = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                // The second RPC parameter, the parameter definition string, is skipped here.
                // Declared parameter types therefore play no part, whereas SQL Server converts
                // values to the declared types.
                for (int i = 2; i < ps.Count; i++) prms[ps[i].Key] = ps[i].Value;
                _e.Batch(ps.Count > 0 ? ps[0].Value as string ?? "" : "", prms, o);
            }
            else
            {
                // The only procedure accepted is sp_executesql, by name or by id 10. SQL Server
                // would also run sp_prepare, sp_execute and other procedures that clients call
                // through RPC.
                o.Err("Could not find stored procedure '" + (name ?? "#" + id) + "'.");
                o.End(true);
            }
            if (!r.AtEnd) r.B();
        }
    }

    void Transaction(TdsIn r, TdsOut o)
    {
        r.SkipHeaders();
        int req = r.U16();
        try
        {
            if (req == 5) _e.Begin(o);
            else if (req == 7) _e.Commit(o);
            else if (req == 8) _e.Rollback(o);
            else if (req != 9) throw new SqlError("Transaction request " + req + " is not supported.");
            o.Done(0xFD, 0, 0, 0);
        }
        catch (Exception ex)
        {
            o.Err(ex.Message);
            o.Done(0xFD, TdsOut.Error, 0, 0);
        }
    }

    bool Read(out int type, out int status, out byte[] msg)
    {
        type = status = 0; msg = null;
        var m = new MemoryStream();
        var h = new byte[8];
        for (bool first = true; ; first = false)
        {
            if (!Fill(h)) return false;
            if (first) { type = h[0]; status = h[1]; }
            var b = new byte[((h[2] << 8) | h[3]) - 8];
            if (!Fill(b)) return false;
            m.Write(b, 0, b.Length);
            if ((h[1] & 1) != 0) break;
        }
        msg = m.ToArray();
        return true;
    }

    bool Fill(byte[] b)
    {
        for (int n = 0, r; n < b.Length; n += r)
            if ((r = _s.Read(b, n, b.Length - n)) <= 0) return false;
        return true;
    }

    void Send(byte[] data)
    {
        int max = _packet - 8, off = 0, id = 1;
        var buf = new MemoryStream();
        do
        {
            int n = Math.Min(max, data.Length - off);
            int len = n + 8;
            buf.Write(new byte[] { 4, (byte)(off + n >= data.Length ? 1 : 0), (byte)(len >> 8), (byte)len, 0, 0, (byte)id++, 0 }, 0, 8);
            buf.Write(data, off, n);
            off += n;
        } while (off < data.Length);
        buf.Position = 0;
        buf.CopyTo(_s);
        _s.Flush();
    }
}
