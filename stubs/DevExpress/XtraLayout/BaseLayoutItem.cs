// Stand-in for DevExpress.XtraLayout.BaseLayoutItem (DevExpress is not served): a cell of a LayoutControl's tree
// (Location/Size inside its group); a Visibility change makes the LayoutControl show or hide the controls and lay
// them out again.
using System.ComponentModel;
using System.Drawing;
using DevExpress.XtraLayout.Utils;

namespace DevExpress.XtraLayout
{
    public abstract class BaseLayoutItem : Component, ISupportInitialize
    {
        private LayoutVisibility visibility;
        private string text = "";

        public string Name { get; set; } = "";
        public object Tag { get; set; }
        public Point Location { get; set; }
        public Size Size { get; set; }
        public Size MinSize { get; set; }
        public Size MaxSize { get; set; }
        public SizeConstraintsType SizeConstraintsType { get; set; }
        public Size TextSize { get; set; }
        public bool AllowHotTrack { get; set; }
        public Utils.Padding Padding { get; set; } = new Utils.Padding(2, 2, 2, 2);
        public virtual bool TextVisible { get; set; } = true;
        public string Text { get => text; set { text = value; OnChanged(); } }
        public LayoutVisibility Visibility { get => visibility; set { visibility = value; OnChanged(); } }

        /// <summary>The group or tabbed group holding this item.</summary>
        internal BaseLayoutItem ParentItem { get; set; }
        /// <summary>Set on the Root group only.</summary>
        internal LayoutControl Owner { get; set; }

        internal bool IsShown => Visibility == LayoutVisibility.Always || Visibility == LayoutVisibility.OnlyInRuntime;

        internal LayoutControl FindOwner()
        {
            BaseLayoutItem item = this;
            while (item.ParentItem != null) item = item.ParentItem;
            return item.Owner;
        }

        protected void OnChanged() => FindOwner()?.UpdateItems();

        public void BeginInit() { }

        public void EndInit() => OnChanged();
    }

    /// <summary>The items of a group (or the pages of a tabbed group); each learns its parent.</summary>
    public class LayoutItemCollection : System.Collections.ObjectModel.Collection<BaseLayoutItem>
    {
        private readonly BaseLayoutItem parent;

        internal LayoutItemCollection(BaseLayoutItem parent) { this.parent = parent; }

        public void AddRange(BaseLayoutItem[] items)
        {
            foreach (BaseLayoutItem item in items) Add(item);
        }

        protected override void InsertItem(int index, BaseLayoutItem item)
        {
            base.InsertItem(index, item);
            if (parent != null) item.ParentItem = parent;
        }
    }
}
