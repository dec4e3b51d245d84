// Stand-in for DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle (DevExpress is not served):
// how a WinExplorerView lays out its items.
namespace DevExpress.XtraGrid.Views.WinExplorer
{
    public enum WinExplorerViewStyle { Default, ExtraLarge, Large, Medium, Small, Tiles, List, Content }
}
