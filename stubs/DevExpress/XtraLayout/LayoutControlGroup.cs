// Stand-in for DevExpress.XtraLayout.LayoutControlGroup (DevExpress is not served): a group of layout items, drawn
// with a caption bar when GroupBordersVisible; hidden or collapsed (Expanded False) groups hide their controls,
// Enabled enables or greys them.
using DevExpress.Utils;

namespace DevExpress.XtraLayout
{
    public class LayoutControlGroup : BaseLayoutItem
    {
        private bool expanded = true;
        private bool enabled = true;

        public LayoutControlGroup()
        {
            Items = new LayoutItemCollection(this);
            Padding = new Utils.Padding(5, 5, 5, 5);
        }

        public LayoutItemCollection Items { get; }
        public bool GroupBordersVisible { get; set; } = true;
        public DefaultBoolean EnableIndentsWithoutBorders { get; set; }
        public bool ExpandButtonVisible { get; set; }
        public bool Expanded { get => expanded; set { expanded = value; OnChanged(); } }

        public bool Enabled
        {
            get => enabled;
            set
            {
                enabled = value;
                SetEnabled(this, value);
            }
        }

        private static void SetEnabled(BaseLayoutItem item, bool value)
        {
            if (item is LayoutControlItem li && li.Control != null) li.Control.Enabled = value;
            else if (item is LayoutControlGroup g) foreach (BaseLayoutItem child in g.Items) SetEnabled(child, value);
            else if (item is TabbedControlGroup t) foreach (BaseLayoutItem page in t.TabPages) SetEnabled(page, value);
        }
    }
}
