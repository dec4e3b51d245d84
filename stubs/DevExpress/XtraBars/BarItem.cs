// Stand-in for DevExpress.XtraBars.BarItem (DevExpress is not served): a command shown through its links in a
// ribbon, a sub-menu or a popup menu as a Windows Forms ToolStrip item that follows later Caption/Enabled changes.
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.XtraBars
{
    public class BarItem : Component
    {
        private string caption = "";
        private bool enabled = true;

        /// <summary>Raised when something the shown ToolStrip items display changes.</summary>
        internal event EventHandler Changed;
        /// <summary>Raised when the item is removed from its manager: its links go too.</summary>
        internal event EventHandler Deleted;

        public event ItemClickEventHandler ItemClick;

        public string Name { get; set; } = "";
        public int Id { get; set; }
        public object Tag { get; set; }
        public BarItemImageOptions ImageOptions { get; } = new BarItemImageOptions();
        public BarShortcut ItemShortcut { get; set; }
        public string Caption { get => caption; set { caption = value; OnChanged(); } }
        public bool Enabled { get => enabled; set { enabled = value; OnChanged(); } }

        /// <summary>The manager's or ribbon's item collection this item belongs to (check groups look there).</summary>
        internal BarItems Owner { get; set; }

        protected void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);

        internal void OnDeleted() => Deleted?.Invoke(this, EventArgs.Empty);

        /// <summary>What a user's click does: raises ItemClick.</summary>
        internal virtual void PerformClick(BarItemLink link)
        {
            if (Enabled) ItemClick?.Invoke(this, new ItemClickEventArgs(this, link));
        }

        /// <summary>A ToolStrip item for a link of this item (a menu entry or a ribbon button) kept in step with it.</summary>
        internal ToolStripItem CreateToolStripItem(BarItemLink link, bool inMenu, object group = null)
        {
            ToolStripItem t = CreateToolStripItemCore(link, inMenu);
            t.Tag = group;
            EventHandler update = (s, e) => UpdateToolStripItem(t);
            Changed += update;
            t.Disposed += (s, e) => Changed -= update;
            UpdateToolStripItem(t);
            return t;
        }

        protected virtual ToolStripItem CreateToolStripItemCore(BarItemLink link, bool inMenu)
        {
            ToolStripItem t = inMenu ? (ToolStripItem)new ToolStripMenuItem() : new ToolStripButton();
            t.Click += (s, e) => PerformClick(link);
            return t;
        }

        protected virtual void UpdateToolStripItem(ToolStripItem t)
        {
            t.Text = Caption;
            t.Enabled = Enabled && (t.Tag as Ribbon.RibbonPageGroup)?.Enabled != false;
            t.Image = ImageOptions.Image;
            if (!(t is ToolStripMenuItem)) t.TextImageRelation = TextImageRelation.ImageAboveText;
            if (t is ToolStripMenuItem m && ItemShortcut != null) m.ShortcutKeyDisplayString = new KeysConverter().ConvertToString(ItemShortcut.Key);
        }

        /// <summary>Replaces the items of a ToolStrip (or drop-down) with those of the links, a separator before each group.</summary>
        internal static void FillToolStrip(ToolStripItemCollection target, BarItemLinkCollection links, bool inMenu)
        {
            for (int i = target.Count - 1; i >= 0; i--) target[i].Dispose();
            target.Clear();
            foreach (BarItemLink link in links)
            {
                if (link.BeginGroup && target.Count > 0) target.Add(new ToolStripSeparator());
                target.Add(link.Item.CreateToolStripItem(link, inMenu));
            }
        }
    }

    /// <summary>Stand-in for DevExpress.XtraBars.BarItemImageOptions: the glyph of a bar item or ribbon page.</summary>
    public class BarItemImageOptions
    {
        public System.Drawing.Image Image { get; set; }
        public DevExpress.Utils.Svg.SvgImage SvgImage { get; set; }
        public System.Drawing.Size SvgImageSize { get; set; }
        public DevExpress.Utils.DefaultBoolean AllowGlyphSkinning { get; set; }
        public int ImageToTextIndent { get; set; }
    }

    /// <summary>Stand-in for DevExpress.XtraBars.BarShortcut: the key that runs an item.</summary>
    public class BarShortcut
    {
        public BarShortcut(Keys key) { Key = key; }

        public Keys Key { get; }
    }
}
