// Stands in for Magick.NET's ImageMagick.MagickImage, MagickGeometry and MagickFormat: only the members
// the programs call (load from a path or bytes, Thumbnail, Write to a path or a stream, Dispose).
// System.Drawing does the work; WebP (which GDI+ neither reads nor writes) goes through ImageSharp,
// and .ico is written as an icon container holding one 32-bit image (from 256 px on, fitted into 256x256 as PNG).
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.IO;

namespace ImageMagick
{
    public enum MagickFormat
    {
        Ico = 1,
        WebP = 2,
        // The thumbnail code writes CType(181, MagickFormat) and reads it back with Image.FromStream.
        Png = 181,
    }

    public sealed class MagickGeometry
    {
        public MagickGeometry(int width, int height)
        {
            Width = width;
            Height = height;
        }

        public int Width { get; set; }
        public int Height { get; set; }
        public bool IgnoreAspectRatio { get; set; }
    }

    public sealed class MagickImage : IDisposable
    {
        private Bitmap _image;

        public MagickImage(string fileName) : this(File.ReadAllBytes(fileName)) { }

        public MagickImage(byte[] data)
        {
            try
            {
                using (var stream = new MemoryStream(data))
                using (var image = Image.FromStream(stream))
                    _image = new Bitmap(image);
            }
            catch (ArgumentException)
            {
                // Not a format GDI+ reads (e.g. WebP): ImageSharp decodes it to PNG for GDI+.
                using (var image = SixLabors.ImageSharp.Image.Load(data))
                using (var png = new MemoryStream())
                {
                    SixLabors.ImageSharp.ImageExtensions.SaveAsPng(image, png);
                    png.Position = 0;
                    using (var decoded = Image.FromStream(png))
                        _image = new Bitmap(decoded);
                }
            }
        }

        // Fits the image into the box keeping its aspect ratio, or stretches it to the box with IgnoreAspectRatio.
        public void Thumbnail(MagickGeometry geometry)
        {
            int width = geometry.Width, height = geometry.Height;
            if (!geometry.IgnoreAspectRatio)
            {
                double scale = Math.Min((double)geometry.Width / _image.Width, (double)geometry.Height / _image.Height);
                width = Math.Max(1, (int)Math.Round(_image.Width * scale));
                height = Math.Max(1, (int)Math.Round(_image.Height * scale));
            }
            var thumb = new Bitmap(width, height, PixelFormat.Format32bppArgb);
            using (var g = Graphics.FromImage(thumb))
            {
                g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                g.DrawImage(_image, 0, 0, width, height);
            }
            _image.Dispose();
            _image = thumb;
        }

        public void Write(string fileName, MagickFormat format)
        {
            using (var stream = File.Create(fileName))
                Write(stream, format);
        }

        public void Write(Stream stream, MagickFormat format)
        {
            switch (format)
            {
                case MagickFormat.Png:
                    _image.Save(stream, ImageFormat.Png);
                    break;
                case MagickFormat.WebP:
                    using (var png = new MemoryStream())
                    {
                        _image.Save(png, ImageFormat.Png);
                        png.Position = 0;
                        using (var image = SixLabors.ImageSharp.Image.Load(png))
                            SixLabors.ImageSharp.ImageExtensions.SaveAsWebp(image, stream);
                    }
                    break;
                case MagickFormat.Ico:
                    WriteIcon(stream);
                    break;
                default:
                    throw new NotSupportedException("Format not supported: " + format);
            }
        }

        // ICONDIR, one ICONDIRENTRY (a width or height of 0 there means 256) and one 32-bit DIB image:
        // BITMAPINFOHEADER of double height, BGRA rows bottom-up, then an all-clear 1-bit AND mask.
        // An entry holds at most 256x256: an image of 256 px or more is fitted into that and stored as a PNG.
        private void WriteIcon(Stream stream)
        {
            int width = _image.Width, height = _image.Height;
            byte[] png = null;
            if (width >= 256 || height >= 256)
            {
                double scale = Math.Min(256.0 / width, 256.0 / height);
                width = Math.Max(1, (int)Math.Round(width * scale));
                height = Math.Max(1, (int)Math.Round(height * scale));
                using (var fitted = new Bitmap(_image, width, height))
                using (var buffer = new MemoryStream())
                {
                    fitted.Save(buffer, ImageFormat.Png);
                    png = buffer.ToArray();
                }
            }
            int maskStride = (width + 31) / 32 * 4;
            int dibSize = png?.Length ?? 40 + width * height * 4 + maskStride * height;
            var writer = new BinaryWriter(stream);
            writer.Write((short)0);
            writer.Write((short)1);
            writer.Write((short)1);
            writer.Write((byte)(width >= 256 ? 0 : width));
            writer.Write((byte)(height >= 256 ? 0 : height));
            writer.Write((short)0);
            writer.Write((short)1);
            writer.Write((short)32);
            writer.Write(dibSize);
            writer.Write(6 + 16);
            if (png != null)
            {
                writer.Write(png);
                writer.Flush();
                return;
            }
            writer.Write(40);
            writer.Write(width);
            writer.Write(height * 2);
            writer.Write((short)1);
            writer.Write((short)32);
            writer.Write(0);
            writer.Write(dibSize - 40);
            writer.Write(0L);
            writer.Write(0L);
            for (int y = height - 1; y >= 0; y--)
                for (int x = 0; x < width; x++)
                    writer.Write(_image.GetPixel(x, y).ToArgb());
            writer.Write(new byte[maskStride * height]);
            writer.Flush();
        }

        public void Dispose()
        {
            _image?.Dispose();
            _image = null;
        }
    }
}
