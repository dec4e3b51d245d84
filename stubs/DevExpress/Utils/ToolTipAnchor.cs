// Stand-in for DevExpress.Utils.ToolTipAnchor (DevExpress is not served): where a tooltip is anchored.
namespace DevExpress.Utils
{
    public enum ToolTipAnchor { Default, Object, Cursor }
}
