// Stand-in for DevExpress.XtraBars.PopupMenu (DevExpress is not served): ShowPopup raises BeforePopup and, unless
// cancelled, shows the ItemLinks as a Windows Forms context menu at the point.
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraBars
{
    public class PopupMenu : Component, ISupportInitialize
    {
        private ContextMenuStrip menu;

        public PopupMenu() { LinksPersistInfo = new LinksInfo(ItemLinks); }

        public PopupMenu(IContainer container) : this() { container?.Add(this); }

        public event CancelEventHandler BeforePopup;

        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
        public LinksInfo LinksPersistInfo { get; }
        public BarManager Manager { get; set; }
        public RibbonControl Ribbon { get; set; }
        public string MenuCaption { get; set; } = "";
        public string Name { get; set; } = "";
        public int MinWidth { get; set; }

        public void ShowPopup(Point point)
        {
            var e = new CancelEventArgs();
            BeforePopup?.Invoke(this, e);
            if (e.Cancel) return;
            HidePopup();
            menu?.Dispose();
            // This is a plain ContextMenuStrip, so this stub draws no DevExpress skin and no menu
            // caption, and it only stores Manager and Ribbon.
            menu = new ContextMenuStrip { MinimumSize = new Size(MinWidth, 0) };
            BarItem.FillToolStrip(menu.Items, ItemLinks, true);
            menu.Show(point);
        }

        public void HidePopup()
        {
            if (menu != null && menu.Visible) menu.Close();
        }

        public void BeginInit() { }

        public void EndInit() { }

        protected override void Dispose(bool disposing)
        {
            if (disposing) menu?.Dispose();
            base.Dispose(disposing);
        }
    }
}
