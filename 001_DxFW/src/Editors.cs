using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DxFW.Images;

namespace DxFW.Editors
{
    public static class Button
    {
        public static bool SetSvgImage(SimpleButton button, string imageKey, int size = 16, ImageLocation location = ImageLocation.MiddleLeft, string folder = ImageKeys.ImagesFolder)
        {
            var image = ImageKeys.GetSvgImage(imageKey, folder);
            if (image == null) return false;
            button.ImageOptions.SvgImage = image;
            button.ImageOptions.SvgImageSize = new Size(size, size);
            button.ImageOptions.Location = location;
            return true;
        }
    }

    public static class ComboBox
    {
        /// <summary>Fills a combo's list: after the current items when append, else in their place.</summary>
        public static void Fill(RepositoryItemComboBox properties, string[] items, bool append = false, bool skipDuplicates = true, bool addEmptyItem = false, bool sort = false)
        {
            if (!append) properties.Items.Clear();
            if (addEmptyItem) properties.Items.Add("");
            foreach (var item in sort ? items.OrderBy(i => i).ToArray() : items)
                if (!skipDuplicates || !properties.Items.Contains(item)) properties.Items.Add(item);
        }

        /// <summary>Fills a bar combo's list and shows the selected value.</summary>
        public static void Fill(BarEditItem item, string[] items, bool append, string selected)
        {
            Fill((RepositoryItemComboBox)item.Edit, items, append);
            item.EditValue = selected;
        }

        public static void Clear(BarEditItem item)
        {
            ((RepositoryItemComboBox)item.Edit).Items.Clear();
            item.EditValue = null;
        }
    }

    public static class InputText
    {
        /// <summary>Up and Down move the date in the box a day forward or back (from today when it holds none).</summary>
        public static bool UseArrowsForDates(TextBox textBox, Keys key)
        {
            if (key != Keys.Up && key != Keys.Down) return false;
            var date = DateTime.TryParse(textBox.Text, out var d) ? d : DateTime.Today;
            textBox.Text = date.AddDays(key == Keys.Up ? 1 : -1).ToShortDateString();
            return true;
        }
    }
}
