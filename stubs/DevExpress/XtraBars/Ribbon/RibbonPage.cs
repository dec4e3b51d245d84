// Stand-in for DevExpress.XtraBars.Ribbon.RibbonPage (DevExpress is not served): a ribbon tab and its groups.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;

namespace DevExpress.XtraBars.Ribbon
{
    public class RibbonPage : Component
    {
        public RibbonPage() { Groups = new RibbonPageGroupCollection(this); }

        /// <summary>Raised when the page or one of its groups changes what the ribbon shows.</summary>
        internal event EventHandler Changed;

        public string Name { get; set; } = "";
        public string Text { get; set; } = "";
        public BarItemImageOptions ImageOptions { get; } = new BarItemImageOptions();
        public RibbonPageGroupCollection Groups { get; }

        internal void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
    }

    public class RibbonPageGroupCollection : Collection<RibbonPageGroup>
    {
        private readonly RibbonPage page;

        internal RibbonPageGroupCollection(RibbonPage page) { this.page = page; }

        public void AddRange(RibbonPageGroup[] groups)
        {
            foreach (RibbonPageGroup group in groups) Add(group);
        }

        protected override void InsertItem(int index, RibbonPageGroup group)
        {
            base.InsertItem(index, group);
            group.Changed += (s, e) => page.OnChanged();
            page.OnChanged();
        }
    }
}
