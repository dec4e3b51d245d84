// Stand-in for DevExpress.XtraEditors.ColorPickEdit (DevExpress is not served): a ButtonEdit that shows
// its Color as its background; its Combo button opens a ColorDialog.
using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public class ColorPickEdit : ButtonEdit
    {
        private Color color = Color.Empty;

        public ColorPickEdit() : this(new RepositoryItemColorPickEdit()) { }

        protected internal ColorPickEdit(RepositoryItemColorPickEdit properties) : base(properties)
        {
            ReadOnly = true;
            ShowColor();
        }

        public new RepositoryItemColorPickEdit Properties => (RepositoryItemColorPickEdit)base.Properties;

        public event EventHandler ColorChanged;

        public Color Color
        {
            get => color;
            set
            {
                if (value == color) return;
                color = value;
                ShowColor();
                ColorChanged?.Invoke(this, EventArgs.Empty);
                RaiseEditValueChanged();
            }
        }

        public override object EditValue
        {
            get => color;
            set => Color = value is Color c ? c : Color.Empty;
        }

        private void ShowColor()
        {
            settingText = true;
            try
            {
                Text = color.IsEmpty ? "" : color.A == 0 ? "Transparent" : color.IsNamedColor ? color.Name : $"{color.R}, {color.G}, {color.B}";
                // The whole editor takes the colour as its background, where DevExpress shows a
                // small swatch beside the text.
                BackColor = color.A == 255 ? color : SystemColors.Window;
                ForeColor = color.A == 255 && color.GetBrightness() < 0.5f ? Color.White : Color.Black;
            }
            finally { settingText = false; }
        }

        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            ReadOnly = true;
            ShowColor();
        }

        protected override void OnButtonClick(ButtonPressedEventArgs e)
        {
            if (e.Button.Kind == ButtonPredefines.Combo) PickColor();
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (e.Button == MouseButtons.Left) { userInput++; try { PickColor(); } finally { userInput--; } }
        }

        /// <summary>
        /// This opens the Windows ColorDialog, unlike the DevExpress ColorPickEdit, whose drop-down
        /// shows a palette popup.
        /// </summary>
        private void PickColor()
        {
            using (var dialog = new ColorDialog { Color = color, FullOpen = true })
                if (dialog.ShowDialog(FindForm()) == DialogResult.OK) Color = dialog.Color;
        }
    }
}
