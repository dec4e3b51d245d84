// Stand-in for DevExpress.Utils.Helpers.FileSystemHelper (DevExpress is not served): gives a file's associated
// icon as an image of the asked size (a blank image when the file has none).
using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace DevExpress.Utils.Helpers
{
    public static class FileSystemHelper
    {
        public static Image GetImage(string path, IconSizeType sizeType, Size size)
        {
            var image = new Bitmap(Math.Max(1, size.Width), Math.Max(1, size.Height));
            try
            {
                using (Icon icon = Icon.ExtractAssociatedIcon(path))
                using (Bitmap iconImage = icon.ToBitmap())
                using (Graphics g = Graphics.FromImage(image))
                {
                    g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                    g.DrawImage(iconImage, 0, 0, image.Width, image.Height);
                }
            }
            catch (Exception)
            {
                // No icon for this path: the blank image stands.
            }
            return image;
        }
    }
}
