using System;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Reflection;

namespace VALRITO.Sys
{
    /// <summary>Facts about the machine and the running application.</summary>
    public static class Info
    {
        public static string MachineName => Environment.MachineName;
        public static string UserAppDataFolder => Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData);
        public static string CommonAppDataFolder => Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData);
        public static string DecimalSeparator => CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator;

        public static class Application
        {
            /// <summary>The folder of the program, without a final separator.</summary>
            public static string Directory => AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar, '/');
            /// <summary>Version resources of the program's file (ProductVersion, FileVersion...).</summary>
            public static FileVersionInfo Version => FileVersionInfo.GetVersionInfo((Assembly.GetEntryAssembly() ?? typeof(Info).Assembly).Location);
        }

        public static class OS
        {
            public static bool Is64bitsProcess => Environment.Is64BitProcess;
        }
    }

    public static class File
    {
        public static readonly string PathSeparator = Path.DirectorySeparatorChar.ToString();

        /// <summary>Opens file with the program the system has for it.</summary>
        public static Process Execute(string file, string arguments, string workingDirectory) =>
            Process.Start(new ProcessStartInfo(file, arguments) { UseShellExecute = true, WorkingDirectory = workingDirectory ?? "" });

        /// <summary>Writes text as a line (UTF-8) at the end of the file (append) or as its only content; newLineToken in text stands for a line break.</summary>
        public static bool WriteLine_UTF8(string path, string text, bool append, string header = "", string newLineToken = "", bool createFolder = false)
        {
            if (createFolder) System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(path)));
            if (!string.IsNullOrEmpty(newLineToken)) text = (text ?? "").Replace(newLineToken, Environment.NewLine);
            bool nuevo = !System.IO.File.Exists(path);
            using (var w = new System.IO.StreamWriter(path, append, new System.Text.UTF8Encoding(false)))
            {
                if ((nuevo || !append) && !string.IsNullOrEmpty(header)) w.WriteLine(header);
                w.WriteLine(text);
            }
            return true;
        }
    }

    public class GettingNewDocEventArgs : EventArgs
    {
        public GettingNewDocEventArgs(string filePath) { FilePath = filePath; }
        public string FilePath { get; }
    }
}
