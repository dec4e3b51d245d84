// Stand-in for DevExpress.XtraBars.BarCheckItem (DevExpress is not served): a check button; items sharing a
// GroupIndex other than 0 behave as radio buttons (checking one unchecks the others of its collection).
using System.Windows.Forms;

namespace DevExpress.XtraBars
{
    public class BarCheckItem : BarItem
    {
        private bool isChecked;

        public event ItemClickEventHandler CheckedChanged;

        public int GroupIndex { get; set; }
        public bool BindableChecked { get => Checked; set => Checked = value; }

        public bool Checked
        {
            get => isChecked;
            set
            {
                if (isChecked == value) return;
                isChecked = value;
                if (value && GroupIndex != 0 && Owner != null)
                    foreach (BarItem other in Owner)
                        if (other != this && other is BarCheckItem c && c.GroupIndex == GroupIndex) c.Checked = false;
                OnChanged();
                CheckedChanged?.Invoke(this, new ItemClickEventArgs(this, null));
            }
        }

        internal override void PerformClick(BarItemLink link)
        {
            if (!Enabled) return;
            Checked = GroupIndex != 0 || !Checked;
            base.PerformClick(link);
        }

        protected override void UpdateToolStripItem(ToolStripItem t)
        {
            base.UpdateToolStripItem(t);
            if (t is ToolStripMenuItem m) m.Checked = Checked;
            else if (t is ToolStripButton b) b.Checked = Checked;
        }
    }
}
