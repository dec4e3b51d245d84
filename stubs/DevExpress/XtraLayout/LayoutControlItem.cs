// Stand-in for DevExpress.XtraLayout.LayoutControlItem (DevExpress is not served): an item holding one control of
// the LayoutControl; Visibility / ContentVisible show and hide that control, Text is drawn beside it when TextVisible.
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraLayout
{
    public class LayoutControlItem : BaseLayoutItem
    {
        private Control control;
        private bool contentVisible = true;

        public Control Control { get => control; set { control = value; OnChanged(); } }
        public bool ContentVisible { get => contentVisible; set { contentVisible = value; OnChanged(); } }
        public VertAlignment ContentVertAlignment { get; set; }
        public TextAlignModeItem TextAlignMode { get; set; }
        public Locations TextLocation { get; set; }
        public int TextToControlDistance { get; set; } = 5;
    }
}
