using System.Collections.Generic;
using DevExpress.XtraBars;
using VALRITO.Tools;

namespace DxFW
{
    /// <summary>
    /// Ties a bar check item to the user's admin mode: checking it turns admin mode on (refused,
    /// and unchecked again, for a user who is no admin), unchecking turns it off.
    /// </summary>
    public static class Authentication
    {
        private static readonly Dictionary<BarCheckItem, __Authentication> _items = new Dictionary<BarCheckItem, __Authentication>();

        public static void BCI_AdminMode_AddItemClickEvents(BarCheckItem item, __Authentication authentication)
        {
            BCI_AdminMode_RemoveItemClickEvents(item);
            _items[item] = authentication;
            item.ItemClick += AdminMode_ItemClick;
        }

        public static void BCI_AdminMode_RemoveItemClickEvents(BarCheckItem item)
        {
            item.ItemClick -= AdminMode_ItemClick;
            _items.Remove(item);
        }

        private static void AdminMode_ItemClick(object sender, ItemClickEventArgs e)
        {
            var item = (BarCheckItem)e.Item;
            if (!_items[item].SetAdminMode(item.Checked))
            {
                item.Checked = false;
                Alerts.Show("Admin mode", "El usuario no es administrador");
            }
            item.Caption = item.Checked ? "Admin mode ON" : "Admin mode OFF";
        }
    }
}
