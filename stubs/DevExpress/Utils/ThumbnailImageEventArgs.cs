// Stand-in for DevExpress.Utils.ThumbnailImageEventArgs (DevExpress is not served): a view asks its handler for
// the thumbnail of the data source row DataSourceIndex and reads ThumbnailImage back.
using System;
using System.Drawing;

namespace DevExpress.Utils
{
    public delegate void ThumbnailImageEventHandler(object sender, ThumbnailImageEventArgs e);

    public class ThumbnailImageEventArgs : EventArgs
    {
        public ThumbnailImageEventArgs(int dataSourceIndex, Size desiredThumbnailSize)
        {
            DataSourceIndex = dataSourceIndex;
            DesiredThumbnailSize = desiredThumbnailSize;
        }

        public int DataSourceIndex { get; }

        public Size DesiredThumbnailSize { get; }

        public Image ThumbnailImage { get; set; }
    }
}
