// Stand-in for DevExpress.XtraLayout.SizeConstraintsType and TextAlignModeItem (DevExpress is not served).
namespace DevExpress.XtraLayout
{
    public enum SizeConstraintsType { Default, SupportHorzAlignment, Custom }

    public enum TextAlignModeItem { UseParentOptions, AutoSize, CustomSize, AutoSizeInLayoutControl }
}
