// Stand-in for DevExpress.XtraGrid.Views.WinExplorer.ViewInfo.WinExplorerViewHitInfo (DevExpress is not
// served): which item (row handle) lies under a point of the grid.
namespace DevExpress.XtraGrid.Views.WinExplorer.ViewInfo
{
    public class WinExplorerViewHitInfo
    {
        public WinExplorerViewHitInfo(int rowHandle) { RowHandle = rowHandle; }

        public int RowHandle { get; }
        public bool InItem => RowHandle >= 0;
    }
}
