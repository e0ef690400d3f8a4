// Stands in for Microsoft SQL Server: a TDS server on loopback (127.0.0.1) that hands the work to SQLite,
// one SQLite file per database in a data folder. Usage: SqlServer [--port 1433] [--data ./data] [--script file.sql ...]
// (--script runs a T-SQL script before listening, such as a schema and its seed; its first error ends it. It may be given more than once.)
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;

int port = 1433;
string data = "data";
var scripts = new System.Collections.Generic.List<string>();
for (int i = 0; i + 1 < args.Length; i++)
{
    if (args[i] == "--port") port = int.Parse(args[++i]);
    else if (args[i] == "--data") data = args[++i];
    else if (args[i] == "--script") scripts.Add(args[++i]);
}
Directory.CreateDirectory(data);
foreach (var script in scripts)
    using (var engine = new Engine(data))
    {
        var o = new TdsOut();
        engine.Login("master", o);
        engine.Batch(File.ReadAllText(script), null, o);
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
