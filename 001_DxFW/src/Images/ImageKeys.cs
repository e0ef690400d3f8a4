using System.IO;
using DevExpress.Utils.Svg;

namespace DxFW.Images
{
    /// <summary>Names of the images in the "{Images}" folder (Images beside this library), one SVG file per name.</summary>
    public static class ImageKeys
    {
        public const string ImagesFolder = "{Images}";

        public const string Add = "Add", Clear = "Clear", Copy = "Copy", Delete = "Delete", Display = "Display", Edit = "Edit",
            Information = "Information", MinusGreen = "MinusGreen", MoveLeft = "MoveLeft", MoveRight = "MoveRight", OK = "OK",
            Open = "Open", PlusGreen = "PlusGreen", Properties = "Properties", Refresh = "Refresh", Save = "Save", Start = "Start",
            Template = "Template", Undo = "Undo";

        /// <summary>The image file key.svg in the folder ("{Images}" or a path), or null when there is none.</summary>
        internal static SvgImage GetSvgImage(string key, string folder)
        {
            if (folder == ImagesFolder) folder = Path.Combine(Path.GetDirectoryName(typeof(ImageKeys).Assembly.Location), "Images");
            string file = Path.Combine(folder, key + ".svg");
            return File.Exists(file) ? SvgImage.FromFile(file) : null;
        }
    }
}
