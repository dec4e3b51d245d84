// Stand-ins for enums of DevExpress.XtraEditors.Controls (DevExpress is not served): only the values the project uses.
namespace DevExpress.XtraEditors.Controls
{
    public enum BorderStyles { Default, NoBorder }

    public enum ButtonPredefines { Default, Close, Combo, Down, Glyph, Right }

    public enum CameraMenuItemVisibility { Auto }

    public enum CheckBoxStyle { Default, Radio }

    public enum EditValueChangedFiringMode { Default, Buffered }

    public enum PaintStyles { Default, Light }

    public enum PictureSizeMode { Clip, Stretch, Zoom }

    public enum TextEditStyles { Standard, DisableTextEditor, HideTextEditor }
}
