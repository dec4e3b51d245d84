// Stand-in for DevExpress.XtraEditors.Mask.MaskProperties (DevExpress is not served): keeps the edit mask
// a designer sets (masks are not applied).
namespace DevExpress.XtraEditors.Mask
{
    public class MaskProperties
    {
        public string EditMask { get; set; } = "";
    }
}
