// Stand-in for DevExpress.XtraEditors.ButtonEdit (DevExpress is not served): a TextEdit that shows its
// Properties.Buttons as small buttons beside its text and reports their clicks through ButtonClick.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public class ButtonEdit : TextEdit
    {
        private readonly List<Button> shownButtons = new List<Button>();
        private ToolTip toolTip;

        public ButtonEdit() : this(new RepositoryItemButtonEdit()) { }

        protected internal ButtonEdit(RepositoryItemButtonEdit properties) : base(properties) { }

        public new RepositoryItemButtonEdit Properties => (RepositoryItemButtonEdit)base.Properties;

        public event EventHandler<ButtonPressedEventArgs> ButtonClick;

        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            if (Properties.TextEditStyle != TextEditStyles.Standard)
            {
                ReadOnly = true;
                BackColor = SystemColors.Window;
            }
            ShowButtons();
        }

        /// <summary>
        /// Each editor button becomes a flat Windows Forms Button docked at one edge, not a skinned
        /// button drawn inside the editor as in DevExpress.
        /// </summary>
        private void ShowButtons()
        {
            foreach (Button b in shownButtons) { Controls.Remove(b); b.Dispose(); }
            shownButtons.Clear();
            foreach (EditorButton eb in Properties.Buttons)
            {
                if (!eb.Visible) continue;
                EditorButton button = eb;
                Image image = eb.ImageOptions.Image;
                string text = image != null ? "" : ButtonText(eb);
                int width = eb.Width > 0 ? eb.Width : 18;
                if (text.Length > 1) width = Math.Max(width, TextRenderer.MeasureText(text, Font).Width + 6);
                var b = new Button
                {
                    Dock = eb.IsLeft ? DockStyle.Left : DockStyle.Right, Width = width, Text = text, Image = image,
                    Enabled = eb.Enabled, TabStop = false, FlatStyle = FlatStyle.Flat, Cursor = Cursors.Default,
                    Padding = Padding.Empty, Margin = Padding.Empty
                };
                if (!eb.Appearance.ForeColor.IsEmpty) b.ForeColor = eb.Appearance.ForeColor;
                b.BackColor = SystemColors.Control;
                b.FlatAppearance.BorderColor = SystemColors.ControlDark;
                b.Click += (s, e) => PerformButtonClick(button);
                if (!string.IsNullOrEmpty(eb.ToolTip)) (toolTip ?? (toolTip = new ToolTip())).SetToolTip(b, eb.ToolTip);
                Controls.Add(b);
                shownButtons.Add(b);
            }
        }

        private static string ButtonText(EditorButton eb)
        {
            // Predefined kinds show here as text characters, where DevExpress draws skin glyphs.
            switch (eb.Kind)
            {
                case ButtonPredefines.Combo:
                case ButtonPredefines.Down: return "\u25BE";
                case ButtonPredefines.Close: return "\u00D7";
                case ButtonPredefines.Right: return "\u25B8";
                default: return string.IsNullOrEmpty(eb.Caption) ? "\u2026" : eb.Caption;
            }
        }

        /// <summary>Reports a click of the given button, as a user's click does.</summary>
        public void PerformButtonClick(EditorButton button)
        {
            userInput++;
            try
            {
                var e = new ButtonPressedEventArgs(button);
                OnButtonClick(e);
                ButtonClick?.Invoke(this, e);
                Properties.RaiseButtonClick(this, e);
            }
            finally { userInput--; }
        }

        protected virtual void OnButtonClick(ButtonPressedEventArgs e) { }
    }
}
