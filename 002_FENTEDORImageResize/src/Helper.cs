/*
 * Resizes image files using WPF imaging and encodes the result as JPEG. The first frame is decoded
 * from the file's bytes, drawn scaled into a render target of the requested size, then encoded.
 * One overload writes the JPEG to a target file, copies the source's GDI+ property items
 * (metadata) onto it and saves again; the other returns the JPEG bytes. Both call ReadBitmapFrame,
 * ResizeHelper and ToByteArray in that order.
 */
using System.Windows.Media.Imaging;

namespace FENTEDOR.ImageResize
{
    using System.Drawing.Imaging;
    using System.IO;
    using System.Windows;
    using System.Windows.Media;

    using Bitmap = System.Drawing.Bitmap;
    using Image = System.Drawing.Image;

    public static class Helper
    {
        public static void ResizeMethodThree(string sourceFile, int width, int height, string targetFile)
        {
            var imgArray = File.ReadAllBytes(sourceFile);
            // The rendered frame holds only pixels, so the source's property items are captured
            // here to be copied back afterwards.
            var propertyItem = new Bitmap(sourceFile).PropertyItems;

            using (Stream memoryStream = new MemoryStream(imgArray))
            {
                // Read values from memory stream (eg db) or from a file
                var bfSource = ReadBitmapFrame(memoryStream);
                var bfResize = ResizeHelper(bfSource, width, height, BitmapScalingMode.HighQuality);
                var imgResize = ToByteArray(bfResize);
                File.WriteAllBytes(targetFile, imgResize);

                // Reloads the written JPEG as a GDI+ image so the captured property items can be
                // set on it; the save below overwrites the file just written.
                Image img = new Bitmap(new MemoryStream(imgResize));

                foreach (var item in propertyItem)
                {
                    img.SetPropertyItem(item);
                }

                img.Save(targetFile);
                img.Dispose();
            }
        }

        public static byte[] ResizeMethodThree(string sourceFile, int width, int height)
        {
            var imgArray = File.ReadAllBytes(sourceFile);

            using (Stream memoryStream = new MemoryStream(imgArray))
            {
                // Read values from memory stream (eg db) or from a file
                var bfSource = ReadBitmapFrame(memoryStream);
                var bfResize = ResizeHelper(bfSource, width, height, BitmapScalingMode.HighQuality);
                var imgResize = ToByteArray(bfResize);
                return imgResize;
            }
        }

        public static void WriteImageProperty(string sourceFile, string targetFile)
        {
            // Reads every property item from the source and sets each one on an image loaded from
            // targetFile.
            var propertyItems = new Bitmap(sourceFile).PropertyItems;
            Image img = new Bitmap(targetFile);

            foreach (var item in propertyItems)
            {
                img.SetPropertyItem(item);
            }

            img.Dispose();
        }

        public static BitmapFrame ResizeHelper(BitmapFrame photo, int width, int height, BitmapScalingMode scalingMode)
        {
            var group = new DrawingGroup();
            RenderOptions.SetBitmapScalingMode(group, scalingMode);
            // The rect forces exactly width by height, ignoring aspect ratio; a 4000×3000 photo
            // resized to 200×200 is squashed.
            group.Children.Add(new ImageDrawing(photo, new Rect(0, 0, width, height)));
            var targetVisual = new DrawingVisual();
            var targetContext = targetVisual.RenderOpen();
            targetContext.DrawDrawing(group);
            // At 96 DPI one device-independent unit equals one pixel, so the bitmap is exactly
            // width by height pixels, matching the rect.
            var target = new RenderTargetBitmap(width, height, 96, 96, PixelFormats.Default);
            // The drawing context must be closed before rendering so its content is committed to
            // the visual.
            targetContext.Close();
            target.Render(targetVisual);
            var targetFrame = BitmapFrame.Create(target);
            return targetFrame;
        }

        private static byte[] ToByteArray(BitmapFrame bfResize)
        {
            // Store resized image in memory
            using (MemoryStream outStream = new MemoryStream())
            {
                // Encode and store values to a memory stream
                var encoder = new JpegBitmapEncoder();
                encoder.Frames.Add(bfResize);
                encoder.Save(outStream);
                return outStream.ToArray();
            }
        }

        private static BitmapFrame ReadBitmapFrame(Stream streamPhoto)
        {
            // With BitmapCacheOption.None the frame reads lazily from the stream, so callers keep
            // the stream open until encoding finishes.
            var decoder = BitmapDecoder.Create(streamPhoto, BitmapCreateOptions.PreservePixelFormat, BitmapCacheOption.None);
            // Only the first frame is kept; any further frames of a multi-frame image are dropped.
            return decoder.Frames[0];
        }
    }
}
