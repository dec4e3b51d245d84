// Stand-in for DevExpress.XtraBars.Ribbon.RibbonPageGroup (DevExpress is not served): a group of item links on a
// ribbon page; Visible hides the group's buttons, Enabled greys them.
using System;
using System.ComponentModel;

namespace DevExpress.XtraBars.Ribbon
{
    public class RibbonPageGroup : Component
    {
        private bool visible = true;
        private bool enabled = true;

        public RibbonPageGroup() { ItemLinks.Changed += (s, e) => OnChanged(); }

        internal event EventHandler Changed;

        public string Name { get; set; } = "";
        public string Text { get; set; } = "";
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
        public bool Visible { get => visible; set { visible = value; OnChanged(); } }
        public bool Enabled { get => enabled; set { enabled = value; OnChanged(); } }

        private void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
    }
}
