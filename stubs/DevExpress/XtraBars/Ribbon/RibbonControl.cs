// Stand-in for DevExpress.XtraBars.Ribbon.RibbonControl and RibbonControlStyle (DevExpress is not served): a strip
// of page tabs (the pages added to Pages) over a ToolStrip holding the selected page's visible groups' item links
// as buttons; Caption/Enabled/Checked changes show at once, group changes on the next rebuild.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars.Ribbon
{
    public enum RibbonControlStyle { Default, Office2007, Office2010, Office2013, Office2019, OfficeUniversal }

    public class RibbonControl : Control, ISupportInitialize
    {
        private readonly ToolStrip tabs = new ToolStrip { Dock = DockStyle.Top, GripStyle = ToolStripGripStyle.Hidden };
        private readonly ToolStrip body = new ToolStrip { Dock = DockStyle.Fill, GripStyle = ToolStripGripStyle.Hidden, ImageScalingSize = new Size(32, 32) };
        private RibbonPage selectedPage;
        private bool rebuildPending;
        private int initCount;

        public RibbonControl()
        {
            Dock = DockStyle.Top;
            Controls.Add(body);
            Controls.Add(tabs);
            Pages = new RibbonPageCollection(this);
            Items.Add(ExpandCollapseItem);
            Items.Add(SearchEditItem);
        }

        public RibbonPageCollection Pages { get; }
        public BarItems Items { get; } = new BarItems();
        public List<RepositoryItem> RepositoryItems { get; } = new List<RepositoryItem>();
        public BarButtonItem ExpandCollapseItem { get; } = new BarButtonItem();
        public BarEditItem SearchEditItem { get; } = new BarEditItem();
        public int MaxItemId { get; set; }
        /// <summary>
        /// Only stored. Every style looks the same in this stub, unlike DevExpress, where the style
        /// changes how the ribbon is drawn.
        /// </summary>
        public RibbonControlStyle RibbonStyle { get; set; }
        public DefaultBoolean ShowApplicationButton { get; set; }
        public DefaultBoolean ShowDisplayOptionsMenuButton { get; set; }
        public DefaultBoolean AllowContentChangeAnimation { get; set; }
        /// <summary>
        /// Only stored. This stub's ribbon cannot be minimized, unlike the DevExpress ribbon, which
        /// users can collapse to its tabs.
        /// </summary>
        public bool AllowMinimizeRibbon { get; set; }

        public void BeginInit() => initCount++;

        public void EndInit()
        {
            if (initCount > 0) initCount--;
            RequestRebuild();
        }

        /// <summary>Rebuilds the tabs and buttons once the current event is over, unless the ribbon is disposed by then.</summary>
        internal void RequestRebuild()
        {
            if (initCount > 0 || rebuildPending || !IsHandleCreated) return;
            rebuildPending = true;
            BeginInvoke((Action)(() => { if (!IsDisposed) Rebuild(); }));
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            Rebuild();
        }

        private void Rebuild()
        {
            rebuildPending = false;
            if (!Pages.Contains(selectedPage)) selectedPage = Pages.Count > 0 ? Pages[0] : null;
            for (int i = tabs.Items.Count - 1; i >= 0; i--) tabs.Items[i].Dispose();
            tabs.Items.Clear();
            foreach (RibbonPage page in Pages)
            {
                RibbonPage p = page;
                var tab = new ToolStripButton(p.Text, p.ImageOptions.Image) { Checked = p == selectedPage };
                tab.Click += (s, e) => { selectedPage = p; RequestRebuild(); };
                tabs.Items.Add(tab);
            }
            for (int i = body.Items.Count - 1; i >= 0; i--) body.Items[i].Dispose();
            body.Items.Clear();
            if (selectedPage == null) return;
            // Each group shows as a run of buttons split off by separators, with no group caption,
            // unlike the DevExpress ribbon, which titles each group with its Text.
            foreach (RibbonPageGroup group in selectedPage.Groups)
            {
                if (!group.Visible) continue;
                if (body.Items.Count > 0) body.Items.Add(new ToolStripSeparator());
                foreach (BarItemLink link in group.ItemLinks)
                {
                    if (link.BeginGroup && link != group.ItemLinks[0]) body.Items.Add(new ToolStripSeparator());
                    body.Items.Add(link.Item.CreateToolStripItem(link, false, group));
                }
            }
        }
    }

    public class RibbonPageCollection : Collection<RibbonPage>
    {
        private readonly RibbonControl ribbon;

        internal RibbonPageCollection(RibbonControl ribbon) { this.ribbon = ribbon; }

        public void AddRange(RibbonPage[] pages)
        {
            foreach (RibbonPage page in pages) Add(page);
        }

        protected override void InsertItem(int index, RibbonPage page)
        {
            base.InsertItem(index, page);
            page.Changed += (s, e) => ribbon.RequestRebuild();
            ribbon.RequestRebuild();
        }
    }
}
