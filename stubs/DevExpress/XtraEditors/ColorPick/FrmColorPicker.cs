// Stand-in for DevExpress.XtraEditors.ColorPick.Picker.FrmColorPicker (DevExpress is not served): a form
// whose ShowDialog lets the user pick SelectedColor in a Windows Forms ColorDialog.
using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors.ColorPick.Picker
{
    public class FrmColorPicker : Form
    {
        public FrmColorPicker(RepositoryItemColorPickEdit properties)
        {
            FormBorderStyle = FormBorderStyle.None;
            ShowInTaskbar = false;
            Size = new Size(1, 1);
        }

        public Color SelectedColor { get; set; }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            using (var dialog = new ColorDialog { Color = SelectedColor, FullOpen = true })
            {
                bool ok = dialog.ShowDialog(this) == DialogResult.OK;
                if (ok) SelectedColor = dialog.Color;
                DialogResult = ok ? DialogResult.OK : DialogResult.Cancel;
            }
        }
    }
}
