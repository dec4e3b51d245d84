// Stand-in for DevExpress.XtraBars.Navigation.NavigationFrame (DevExpress is not served): a panel that shows only
// its selected page (SelectedPage / SelectedPageIndex), filling it.
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraBars.Navigation
{
    public class NavigationFrame : Panel, ISupportInitialize
    {
        private NavigationPageBase selectedPage;

        public NavigationFrame() { Pages = new PageCollection(this); }

        public PageCollection Pages { get; }
        /// <summary>
        /// Only stored. This stub switches pages at once, unlike the DevExpress NavigationFrame,
        /// which can animate the change of page.
        /// </summary>
        public DefaultBoolean AllowTransitionAnimation { get; set; }

        public NavigationPageBase SelectedPage
        {
            get => selectedPage;
            set { selectedPage = value; ShowSelected(); }
        }

        public int SelectedPageIndex
        {
            get => Pages.IndexOf(selectedPage);
            set => SelectedPage = value >= 0 && value < Pages.Count ? Pages[value] : null;
        }

        internal void ShowSelected()
        {
            foreach (NavigationPageBase page in Pages)
            {
                page.Dock = DockStyle.Fill;
                page.Visible = page == selectedPage;
            }
        }

        public void BeginInit() { }

        public void EndInit() => ShowSelected();

        public class PageCollection : List<NavigationPageBase>
        {
            private readonly NavigationFrame frame;

            internal PageCollection(NavigationFrame frame) { this.frame = frame; }

            public new void AddRange(IEnumerable<NavigationPageBase> pages)
            {
                base.AddRange(pages);
                frame.ShowSelected();
            }
        }
    }
}
