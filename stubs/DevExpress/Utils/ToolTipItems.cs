// Stand-in for DevExpress.Utils.BaseToolTipItem, ToolTipItem and ToolTipTitleItem (DevExpress is not served):
// the lines of a SuperToolTip.
namespace DevExpress.Utils
{
    public abstract class BaseToolTipItem
    {
        public string Text { get; set; }
    }

    public class ToolTipItem : BaseToolTipItem
    {
        public int LeftIndent { get; set; }
    }

    public class ToolTipTitleItem : BaseToolTipItem
    {
    }
}
