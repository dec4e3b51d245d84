// Stand-in for DevExpress.Utils.ImageCollectionStreamer (DevExpress is not served): the images of an
// ImageCollection as read from a .resx entry (the entry's stream holds one image, or nothing).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;

namespace DevExpress.Utils
{
    [Serializable]
    public class ImageCollectionStreamer
    {
        public ImageCollectionStreamer(Stream stream)
        {
            if (stream != null && stream.Length > 0)
            {
                try
                {
                    Images.Add(new Bitmap(Image.FromStream(stream)));
                }
                catch (ArgumentException)
                {
                    // Not an image: the collection starts empty.
                }
            }
        }

        public List<Image> Images { get; } = new List<Image>();
    }
}
