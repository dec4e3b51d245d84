// Stand-in for DevExpress.XtraEditors.Mask.RegExpMaskManager (DevExpress is not served): only named as a
// mask manager type in MaskSettings; masks are not applied.
namespace DevExpress.XtraEditors.Mask
{
    public class RegExpMaskManager
    {
    }
}
