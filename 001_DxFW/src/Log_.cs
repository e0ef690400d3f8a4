/*
 * Lets a bar button open the logger's log file, with the log folder as working directory. When no
 * file exists, an alert is shown with its path.
 */
using System.IO;
using DevExpress.XtraBars;
using VALRITO.Log;

namespace DxFW
{
    public static class Log_
    {
        /// <summary>Makes the bar button open today's log file (remove undoes it).</summary>
        public static void BBI_ActivateLog(BarButtonItem item, bool remove)
        {
            // Removing first keeps repeated calls from attaching the handler twice.
            item.ItemClick -= Log_ItemClick;
            if (!remove) item.ItemClick += Log_ItemClick;
        }

        private static void Log_ItemClick(object sender, ItemClickEventArgs e)
        {
            if (File.Exists(Logger.LogFile)) VALRITO.Sys.File.Execute(Logger.LogFile, "", Logger.LogFolder);
            else Alerts.Show("Log", "No hay log de hoy", Logger.LogFile);
        }
    }
}
