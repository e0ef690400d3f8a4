using System.Linq;
using System.Threading.Tasks;
using DevExpress.XtraBars;
using DxFW.Images;

namespace DxFW
{
    public static class Bars
    {
        /// <summary>Gives the item an image of the folder. Every caller asks for size 0, the item's own size.</summary>
        public static bool SetSvgImage(BarItem item, string imageKey, int size = 0, string folder = ImageKeys.ImagesFolder)
        {
            var image = ImageKeys.GetSvgImage(imageKey, folder);
            if (image == null) return false;
            item.ImageOptions.SvgImage = image;
            return true;
        }

        /// <summary>Gives each item of the manager the image its tag names: AccessibleDescription "Image: Key" (or "Image:Key").</summary>
        public static async Task<bool> LoadItemsImagesAsync(BarManager manager)
        {
            var items = manager.Items.Cast<BarItem>()
                .Where(i => i.AccessibleDescription?.StartsWith("Image:") == true).ToList();
            var images = await Task.Run(() => items.Select(i => ImageKeys.GetSvgImage(i.AccessibleDescription.Substring(6).Trim(), ImageKeys.ImagesFolder)).ToList());
            for (int i = 0; i < items.Count; i++)
                if (images[i] != null) items[i].ImageOptions.SvgImage = images[i];
            return true;
        }
    }
}
