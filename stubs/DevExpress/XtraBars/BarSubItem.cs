// Stand-in for DevExpress.XtraBars.BarSubItem (DevExpress is not served): a drop-down of item links, built from
// its ItemLinks each time it opens (Popup is raised first).
using System;
using System.Windows.Forms;

namespace DevExpress.XtraBars
{
    public class BarSubItem : BarItem
    {
        public BarSubItem()
        {
            LinksPersistInfo = new LinksInfo(ItemLinks);
        }

        public event EventHandler Popup;

        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
        public LinksInfo LinksPersistInfo { get; }
        public DevExpress.Utils.DefaultBoolean ShowNavigationHeader { get; set; }

        public BarItemLink AddItem(BarItem item) => ItemLinks.Add(item);

        internal override void PerformClick(BarItemLink link) { }

        protected override ToolStripItem CreateToolStripItemCore(BarItemLink link, bool inMenu)
        {
            ToolStripDropDownItem t = inMenu ? (ToolStripDropDownItem)new ToolStripMenuItem() : new ToolStripDropDownButton();
            FillToolStrip(t.DropDownItems, ItemLinks, true);
            t.DropDownOpening += (s, e) =>
            {
                Popup?.Invoke(this, EventArgs.Empty);
                FillToolStrip(t.DropDownItems, ItemLinks, true);
            };
            return t;
        }
    }
}
