// Stand-in for DevExpress.XtraEditors.TextEdit (DevExpress is not served): a bordered box holding a
// TextBox (and, in derived editors, buttons beside it); its EditValue is the text and its settings live
// in Properties.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public class TextEdit : Control, ISupportInitialize
    {
        private readonly RepositoryItemTextEdit properties;
        /// <summary>The text box inside the editor.</summary>
        internal readonly TextBox editor = new TextBox { BorderStyle = BorderStyle.None };
        /// <summary>Above zero while a click or pick of the user is being handled.</summary>
        internal int userInput;
        /// <summary>True while the editor shows a value it reports itself.</summary>
        internal bool settingText;

        public TextEdit() : this(new RepositoryItemTextEdit()) { }

        protected internal TextEdit(RepositoryItemTextEdit properties)
        {
            this.properties = properties;
            properties.Changed += (s, e) => ApplyProperties();
            BackColor = SystemColors.Window;
            Padding = new Padding(1);
            Controls.Add(editor);
            editor.TextChanged += (s, e) => OnTextChanged(e);
            editor.KeyDown += (s, e) => OnKeyDown(e);
            editor.MouseUp += (s, e) => OnMouseUp(e);
        }

        protected override Size DefaultSize => new Size(100, 20);

        public RepositoryItemTextEdit Properties => properties;
        public object StyleController { get; set; }
        public object MenuManager { get; set; }

        public override string Text
        {
            get => editor.Text;
            set => editor.Text = value;
        }

        public bool ReadOnly
        {
            get => editor.ReadOnly;
            set { editor.ReadOnly = value; editor.BackColor = BackColor; }
        }

        public bool Multiline { get => editor.Multiline; set => editor.Multiline = value; }
        public ScrollBars ScrollBars { get => editor.ScrollBars; set => editor.ScrollBars = value; }
        public string SelectedText { get => editor.SelectedText; set => editor.SelectedText = value; }
        public int SelectionStart { get => editor.SelectionStart; set => editor.SelectionStart = value; }
        public int SelectionLength { get => editor.SelectionLength; set => editor.SelectionLength = value; }

        public event EventHandler EditValueChanged;

        public virtual object EditValue
        {
            get => Text;
            set => Text = value == null ? "" : value.ToString();
        }

        /// <summary>True while the user works in the editor (it has the focus or a click of the user runs).</summary>
        public bool IsEditorActive => ContainsFocus || userInput > 0 || PopupActive;

        internal virtual bool PopupActive => false;

        protected virtual void ApplyProperties()
        {
            ReadOnly = properties.ReadOnly;
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            if (!settingText) RaiseEditValueChanged();
        }

        protected void RaiseEditValueChanged() => EditValueChanged?.Invoke(this, EventArgs.Empty);

        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            editor.Focus();
        }

        protected override void OnBackColorChanged(EventArgs e) { base.OnBackColorChanged(e); editor.BackColor = BackColor; }
        protected override void OnForeColorChanged(EventArgs e) { base.OnForeColorChanged(e); editor.ForeColor = ForeColor; }

        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            // The text box takes the room the docked buttons leave; one line sits in the middle.
            Rectangle r = DisplayRectangle;
            foreach (Control c in Controls)
            {
                if (c == editor) continue;
                if (c.Dock == DockStyle.Right) r.Width -= c.Width;
                else if (c.Dock == DockStyle.Left) { r.X += c.Width; r.Width -= c.Width; }
            }
            r.Inflate(-2, 0);
            int h = Multiline ? r.Height : Math.Min(r.Height, editor.PreferredHeight);
            editor.Bounds = new Rectangle(r.X, r.Y + (r.Height - h) / 2, Math.Max(0, r.Width), h);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
