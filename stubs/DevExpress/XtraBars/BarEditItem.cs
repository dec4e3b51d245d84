// Stand-in for DevExpress.XtraBars.BarEditItem (DevExpress is not served): an editor (made from its Edit
// repository item) hosted in a menu or ribbon.
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars
{
    public class BarEditItem : BarItem
    {
        public RepositoryItem Edit { get; set; }
        public int EditHeight { get; set; }
        public int EditWidth { get; set; }
        public int CaptionToEditorIndent { get; set; }
        public int MinWidth { get; set; }
        public Size Size { get; set; }
        public BarItemAppearances ItemAppearance { get; } = new BarItemAppearances();

        protected override ToolStripItem CreateToolStripItemCore(BarItemLink link, bool inMenu)
        {
            Control editor = Edit?.CreateEditor();
            if (editor == null) return new ToolStripLabel();
            editor.Size = new Size(EditWidth > 0 ? EditWidth : 120, EditHeight > 0 ? EditHeight : editor.Height);
            return new ToolStripControlHost(editor) { AutoSize = false, Size = editor.Size };
        }

        protected override void UpdateToolStripItem(ToolStripItem t)
        {
            t.Enabled = Enabled && (t.Tag as Ribbon.RibbonPageGroup)?.Enabled != false;
            // Only the fallback label shows Caption; a hosted editor gets no caption here, while
            // DevExpress draws the caption beside the editor.
            if (t is ToolStripLabel) t.Text = Caption;
        }
    }

    /// <summary>Stand-in for DevExpress.XtraBars.BarItemAppearances: the item's looks per state.</summary>
    public class BarItemAppearances
    {
        public DevExpress.Utils.AppearanceObject Normal { get; } = new DevExpress.Utils.AppearanceObject();
    }
}
