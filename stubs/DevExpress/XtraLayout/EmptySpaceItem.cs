// Stand-in for DevExpress.XtraLayout.EmptySpaceItem and SplitterItem (DevExpress is not served): blank cells of a
// layout (the splitter is not draggable in the stand-in).
namespace DevExpress.XtraLayout
{
    public class EmptySpaceItem : BaseLayoutItem
    {
        public override bool TextVisible { get; set; }
    }

    public class SplitterItem : BaseLayoutItem
    {
        public override bool TextVisible { get; set; }
        public DevExpress.Utils.DefaultBoolean ShowSplitGlyph { get; set; }
    }
}
