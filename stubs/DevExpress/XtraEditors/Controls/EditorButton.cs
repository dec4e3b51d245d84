// Stand-in for DevExpress.XtraEditors.Controls.EditorButton (DevExpress is not served): one button of an
// editor's Properties.Buttons, shown by the editor as a small clickable button.
using DevExpress.Utils;

namespace DevExpress.XtraEditors.Controls
{
    public class EditorButton
    {
        public EditorButton() : this(ButtonPredefines.Default) { }

        public EditorButton(ButtonPredefines kind) { Kind = kind; }

        /// <summary>
        /// This stub drops the shortcut, the hovered, pressed and disabled appearances, the super
        /// tip and the tool-tip anchor, which DevExpress keeps on the button.
        /// </summary>
        public EditorButton(ButtonPredefines kind, string caption, int width, bool enabled, bool visible, bool isLeft,
            EditorButtonImageOptions imageOptions, KeyShortcut shortcut, SerializableAppearanceObject appearance,
            SerializableAppearanceObject appearanceHovered, SerializableAppearanceObject appearancePressed,
            SerializableAppearanceObject appearanceDisabled, string toolTip, object tag, SuperToolTip superTip,
            ToolTipAnchor toolTipAnchor)
        {
            Kind = kind; Caption = caption; Width = width; Enabled = enabled; Visible = visible; IsLeft = isLeft;
            ImageOptions = imageOptions ?? new EditorButtonImageOptions();
            Appearance = appearance ?? new SerializableAppearanceObject();
            ToolTip = toolTip; Tag = tag;
        }

        public ButtonPredefines Kind { get; set; }
        public string Caption { get; set; } = "";
        public int Width { get; set; } = -1;
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public bool IsLeft { get; set; }
        public string ToolTip { get; set; } = "";
        public object Tag { get; set; }
        public EditorButtonImageOptions ImageOptions { get; private set; } = new EditorButtonImageOptions();
        public SerializableAppearanceObject Appearance { get; private set; } = new SerializableAppearanceObject();

        internal EditorButtonCollection Collection { get; set; }

        /// <summary>The button's position in its editor's Buttons (-1 when in none).</summary>
        public int Index => Collection == null ? -1 : Collection.IndexOf(this);
    }
}
