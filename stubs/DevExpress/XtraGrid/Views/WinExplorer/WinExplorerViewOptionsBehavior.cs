// Stand-in for DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewOptionsBehavior (DevExpress is not
// served): kept as set (item texts are never edited in place here).
namespace DevExpress.XtraGrid.Views.WinExplorer
{
    public class WinExplorerViewOptionsBehavior
    {
        public bool Editable { get; set; } = true;
    }
}
