// Stand-in for DevExpress.XtraEditors.SimpleButton (DevExpress is not served): a Button with
// ImageOptions and an Appearance whose switched-on font and colours it shows.
using System.ComponentModel;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors
{
    public class SimpleButton : Button, ISupportInitialize
    {
        public SimpleButton()
        {
            ImageOptions = new ButtonImageOptions(this);
        }

        public new AppearanceObject Appearance { get; } = new AppearanceObject();
        public ButtonImageOptions ImageOptions { get; }
        public PaintStyles PaintStyle { get; set; }
        public DefaultBoolean ShowFocusRectangle { get; set; }
        public bool AllowFocus { get; set; } = true;
        public object StyleController { get; set; }
        public SuperToolTip SuperTip { get; set; }

        protected override void OnPaint(PaintEventArgs e)
        {
            EditorHelper.ApplyAppearance(this, Appearance);
            base.OnPaint(e);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
