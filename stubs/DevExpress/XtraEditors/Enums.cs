// Stand-ins for enums of DevExpress.XtraEditors (DevExpress is not served): only the values the project uses.
namespace DevExpress.XtraEditors
{
    public enum ImageLocation { Default, MiddleCenter, MiddleLeft, TopCenter }

    public enum LabelAutoSizeMode { Default, None, Horizontal, Vertical }

    public enum PopupWidthMode { Default }
}
