// Stand-in for DevExpress.XtraEditors.LabelControl (DevExpress is not served): a Label that sizes itself
// by AutoSizeMode (Horizontal: to its text; Vertical: wraps at its width and takes the height it needs;
// None: keeps its size) and shows its Appearance's switched-on font, colours and alignment.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraEditors
{
    public class LabelControl : Label, ISupportInitialize
    {
        private LabelAutoSizeMode autoSizeMode;

        public LabelControl()
        {
            AutoSize = true;
        }

        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public object StyleController { get; set; }
        /// <summary>
        /// In this stub LineVisible is only kept and no line is drawn, whereas DevExpress draws a
        /// line beside the label's text when it is set.
        /// </summary>
        public bool LineVisible { get; set; }

        public new LabelAutoSizeMode AutoSizeMode
        {
            get => autoSizeMode;
            set
            {
                autoSizeMode = value;
                AutoSize = value == LabelAutoSizeMode.Default || value == LabelAutoSizeMode.Horizontal;
                FitHeight();
            }
        }

        private void FitHeight()
        {
            if (autoSizeMode != LabelAutoSizeMode.Vertical || Width <= 0) return;
            int h = TextRenderer.MeasureText(Text, Font, new Size(Width, int.MaxValue), TextFormatFlags.WordBreak).Height;
            if (h != Height) Height = h;
        }

        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); FitHeight(); }
        protected override void OnFontChanged(EventArgs e) { base.OnFontChanged(e); FitHeight(); }
        protected override void OnSizeChanged(EventArgs e) { base.OnSizeChanged(e); FitHeight(); }

        protected override void OnPaint(PaintEventArgs e)
        {
            EditorHelper.ApplyAppearance(this, Appearance);
            if (Appearance.Options.UseTextOptions)
            {
                ContentAlignment a = Appearance.TextOptions.HAlignment == HorzAlignment.Far ? ContentAlignment.TopRight
                    : Appearance.TextOptions.HAlignment == HorzAlignment.Center ? ContentAlignment.TopCenter : ContentAlignment.TopLeft;
                if (TextAlign != a) TextAlign = a;
            }
            base.OnPaint(e);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
