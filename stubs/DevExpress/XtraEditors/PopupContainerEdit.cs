// Stand-in for DevExpress.XtraEditors.PopupContainerEdit (DevExpress is not served): a PopupBaseEdit
// whose drop-down shows Properties.PopupControl.
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public class PopupContainerEdit : PopupBaseEdit
    {
        public PopupContainerEdit() : this(new RepositoryItemPopupContainerEdit()) { }

        protected internal PopupContainerEdit(RepositoryItemPopupContainerEdit properties) : base(properties) { }

        public new RepositoryItemPopupContainerEdit Properties => (RepositoryItemPopupContainerEdit)base.Properties;

        protected override ToolStripDropDown CreatePopup()
        {
            var p = new ToolStripDropDown { AutoSize = false, Padding = Padding.Empty };
            p.Resize += (s, e) => { if (p.Items.Count > 0) p.Items[0].Size = p.ClientSize; };
            return p;
        }

        protected override void PreparePopup(ToolStripDropDown p)
        {
            PopupContainerControl control = Properties.PopupControl;
            if (control == null) return;
            if (p.Items.Count == 0 || ((ToolStripControlHost)p.Items[0]).Control != control)
            {
                p.Items.Clear();
                control.Visible = true;
                p.Items.Add(new ToolStripControlHost(control) { AutoSize = false, ControlAlign = ContentAlignment.TopLeft, Margin = Padding.Empty, Padding = Padding.Empty });
            }
            Size size = Properties.PopupFormSize.IsEmpty ? control.Size : Properties.PopupFormSize;
            size = new Size(System.Math.Max(size.Width, Properties.PopupFormMinSize.Width), System.Math.Max(size.Height, Properties.PopupFormMinSize.Height));
            p.Size = size;
            p.Items[0].Size = p.ClientSize;
        }
    }
}
