// Stands in for libnodave, the S7 PLC communication library, and its .NET binding (not served by any registry):
// the calls that 004's Libnodave_WinAC makes. It speaks ISO-on-TCP (TPKT, RFC 1006, carrying COTP, ISO 8073)
// and S7 communication (setup communication, read var, write var) for the data-block area.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net.Sockets;

public class libnodave
{
    public const int daveProtoISOTCP = 122;
    public const int daveSpeed187k = 2;
    public const int daveDB = 0x84;

    public const int daveResOK = 0;
    public const int daveResItemNotAvailable = 10;
    public const int daveResSocketError = -1;
    public const int daveResCannotEvaluatePDU = -2;
    public const int daveResTooMuchData = -3;
    public const int daveResNotConnected = -4;
    public const int daveResJobRefused = -5;

    const int TimeoutMs = 5000;
    static readonly Dictionary<int, TcpClient> sockets = new Dictionary<int, TcpClient>();
    static int lastHandle;

    public struct daveOSserialType
    {
        public int rfd;
        public int wfd;
    }

    /// <summary>Opens a TCP connection; returns its handle, or 0 when it can't be opened.</summary>
    public static int openSocket(int port, string peer)
    {
        var c = new TcpClient();
        try
        {
            if (!c.ConnectAsync(peer, port).Wait(TimeoutMs)) { c.Close(); return 0; }
            c.ReceiveTimeout = TimeoutMs;
            c.SendTimeout = TimeoutMs;
        }
        catch (Exception) { c.Close(); return 0; }
        // In this stub a handle is a counter from 1 that keys its own socket table, not the
        // operating system's socket descriptor that libnodave's openSocket returns.
        lock (sockets) { sockets[++lastHandle] = c; return lastHandle; }
    }

    public static int closeSocket(int fd)
    {
        lock (sockets)
        {
            if (sockets.TryGetValue(fd, out var c)) { c.Close(); sockets.Remove(fd); }
        }
        return 0;
    }

    public static string daveStrerror(int code)
    {
        switch (code)
        {
            case daveResOK: return "ok";
            case 1: return "the PLC reports a hardware fault";
            case 3: return "access to the object is not allowed";
            case 5: return "the desired address is beyond the limit of this PLC";
            case 6: return "the data type is not supported";
            case 7: return "the data type is inconsistent";
            case daveResItemNotAvailable: return "the desired item is not available in the PLC";
            case daveResSocketError: return "the connection to the PLC failed or timed out";
            case daveResCannotEvaluatePDU: return "the PLC's answer cannot be evaluated";
            case daveResTooMuchData: return "too much data for one PDU";
            case daveResNotConnected: return "not connected to the PLC";
            case daveResJobRefused: return "the PLC refused the job";
            default: return "unknown error " + code;
        }
    }

    internal static TcpClient Socket(int fd)
    {
        lock (sockets) { return sockets.TryGetValue(fd, out var c) ? c : null; }
    }

    public class daveInterface
    {
        internal readonly daveOSserialType fds;
        public readonly string name;

        /// <summary>
        /// In this stub localMPI, protocol and speed are ignored and the connection always speaks
        /// ISO-on-TCP, unlike libnodave, whose daveInterface picks its transport by the protocol
        /// given.
        /// </summary>
        public daveInterface(daveOSserialType fds, string name, int localMPI, int protocol, int speed)
        {
            this.fds = fds;
            this.name = name;
        }

        /// <summary>ISO-on-TCP needs no adapter set-up.</summary>
        public int initAdapter() => daveResOK;
    }

    public class daveConnection
    {
        readonly daveInterface di;
        readonly int rack, slot;
        int pduRef;
        public int maxPDUlength { get; private set; }

        public daveConnection(daveInterface di, int MPI, int rack, int slot)
        {
            this.di = di;
            this.rack = rack;
            this.slot = slot;
        }

        /// <summary>COTP connection request to the TSAP of rack/slot, then S7 setup communication.</summary>
        public int connectPLC()
        {
            try
            {
                var cr = new byte[] { 17, 0xE0, 0, 0, 0, 1, 0,
                    0xC0, 1, 0x0A,                                   // TPDU size 1024
                    0xC1, 2, 0x01, 0x00,                             // calling TSAP
                    0xC2, 2, 0x01, (byte)(rack * 32 + slot) };       // called TSAP: PG connection, rack and slot
                SendTpkt(cr);
                var cc = ReceiveTpkt();
                if (cc.Length < 2 || cc[1] != 0xD0) return daveResCannotEvaluatePDU;

                var res = Job(new byte[] { 0xF0, 0, 0, 1, 0, 1, 0x01, 0xE0 }, new byte[0], out var par, out _);
                if (res != daveResOK) return res;
                if (par.Length < 8 || par[0] != 0xF0) return daveResCannotEvaluatePDU;
                maxPDUlength = par[6] << 8 | par[7];
                return daveResOK;
            }
            catch (Exception e) when (e is IOException || e is SocketException || e is ObjectDisposedException || e is InvalidOperationException)
            {
                return daveResSocketError;
            }
        }

        /// <summary>ISO-on-TCP: closing the socket ends the connection.</summary>
        public int disconnectPLC() => daveResOK;

        public int readBytes(int area, int DBnum, int start, int len, byte[] buffer)
        {
            if (18 + len > maxPDUlength) return daveResTooMuchData;
            return Read(area, DBnum, start * 8, 0x02, len, buffer, 0);
        }

        /// <summary>Reads len bytes in as many jobs as the PDU size needs.</summary>
        public int readManyBytes(int area, int DBnum, int start, int len, byte[] buffer)
        {
            int chunk = maxPDUlength - 18;
            for (int done = 0; done < len; done += chunk)
            {
                int res = Read(area, DBnum, (start + done) * 8, 0x02, Math.Min(chunk, len - done), buffer, done);
                if (res != daveResOK) return res;
            }
            return daveResOK;
        }

        /// <summary>Reads one bit; start is the bit address (byte * 8 + bit).</summary>
        public int readBits(int area, int DBnum, int start, int len, byte[] buffer)
        {
            return Read(area, DBnum, start, 0x01, 1, buffer, 0);
        }

        public int writeBytes(int area, int DBnum, int start, int len, byte[] buffer)
        {
            if (28 + len > maxPDUlength) return daveResTooMuchData;
            return Write(area, DBnum, start, buffer, 0, len);
        }

        public int writeManyBytes(int area, int DBnum, int start, int len, byte[] buffer)
        {
            int chunk = maxPDUlength - 28;
            for (int done = 0; done < len; done += chunk)
            {
                int res = Write(area, DBnum, start + done, buffer, done, Math.Min(chunk, len - done));
                if (res != daveResOK) return res;
            }
            return daveResOK;
        }

        static byte[] Item(int transport, int count, int DBnum, int area, int bitAddress) => new byte[] {
            0x12, 0x0A, 0x10, (byte)transport, (byte)(count >> 8), (byte)count, (byte)(DBnum >> 8), (byte)DBnum,
            (byte)area, (byte)(bitAddress >> 16), (byte)(bitAddress >> 8), (byte)bitAddress };

        int Read(int area, int DBnum, int bitAddress, int transport, int count, byte[] buffer, int offset)
        {
            var par = new byte[14];
            par[0] = 0x04; par[1] = 1;
            Item(transport, count, DBnum, area, bitAddress).CopyTo(par, 2);
            try
            {
                int res = Job(par, new byte[0], out _, out var data);
                if (res != daveResOK) return res;
                if (data.Length < 4) return daveResCannotEvaluatePDU;
                if (data[0] != 0xFF) return data[0];
                int n = data[2] << 8 | data[3];
                if (data[1] != 0x09) n = (n + 7) / 8;               // length given in bits
                if (data.Length < 4 + n) return daveResCannotEvaluatePDU;
                if (buffer != null) Array.Copy(data, 4, buffer, offset, Math.Min(n, buffer.Length - offset));
                return daveResOK;
            }
            catch (Exception e) when (e is IOException || e is SocketException || e is ObjectDisposedException || e is InvalidOperationException)
            {
                return daveResSocketError;
            }
        }

        int Write(int area, int DBnum, int start, byte[] buffer, int offset, int count)
        {
            var par = new byte[14];
            par[0] = 0x05; par[1] = 1;
            Item(0x02, count, DBnum, area, start * 8).CopyTo(par, 2);
            var data = new byte[4 + count];
            data[1] = 0x04;                                          // byte data, length in bits
            data[2] = (byte)(count * 8 >> 8); data[3] = (byte)(count * 8);
            Array.Copy(buffer, offset, data, 4, count);
            try
            {
                int res = Job(par, data, out _, out var ans);
                if (res != daveResOK) return res;
                if (ans.Length < 1) return daveResCannotEvaluatePDU;
                return ans[0] == 0xFF ? daveResOK : ans[0];
            }
            catch (Exception e) when (e is IOException || e is SocketException || e is ObjectDisposedException || e is InvalidOperationException)
            {
                return daveResSocketError;
            }
        }

        /// <summary>Sends an S7 job (header, parameters, data) and splits the acknowledgement.</summary>
        int Job(byte[] par, byte[] data, out byte[] ansPar, out byte[] ansData)
        {
            ansPar = ansData = new byte[0];
            if (Socket(di.fds.wfd) == null) return daveResNotConnected;
            pduRef = (pduRef + 1) & 0xFFFF;
            var s7 = new byte[10 + par.Length + data.Length];
            s7[0] = 0x32; s7[1] = 0x01;
            s7[4] = (byte)(pduRef >> 8); s7[5] = (byte)pduRef;
            s7[6] = (byte)(par.Length >> 8); s7[7] = (byte)par.Length;
            s7[8] = (byte)(data.Length >> 8); s7[9] = (byte)data.Length;
            par.CopyTo(s7, 10);
            data.CopyTo(s7, 10 + par.Length);
            var dt = new byte[3 + s7.Length];
            dt[0] = 2; dt[1] = 0xF0; dt[2] = 0x80;                   // COTP data, last unit
            s7.CopyTo(dt, 3);
            SendTpkt(dt);

            var cotp = ReceiveTpkt();
            if (cotp.Length < 3 || cotp[1] != 0xF0) return daveResCannotEvaluatePDU;
            int h = cotp[0] + 1;
            if (cotp.Length < h + 12 || cotp[h] != 0x32 || cotp[h + 1] != 0x03) return daveResCannotEvaluatePDU;
            if (cotp[h + 10] != 0 || cotp[h + 11] != 0) return daveResJobRefused;
            int pl = cotp[h + 6] << 8 | cotp[h + 7], dl = cotp[h + 8] << 8 | cotp[h + 9];
            if (cotp.Length < h + 12 + pl + dl) return daveResCannotEvaluatePDU;
            ansPar = new byte[pl];
            ansData = new byte[dl];
            Array.Copy(cotp, h + 12, ansPar, 0, pl);
            Array.Copy(cotp, h + 12 + pl, ansData, 0, dl);
            return daveResOK;
        }

        void SendTpkt(byte[] payload)
        {
            var c = Socket(di.fds.wfd) ?? throw new InvalidOperationException("socket closed");
            int len = payload.Length + 4;
            var p = new byte[len];
            p[0] = 3; p[2] = (byte)(len >> 8); p[3] = (byte)len;
            payload.CopyTo(p, 4);
            c.GetStream().Write(p, 0, len);
        }

        byte[] ReceiveTpkt()
        {
            var c = Socket(di.fds.rfd) ?? throw new InvalidOperationException("socket closed");
            var s = c.GetStream();
            var head = ReadExactly(s, 4);
            if (head[0] != 3) throw new IOException("not a TPKT");
            return ReadExactly(s, (head[2] << 8 | head[3]) - 4);
        }

        static byte[] ReadExactly(Stream s, int n)
        {
            var b = new byte[n];
            for (int got = 0, r; got < n; got += r)
                if ((r = s.Read(b, got, n - got)) == 0) throw new IOException("connection closed by the PLC");
            return b;
        }
    }
}
