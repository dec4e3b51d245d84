// Stand-in for DevExpress.XtraGrid.Columns.GridColumn (DevExpress is not served): names the data field
// a view shows; the other values only hold what the designer sets.
using System.ComponentModel;

namespace DevExpress.XtraGrid.Columns
{
    public class GridColumn : Component
    {
        public string Caption { get; set; }
        public string FieldName { get; set; } = "";
        public string Name { get; set; }
        public bool Visible { get; set; }
        public int VisibleIndex { get; set; }
        public OptionsColumnFilter OptionsFilter { get; } = new OptionsColumnFilter();
    }
}
