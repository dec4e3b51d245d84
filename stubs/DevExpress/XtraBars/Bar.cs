// Stand-in for DevExpress.XtraBars.Bar and BarDockStyle (DevExpress is not served): a toolbar's settings and
// links as the designer gives them (the project docks it nowhere, so it is not shown).
namespace DevExpress.XtraBars
{
    public enum BarDockStyle { None, Left, Top, Right, Bottom, Standalone }

    public class Bar
    {
        public Bar()
        {
            LinksPersistInfo = new LinksInfo(ItemLinks);
        }

        public string BarName { get; set; } = "";
        public string Text { get; set; } = "";
        public int DockCol { get; set; }
        public int DockRow { get; set; }
        public BarDockStyle DockStyle { get; set; }
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
        public LinksInfo LinksPersistInfo { get; }
    }
}
