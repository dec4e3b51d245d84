// Stand-in for DevExpress.XtraGrid.Columns.OptionsColumnFilter (DevExpress is not served): a column's
// filter options, kept as set.
namespace DevExpress.XtraGrid.Columns
{
    public class OptionsColumnFilter
    {
        public bool AllowAutoFilter { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
    }
}
