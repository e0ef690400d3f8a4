// Stands in for a Bizerba scale on TCP: listens on 127.0.0.1 and answers each weight request
// (SOH "q" "%" CR LF, as 004's FControl sends it) with the weight it was started with:
// STX "@<" sign weight "kg" ">" ETX CR LF. Anything else is left unanswered.
// Usage: dotnet BizerbaScale.dll [--port 4456] [--weight 12.345]
using System;
using System.Globalization;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;

static class Program
{
    const string Request = "\u0001q%\r\n";

    static void Main(string[] args)
    {
        int port = 4456;
        double weight = 12.345;
        for (int i = 0; i + 1 < args.Length; i += 2)
        {
            switch (args[i])
            {
                case "--port": port = int.Parse(args[i + 1]); break;
                case "--weight": weight = double.Parse(args[i + 1], CultureInfo.InvariantCulture); break;
                default: Console.Error.WriteLine("unknown option " + args[i]); return;
            }
        }
        var answer = Encoding.ASCII.GetBytes("\u0002@<" + (weight < 0 ? "-" : "+")
            + Math.Abs(weight).ToString("0.000", CultureInfo.InvariantCulture).PadLeft(8) + "kg>\u0003\r\n");
        var l = new TcpListener(IPAddress.Loopback, port);
        l.Start();
        Console.WriteLine($"Bizerba scale stand-in listening on 127.0.0.1:{port}, weight {weight.ToString(CultureInfo.InvariantCulture)} kg");
        while (true)
        {
            var c = l.AcceptTcpClient();
            Task.Run(() => Serve(c, answer));
        }
    }

    static void Serve(TcpClient c, byte[] answer)
    {
        using (c)
        {
            var s = c.GetStream();
            var got = new StringBuilder();
            var buf = new byte[256];
            try
            {
                int n;
                while ((n = s.Read(buf, 0, buf.Length)) > 0)
                {
                    got.Append(Encoding.ASCII.GetString(buf, 0, n));
                    int k;
                    while ((k = got.ToString().IndexOf("\r\n", StringComparison.Ordinal)) >= 0)
                    {
                        var line = got.ToString(0, k + 2);
                        got.Remove(0, k + 2);
                        if (line == Request) s.Write(answer, 0, answer.Length);
                    }
                }
            }
            catch (IOException) { }
        }
    }
}
