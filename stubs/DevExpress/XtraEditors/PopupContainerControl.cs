// Stand-in for DevExpress.XtraEditors.PopupContainerControl (DevExpress is not served): the panel a
// PopupContainerEdit shows in its drop-down; hidden until then.
using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    public class PopupContainerControl : Panel, ISupportInitialize
    {
        public PopupContainerControl()
        {
            Visible = false;
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
