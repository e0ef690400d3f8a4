// Stands in for a Bizerba labelling system (labeller and applicator of the boxes' labels), which polls a folder for the
// data files the program writes there (the lot, article, dates and price to print): every file that appears in the
// folder polled is taken away from it, as the labeller takes it, and kept in the store folder with a line on the console.
// Files still being written end in ".tmp" and are left until they are renamed.
// Usage: dotnet BizerbaLabeller.dll [--in bizerba] [--store bizerba-taken] [--ms 200]
using System;
using System.IO;
using System.Threading;

static class Program
{
    static void Main(string[] args)
    {
        string dirIn = "bizerba", store = null;
        int ms = 200;
        for (int i = 0; i + 1 < args.Length; i += 2)
        {
            switch (args[i])
            {
                case "--in": dirIn = args[i + 1]; break;
                case "--store": store = args[i + 1]; break;
                case "--ms": ms = int.Parse(args[i + 1]); break;
                default: Console.Error.WriteLine("unknown option " + args[i]); return;
            }
        }
        store ??= dirIn.TrimEnd('/', '\\') + "-taken";
        Directory.CreateDirectory(dirIn);
        Directory.CreateDirectory(store);
        Console.WriteLine($"Bizerba labeller stand-in polling {Path.GetFullPath(dirIn)}, files kept in {Path.GetFullPath(store)}");
        while (true)
        {
            foreach (var f in Directory.GetFiles(dirIn))
            {
                if (f.EndsWith(".tmp", StringComparison.OrdinalIgnoreCase)) continue;
                var target = Path.Combine(store, Path.GetFileName(f));
                try
                {
                    File.Move(f, target, true);
                    Console.WriteLine($"{DateTime.Now:HH:mm:ss} {Path.GetFileName(f)}: {File.ReadAllText(target).Replace("\r", "").Replace("\n", " | ")}");
                }
                catch (IOException) { }     // still held by its writer: taken on a later turn
            }
            Thread.Sleep(ms);
        }
    }
}
