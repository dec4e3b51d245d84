// Stand-in for DevExpress.XtraLayout.TabbedControlGroup (DevExpress is not served): groups shown one at a time under
// a row of tabs the LayoutControl draws; clicking a tab selects its page.
namespace DevExpress.XtraLayout
{
    public class TabbedControlGroup : BaseLayoutItem
    {
        private LayoutControlGroup selectedTabPage;

        public TabbedControlGroup() { TabPages = new LayoutItemCollection(this); }

        public LayoutItemCollection TabPages { get; }

        public LayoutControlGroup SelectedTabPage
        {
            get => selectedTabPage;
            set { selectedTabPage = value; OnChanged(); }
        }
    }
}
