// Stands in for PDFLibNet's PDFLibNet64.PDFWrapper (a native PDF renderer that is not rebuilt here): only
// the members the thumbnail code calls. No renderer is present, so a loaded document reports no pages
// (page size 0 x 0) and drawing draws nothing; the caller then falls back to the file's icon.
using System;
using System.Drawing;

namespace PDFLibNet64
{
    public class PDFWrapper : IDisposable
    {
        public int CurrentPage { get; set; }
        public int CurrentX { get; set; }
        public int CurrentY { get; set; }
        public Rectangle ClientBounds { get; set; }
        public int PageWidth => 0;
        public int PageHeight => 0;

        // False: the document could not be opened for rendering.
        public bool LoadPDF(string fileName) => false;

        public void RenderPage(IntPtr hwnd) { }

        public void DrawPageHDC(IntPtr hdc) { }

        public void Dispose() { }
    }
}
