// Stand-in for DevExpress.XtraEditors.Repository.RepositoryItemColorPickEdit (DevExpress is not served):
// the Properties of a ColorPickEdit.
using System.Drawing;
using DevExpress.Utils;

namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemColorPickEdit : RepositoryItemButtonEdit
    {
        public Color AutomaticColor { get; set; } = Color.Black;
        public HorzAlignment ColorAlignment { get; set; }
        public ColorDialogOptions ColorDialogOptions { get; } = new ColorDialogOptions();

        public override System.Windows.Forms.Control CreateEditor() => new ColorPickEdit(this);
    }

    /// <summary>Options of the colour dialog of a ColorPickEdit.</summary>
    public class ColorDialogOptions
    {
        public bool AllowTransparency { get; set; } = true;
    }
}
