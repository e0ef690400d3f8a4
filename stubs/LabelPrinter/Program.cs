// Stands in for a network label printer (Zebra, Datamax...) on its raw printing port: listens on 127.0.0.1 and
// stores what each connection sends, up to its close (one print job: the label in the printer's language), as a
// file label-NNNNNN.prn in the folder given, numbered on from the files already there. A file appears whole
// (written under another name first), so that a reader never sees half a label.
// Usage: dotnet LabelPrinter.dll [--port 9100] [--dir labels]
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Threading.Tasks;

static class Program
{
    static int _next;
    static string _dir = "labels";

    static void Main(string[] args)
    {
        int port = 9100;
        for (int i = 0; i + 1 < args.Length; i += 2)
        {
            switch (args[i])
            {
                case "--port": port = int.Parse(args[i + 1]); break;
                case "--dir": _dir = args[i + 1]; break;
                default: Console.Error.WriteLine("unknown option " + args[i]); return;
            }
        }
        Directory.CreateDirectory(_dir);
        _next = Directory.GetFiles(_dir, "label-*.prn")
            .Select(f => int.TryParse(Path.GetFileNameWithoutExtension(f).Substring(6), out var n) ? n : 0)
            .DefaultIfEmpty(0).Max();
        var l = new TcpListener(IPAddress.Loopback, port);
        l.Start();
        Console.WriteLine($"Label printer stand-in listening on 127.0.0.1:{port}, labels in {Path.GetFullPath(_dir)}");
        while (true)
        {
            var c = l.AcceptTcpClient();
            Task.Run(() => Receive(c));
        }
    }

    static void Receive(TcpClient c)
    {
        using (c)
        {
            var job = new MemoryStream();
            try { c.GetStream().CopyTo(job); }
            catch (IOException) { }
            if (job.Length == 0) return;
            var name = Path.Combine(_dir, $"label-{Interlocked.Increment(ref _next):000000}.prn");
            File.WriteAllBytes(name + ".tmp", job.ToArray());
            File.Move(name + ".tmp", name);
            Console.WriteLine($"{DateTime.Now:HH:mm:ss} {name} ({job.Length} bytes)");
        }
    }
}
