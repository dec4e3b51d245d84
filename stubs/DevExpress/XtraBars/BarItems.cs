// Stand-in for DevExpress.XtraBars.BarItems (DevExpress is not served): the items of a bar manager or ribbon;
// Remove also drops the item's links.
using System.Collections.ObjectModel;

namespace DevExpress.XtraBars
{
    public class BarItems : Collection<BarItem>
    {
        public void AddRange(BarItem[] items)
        {
            foreach (BarItem item in items) Add(item);
        }

        protected override void InsertItem(int index, BarItem item)
        {
            base.InsertItem(index, item);
            item.Owner = this;
        }

        public new bool Remove(BarItem item)
        {
            item?.OnDeleted();
            return base.Remove(item);
        }
    }
}
