// Stand-in for DevExpress.XtraEditors.CheckButton (DevExpress is not served): a CheckBox drawn as a
// toggle button, with ImageOptions and an Appearance whose switched-on font and colours it shows.
using System.ComponentModel;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraEditors
{
    public class CheckButton : CheckBox, ISupportInitialize
    {
        public CheckButton()
        {
            base.Appearance = System.Windows.Forms.Appearance.Button;
            TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            ImageOptions = new ButtonImageOptions(this);
        }

        public new AppearanceObject Appearance { get; } = new AppearanceObject();
        public ButtonImageOptions ImageOptions { get; }
        public object StyleController { get; set; }

        protected override void OnPaint(PaintEventArgs e)
        {
            EditorHelper.ApplyAppearance(this, Appearance);
            base.OnPaint(e);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
