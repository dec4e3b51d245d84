// Stand-in for DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewOptionsViewStyles and
// WinExplorerViewStyleOptions (DevExpress is not served): an image size per style; an empty size keeps
// the style's own size.
using System.Drawing;

namespace DevExpress.XtraGrid.Views.WinExplorer
{
    public class WinExplorerViewOptionsViewStyles
    {
        public WinExplorerViewStyleOptions Large { get; } = new WinExplorerViewStyleOptions();
    }

    public class WinExplorerViewStyleOptions
    {
        public Size ImageSize { get; set; }
    }
}
