// Stand-in for DevExpress.XtraPrinting.ImageExportOptions and ImageExportMode (DevExpress is not served): how a
// printed document is written as an image.
using System.Drawing.Imaging;

namespace DevExpress.XtraPrinting
{
    public enum ImageExportMode { SingleFile, SingleFilePageByPage, DifferentFiles }

    public class ImageExportOptions
    {
        public ImageExportMode ExportMode { get; set; }

        public string PageRange { get; set; }

        public ImageFormat Format { get; set; } = ImageFormat.Png;
    }
}
