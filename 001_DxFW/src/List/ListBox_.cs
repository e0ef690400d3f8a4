using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors;

namespace DxFW.List
{
    public static class ListBox_
    {
        /// <summary>Puts every line of the list on the clipboard, one per line.</summary>
        public static bool CopyList(ListBoxControl list)
        {
            if (list.Items.Count == 0) return false;
            Clipboard.SetText(string.Join("\r\n", list.Items.Cast<object>()));
            return true;
        }
    }
}
