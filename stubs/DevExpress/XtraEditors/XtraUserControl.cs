// Stand-in for DevExpress.XtraEditors.XtraUserControl (DevExpress is not served): a UserControl whose
// Appearance font applies to the control.
using System;
using DevExpress.Utils;

namespace DevExpress.XtraEditors
{
    public class XtraUserControl : System.Windows.Forms.UserControl
    {
        public AppearanceObject Appearance { get; } = new AppearanceObject();

        protected override void OnCreateControl()
        {
            EditorHelper.ApplyAppearance(this, Appearance);
            base.OnCreateControl();
        }
    }
}
