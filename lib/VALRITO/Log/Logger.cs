using System;
using System.IO;
using System.Reflection;
using VALRITO.Sys;

namespace VALRITO.Log
{
    /// <summary>Appends to a daily log file under the user's data folder of the application; never throws.</summary>
    public static class Logger
    {
        private static readonly object _lock = new object();
        private static int _indent;

        /// <summary>Names the application's folder; set by the app object, else the program's name.</summary>
        public static string AppCode { get; set; } = Assembly.GetEntryAssembly()?.GetName().Name ?? "App";

        public static string LogFolder => Path.Combine(Sys.Info.UserAppDataFolder, AppCode, "Log");
        public static string LogFile => Path.Combine(LogFolder, DateTime.Now.ToString("yyyyMMdd") + ".log");

        private static void Write(string level, string message, bool toFile = true, bool toTrace = false)
        {
            try
            {
                string line = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff} {level,-5} {new string(' ', 2 * Math.Max(0, _indent))}{message}";
                if (toTrace) System.Diagnostics.Trace.WriteLine(line);
                if (!toFile) return;
                lock (_lock)
                {
                    Directory.CreateDirectory(LogFolder);
                    System.IO.File.AppendAllText(LogFile, line + Environment.NewLine);
                }
            }
            catch
            {
                // Logging must never fail its caller.
            }
        }

        public static void Info(string message) => Write("INFO", message);
        public static void Debug(string message) => Write("DEBUG", message);

        /// <summary>indent +1 indents the lines after this one, -1 takes this line and the next back a step.</summary>
        public static void Debug(string message, bool toTrace, string source, int indent)
        {
            if (indent < 0) _indent += indent;
            Write("DEBUG", string.IsNullOrEmpty(source) ? message : source + ": " + message, true, toTrace);
            if (indent > 0) _indent += indent;
        }

        /// <summary>Logs the exception with its inner ones; false, for callers that return it.</summary>
        public static bool Error(Exception ex)
        {
            Write("ERROR", ex?.ToString());
            return false;
        }

        public static bool Error(string message, bool toFile, bool toTrace)
        {
            Write("ERROR", message, toFile, toTrace);
            return false;
        }
    }
}
