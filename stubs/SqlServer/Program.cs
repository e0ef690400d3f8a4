// Stands in for Microsoft SQL Server: a TDS server on loopback (127.0.0.1) that hands the work to SQLite,
// one SQLite file per database in a data folder. Usage: SqlServer [--port 1433] [--data ./data] [--init Database=script.sql ...]
// --init runs a T-SQL script into a database that does not exist yet (its schema and seed).
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;

int port = 1433;
string data = "data";
var init = new System.Collections.Generic.List<string>();
for (int i = 0; i + 1 < args.Length; i++)
{
    if (args[i] == "--port") port = int.Parse(args[++i]);
    else if (args[i] == "--data") data = args[++i];
    else if (args[i] == "--init") init.Add(args[++i]);
}
Directory.CreateDirectory(data);
foreach (var a in init)
{
    string db = a.Substring(0, a.IndexOf('=')), script = a.Substring(a.IndexOf('=') + 1);
    if (Directory.GetFiles(data, "*.sqlite").Any(f => Path.GetFileNameWithoutExtension(f).Equals(db, StringComparison.OrdinalIgnoreCase))) continue;
    using (var e = new Engine(data))
    {
        try { e.Script(db, File.ReadAllText(script)); }
        catch
        {
            e.Dispose();
            foreach (var f in Directory.GetFiles(data, db + ".sqlite*")) File.Delete(f);
            throw;
        }
    }
    Console.WriteLine($"Database {db} made from {script}");
}
var listener = new TcpListener(IPAddress.Loopback, port);
listener.Start();
Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1:{port}, databases in {Path.GetFullPath(data)}");
while (true)
{
    var client = listener.AcceptTcpClient();
    client.NoDelay = true;
    new Thread(() => Serve(client, data)) { IsBackground = true }.Start();
}

static void Serve(TcpClient client, string data)
{
    using (client)
    using (var engine = new Engine(data))
    {
        try
        {
            new TdsSession(client.GetStream(), engine).Run();
        }
        catch (IOException) { }
        catch (Exception ex) { Console.Error.WriteLine(ex); }
    }
}
