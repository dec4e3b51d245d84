// Stand-in for DevExpress.Utils.ImageCollection (DevExpress is not served): holds the designer's images.
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;

namespace DevExpress.Utils
{
    public class ImageCollection : Component, ISupportInitialize
    {
        public ImageCollection()
        {
        }

        public ImageCollection(IContainer container)
        {
            container?.Add(this);
        }

        public Size ImageSize { get; set; } = new Size(16, 16);

        public List<Image> Images { get; } = new List<Image>();

        public ImageCollectionStreamer ImageStream
        {
            // This stub always gives null here, where DevExpress gives a streamer holding the
            // collection's images.
            get => null;
            set
            {
                if (value != null)
                    Images.AddRange(value.Images);
            }
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }
    }
}
