// Stand-in for DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewAppearances (DevExpress is not
// served): the background of the view and the colours of its items.
using DevExpress.Utils;

namespace DevExpress.XtraGrid.Views.WinExplorer
{
    public class WinExplorerViewAppearances
    {
        public AppearanceObject EmptySpace { get; } = new AppearanceObject();
        public AppearanceObject ItemNormal { get; } = new AppearanceObject();
    }
}
