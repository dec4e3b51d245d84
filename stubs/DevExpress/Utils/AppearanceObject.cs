// Stand-in for DevExpress.Utils.AppearanceObject (DevExpress is not served): colours, font and text options
// a designer sets on a control; Changed lets the owning control apply them.
using System;
using System.Drawing;

namespace DevExpress.Utils
{
    public class AppearanceObject
    {
        private Color _backColor = Color.Empty;
        private Color _foreColor = Color.Empty;
        private Font _font;

        public AppearanceObject()
        {
            Options = new AppearanceOptions();
            TextOptions = new TextOptions();
        }

        public event EventHandler Changed;

        public Color BackColor
        {
            get => _backColor;
            set { _backColor = value; Options.UseBackColor = true; OnChanged(); }
        }

        public Color ForeColor
        {
            get => _foreColor;
            set { _foreColor = value; Options.UseForeColor = true; OnChanged(); }
        }

        public Font Font
        {
            get => _font;
            set { _font = value; Options.UseFont = true; OnChanged(); }
        }

        public AppearanceOptions Options { get; }

        public TextOptions TextOptions { get; }

        protected virtual void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
    }
}
