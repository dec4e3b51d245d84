// Stand-in for DevExpress.XtraEditors.PopupBaseEdit (DevExpress is not served): a ButtonEdit with a
// drop-down, opened by its Combo/Down button (or its first button when it has none of those), by a
// click on a text that cannot be edited, or by Alt+Down / F4.
using System;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public abstract class PopupBaseEdit : ButtonEdit
    {
        private ToolStripDropDown popup;

        protected internal PopupBaseEdit(RepositoryItemPopupBase properties) : base(properties) { }

        public new RepositoryItemPopupBase Properties => (RepositoryItemPopupBase)base.Properties;

        public event EventHandler BeforePopup;
        public event EventHandler Popup;
        public event EventHandler<CloseUpEventArgs> CloseUp;
        public event EventHandler<ClosedEventArgs> Closed;

        public bool IsPopupOpen => popup != null && popup.Visible;

        /// <summary>The user works in the open drop-down.</summary>
        internal override bool PopupActive => IsPopupOpen;

        /// <summary>The open drop-down window (created on first use).</summary>
        public ToolStripDropDown PopupForm => popup ?? (popup = NewPopup());

        private ToolStripDropDown NewPopup()
        {
            ToolStripDropDown p = CreatePopup();
            var focus = new ClickFocus(p);
            p.Opened += (s, e) => Application.AddMessageFilter(focus);
            p.Closed += (s, e) =>
            {
                Application.RemoveMessageFilter(focus);
                userInput++;
                try
                {
                    CloseUp?.Invoke(this, new CloseUpEventArgs(EditValue));
                    Closed?.Invoke(this, new ClosedEventArgs());
                }
                finally { userInput--; }
            };
            return p;
        }

        /// <summary>While the drop-down is open, a mouse press in it focuses the control pressed, as on a form.</summary>
        private sealed class ClickFocus : IMessageFilter
        {
            private readonly ToolStripDropDown popup;

            public ClickFocus(ToolStripDropDown popup) => this.popup = popup;

            public bool PreFilterMessage(ref Message m)
            {
                const int WM_LBUTTONDOWN = 0x201, WM_RBUTTONDOWN = 0x204;
                Control c = m.Msg == WM_LBUTTONDOWN || m.Msg == WM_RBUTTONDOWN ? Control.FromHandle(m.HWnd) : null;
                if (c != null && c != popup && popup.Contains(c) && c.CanSelect) c.Focus();
                return false;
            }
        }

        /// <summary>Makes the drop-down window; called once.</summary>
        protected abstract ToolStripDropDown CreatePopup();

        /// <summary>Fills the drop-down before it opens.</summary>
        protected virtual void PreparePopup(ToolStripDropDown p) { }

        public void ShowPopup()
        {
            if (IsPopupOpen) return;
            BeforePopup?.Invoke(this, EventArgs.Empty);
            ToolStripDropDown p = PopupForm;
            PreparePopup(p);
            p.Show(this, 0, Height);
            Popup?.Invoke(this, EventArgs.Empty);
        }

        public void ClosePopup()
        {
            if (IsPopupOpen) popup.Close(ToolStripDropDownCloseReason.CloseCalled);
        }

        protected override void OnButtonClick(ButtonPressedEventArgs e)
        {
            bool hasDropButton = false;
            foreach (EditorButton b in Properties.Buttons)
                hasDropButton |= b.Kind == ButtonPredefines.Combo || b.Kind == ButtonPredefines.Down;
            bool opens = e.Button.Kind == ButtonPredefines.Combo || e.Button.Kind == ButtonPredefines.Down
                || (!hasDropButton && e.Button.Index == 0);
            if (opens) ShowPopup();
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (e.Button == MouseButtons.Left && ReadOnly && !Properties.ReadOnly) ShowPopup();
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.KeyCode == Keys.F4 || (e.Alt && e.KeyCode == Keys.Down)) { ShowPopup(); e.Handled = true; }
        }
    }
}
