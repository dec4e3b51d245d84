// Stand-in for DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewColumns (DevExpress is not served):
// the columns a WinExplorerView shows as an item's text, description and check box.
using DevExpress.XtraGrid.Columns;

namespace DevExpress.XtraGrid.Views.WinExplorer
{
    public class WinExplorerViewColumns
    {
        public GridColumn TextColumn { get; set; }
        public GridColumn DescriptionColumn { get; set; }
        public GridColumn CheckBoxColumn { get; set; }
    }
}
