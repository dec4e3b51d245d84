// Stand-in for DevExpress.XtraPrintingLinks.PrintableComponentLinkBase (DevExpress is not served): prints a
// component into a document and exports it as an image; the stand-in's document is a single page, the picture
// of the component when it is a control (a blank page otherwise).
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using DevExpress.XtraPrinting;

namespace DevExpress.XtraPrintingLinks
{
    public class PrintableComponentLinkBase : IDisposable
    {
        private Bitmap _page;

        public PrintableComponentLinkBase(PrintingSystemBase printingSystem)
        {
            PrintingSystemBase = printingSystem;
        }

        public PrintingSystemBase PrintingSystemBase { get; }

        public IBasePrintable Component { get; set; }

        public void CreateDocument(bool buildPagesInBackground)
        {
            _page?.Dispose();
            if (Component is Control control && control.Width > 0 && control.Height > 0)
            {
                _page = new Bitmap(control.Width, control.Height);
                control.DrawToBitmap(_page, new Rectangle(Point.Empty, control.Size));
            }
            else
            {
                _page = new Bitmap(1, 1);
            }
        }

        public void ExportToImage(Stream stream, ImageExportOptions options)
        {
            if (_page == null)
                CreateDocument(false);
            _page.Save(stream, options.Format);
        }

        public void Dispose() => _page?.Dispose();
    }
}
