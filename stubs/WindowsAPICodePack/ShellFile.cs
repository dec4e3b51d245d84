// Stands in for Microsoft.WindowsAPICodePack.Shell's ShellFile and its thumbnail: only FromFilePath,
// Thumbnail.ExtraLargeBitmap and Dispose. An image file gives itself scaled to fit 256 x 256 (never
// enlarged); any other file gives its associated icon.
using System;
using System.Drawing;
using System.IO;

namespace Microsoft.WindowsAPICodePack.Shell
{
    /// <summary>
    /// Dispose does nothing in this stub, unlike the real ShellFile, whose Dispose releases the
    /// native shell item it wraps.
    /// </summary>
    public class ShellFile : IDisposable
    {
        private ShellFile(string path) { Thumbnail = new ShellThumbnail(path); }

        public static ShellFile FromFilePath(string path)
        {
            if (!File.Exists(path)) throw new FileNotFoundException("File not found.", path);
            return new ShellFile(path);
        }

        public ShellThumbnail Thumbnail { get; }

        public void Dispose() { }
    }

    public class ShellThumbnail
    {
        private const int ExtraLarge = 256;
        private readonly string _path;

        internal ShellThumbnail(string path) { _path = path; }

        public Bitmap ExtraLargeBitmap
        {
            get
            {
                Image image;
                try
                {
                    image = Image.FromFile(_path);
                }
                catch (Exception ex) when (ex is ArgumentException || ex is OutOfMemoryException)
                {
                    using (var icon = Icon.ExtractAssociatedIcon(_path))
                        return icon.ToBitmap();
                }
                using (image)
                {
                    double scale = Math.Min(1.0, Math.Min((double)ExtraLarge / image.Width, (double)ExtraLarge / image.Height));
                    return new Bitmap(image, Math.Max(1, (int)(image.Width * scale)), Math.Max(1, (int)(image.Height * scale)));
                }
            }
        }
    }
}
