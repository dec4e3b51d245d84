// Stand-in for DevExpress.XtraBars.BarItemLink, BarItemLinkCollection, LinkPersistInfo and LinksInfo (DevExpress
// is not served): the places an item is shown (a ribbon group, a sub-menu, a popup menu), in order.
using System;
using System.Collections.ObjectModel;

namespace DevExpress.XtraBars
{
    public class BarItemLink
    {
        internal BarItemLink(BarItem item, bool beginGroup)
        {
            Item = item;
            BeginGroup = beginGroup;
        }

        public BarItem Item { get; }
        public bool BeginGroup { get; set; }
    }

    public class BarItemLinkCollection : Collection<BarItemLink>
    {
        /// <summary>Raised when links are added or removed.</summary>
        internal event EventHandler Changed;

        public BarItemLink Add(BarItem item) => Add(item, false);

        public BarItemLink Add(BarItem item, bool beginGroup)
        {
            var link = new BarItemLink(item, beginGroup);
            Add(link);
            return link;
        }

        public BarItemLink Add(BarItem item, bool beginGroup, string keyTip, string dropDownKeyTip, bool flag1, bool flag2) => Add(item, beginGroup);

        protected override void InsertItem(int index, BarItemLink link)
        {
            base.InsertItem(index, link);
            link.Item.Deleted += OnItemDeleted;
            Changed?.Invoke(this, EventArgs.Empty);
        }

        protected override void RemoveItem(int index)
        {
            this[index].Item.Deleted -= OnItemDeleted;
            base.RemoveItem(index);
            Changed?.Invoke(this, EventArgs.Empty);
        }

        private void OnItemDeleted(object sender, EventArgs e)
        {
            for (int i = Count - 1; i >= 0; i--)
                if (this[i].Item == sender) RemoveAt(i);
        }
    }

    public class LinkPersistInfo
    {
        public LinkPersistInfo(BarItem item) : this(item, false) { }

        public LinkPersistInfo(BarItem item, bool beginGroup)
        {
            Item = item;
            BeginGroup = beginGroup;
        }

        public BarItem Item { get; }
        public bool BeginGroup { get; }
    }

    /// <summary>The designer's list of links: each one added becomes a link of the owner.</summary>
    public class LinksInfo
    {
        private readonly BarItemLinkCollection links;

        internal LinksInfo(BarItemLinkCollection links) { this.links = links; }

        public void AddRange(LinkPersistInfo[] infos)
        {
            foreach (LinkPersistInfo info in infos) links.Add(info.Item, info.BeginGroup);
        }
    }
}
