using System;
using System.IO;
using System.Windows.Forms;

namespace DxFW
{
    /// <summary>The program's data folders (created when missing), per user and for all users.</summary>
    public static class Sys
    {
        public static string GetUserAppDataFile() => Folder(Environment.SpecialFolder.ApplicationData);
        public static string GetCommonAppDataFile() => Folder(Environment.SpecialFolder.CommonApplicationData);

        private static string Folder(Environment.SpecialFolder root) =>
            Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(root), Application.ProductName)).FullName;
    }

    public static class Task_
    {
        /// <summary>Runs a synchronous method on the thread pool and returns its result.</summary>
        public static System.Threading.Tasks.Task<bool> ExecuteTaskAsync(Func<string, bool> method, string argument) =>
            System.Threading.Tasks.Task.Run(() => method(argument));
    }
}
