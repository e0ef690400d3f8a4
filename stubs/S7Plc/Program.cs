// Stands in for a Siemens S7 PLC (S7-300/400 or WinAC): listens on 127.0.0.1 for ISO-on-TCP (TPKT + COTP)
// and answers S7 setup communication, read var and write var on data blocks kept in memory.
// Every DB exists from its first use, all zeros, of --dbsize bytes.
// Usage: dotnet S7Plc.dll [--port 102] [--pdu 240] [--dbsize 1024]
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading.Tasks;

static class Program
{
    static int port = 102, pdu = 240, dbSize = 1024;
    static readonly Dictionary<int, byte[]> dbs = new Dictionary<int, byte[]>();

    static void Main(string[] args)
    {
        for (int i = 0; i + 1 < args.Length; i += 2)
        {
            int v = int.Parse(args[i + 1]);
            switch (args[i])
            {
                case "--port": port = v; break;
                case "--pdu": pdu = v; break;
                case "--dbsize": dbSize = v; break;
                default: Console.Error.WriteLine("unknown option " + args[i]); return;
            }
        }
        var l = new TcpListener(IPAddress.Loopback, port);
        l.Start();
        Console.WriteLine($"S7 PLC stand-in listening on 127.0.0.1:{port} (PDU {pdu}, DB size {dbSize})");
        while (true)
        {
            var c = l.AcceptTcpClient();
            Task.Run(() => Serve(c));
        }
    }

    static void Serve(TcpClient c)
    {
        using (c)
        {
            var s = c.GetStream();
            try
            {
                while (true)
                {
                    var head = ReadExactly(s, 4);
                    var cotp = ReadExactly(s, (head[2] << 8 | head[3]) - 4);
                    if (cotp[1] == 0xE0)
                    {
                        // Connection confirm: the request's parameters (TPDU size, TSAPs) are accepted as they are.
                        var cc = (byte[])cotp.Clone();
                        cc[1] = 0xD0;
                        cc[2] = cotp[4]; cc[3] = cotp[5];                // destination reference = caller's source
                        cc[4] = 0; cc[5] = 1;
                        Send(s, cc);
                    }
                    else if (cotp[1] == 0xF0)
                    {
                        var ans = Job(cotp, cotp[0] + 1);
                        var dt = new byte[3 + ans.Length];
                        dt[0] = 2; dt[1] = 0xF0; dt[2] = 0x80;
                        ans.CopyTo(dt, 3);
                        Send(s, dt);
                    }
                    else return;                                         // disconnect request or anything else
                }
            }
            catch (IOException) { }
        }
    }

    static byte[] Job(byte[] b, int h)
    {
        int pl = b[h + 6] << 8 | b[h + 7];
        int p = h + 10, d = p + pl;
        var par = new List<byte>();
        var data = new List<byte>();
        byte errClass = 0, errCode = 0;
        switch (b[p])
        {
            case 0xF0: // setup communication: the smaller PDU size wins
                int want = b[p + 6] << 8 | b[p + 7];
                int size = Math.Min(want, pdu);
                par.AddRange(new byte[] { 0xF0, 0, b[p + 2], b[p + 3], b[p + 4], b[p + 5], (byte)(size >> 8), (byte)size });
                break;
            case 0x04: // read var
            case 0x05: // write var
                bool write = b[p] == 0x05;
                int n = b[p + 1];
                par.Add(b[p]); par.Add((byte)n);
                for (int i = 0; i < n; i++)
                {
                    int it = p + 2 + i * 12;
                    int ts = b[it + 3], count = b[it + 4] << 8 | b[it + 5], db = b[it + 6] << 8 | b[it + 7];
                    int area = b[it + 8], addr = b[it + 9] << 16 | b[it + 10] << 8 | b[it + 11];
                    if (write)
                    {
                        int len = b[d + 2] << 8 | b[d + 3];
                        if (b[d + 1] != 0x09) len = (len + 7) / 8;
                        data.Add(Access(area, db, ts, addr, count, b, d + 4, null));
                        d += 4 + len + (len % 2 == 1 && i < n - 1 ? 1 : 0);
                    }
                    else
                    {
                        var value = new byte[ts == 0x01 ? 1 : count];
                        byte rc = Access(area, db, ts, addr, count, null, 0, value);
                        if (i > 0 && data.Count % 2 == 1) data.Add(0);
                        if (rc != 0xFF) { data.AddRange(new byte[] { rc, 0, 0, 0 }); continue; }
                        int bits = ts == 0x01 ? 1 : value.Length * 8;
                        data.AddRange(new byte[] { 0xFF, (byte)(ts == 0x01 ? 0x03 : 0x04), (byte)(bits >> 8), (byte)bits });
                        data.AddRange(value);
                    }
                }
                break;
            default:
                errClass = 0x84; errCode = 0x04;                         // function not supported
                break;
        }
        var ans = new byte[12 + par.Count + data.Count];
        ans[0] = 0x32; ans[1] = 0x03;
        ans[4] = b[h + 4]; ans[5] = b[h + 5];                            // PDU reference
        ans[6] = (byte)(par.Count >> 8); ans[7] = (byte)par.Count;
        ans[8] = (byte)(data.Count >> 8); ans[9] = (byte)data.Count;
        ans[10] = errClass; ans[11] = errCode;
        par.CopyTo(ans, 12);
        data.CopyTo(ans, 12 + par.Count);
        return ans;
    }

    /// <summary>Reads into value or writes from src at a bit address; returns the S7 item return code.</summary>
    static byte Access(int area, int db, int ts, int bitAddr, int count, byte[] src, int srcOff, byte[] value)
    {
        if (area != 0x84) return 0x0A;                                   // only data blocks are kept
        // Only bit (0x01) and byte (0x02) transport sizes are served, so word, integer, real and
        // other sizes get return code 0x06 here, where a real S7 serves them.
        if (ts != 0x01 && ts != 0x02) return 0x06;
        lock (dbs)
        {
            // An unknown DB number is created here, while a real PLC answers an access to a data
            // block that is not loaded with return code 0x0A.
            if (!dbs.TryGetValue(db, out var mem)) dbs[db] = mem = new byte[dbSize];
            int start = bitAddr >> 3;
            if (ts == 0x01)
            {
                if (count != 1 || start >= mem.Length) return 0x05;
                int mask = 1 << (bitAddr & 7);
                if (value != null) value[0] = (byte)((mem[start] & mask) != 0 ? 1 : 0);
                else mem[start] = (byte)((src[srcOff] & 1) != 0 ? mem[start] | mask : mem[start] & ~mask);
                return 0xFF;
            }
            if (start + count > mem.Length) return 0x05;
            if (value != null) Array.Copy(mem, start, value, 0, count);
            else Array.Copy(src, srcOff, mem, start, count);
            return 0xFF;
        }
    }

    static void Send(Stream s, byte[] payload)
    {
        int len = payload.Length + 4;
        var p = new byte[len];
        p[0] = 3; p[2] = (byte)(len >> 8); p[3] = (byte)len;
        payload.CopyTo(p, 4);
        s.Write(p, 0, len);
    }

    static byte[] ReadExactly(Stream s, int n)
    {
        var b = new byte[n];
        for (int got = 0, r; got < n; got += r)
            if ((r = s.Read(b, got, n - got)) == 0) throw new IOException("closed");
        return b;
    }
}
