// Stand-in for DevExpress.XtraEditors.Controls.EditorButtonCollection (DevExpress is not served): the
// buttons of an editor; a change makes the editor show its buttons anew.
using System;
using System.Collections.ObjectModel;

namespace DevExpress.XtraEditors.Controls
{
    public class EditorButtonCollection : Collection<EditorButton>
    {
        internal event EventHandler Changed;

        public void AddRange(EditorButton[] buttons)
        {
            foreach (EditorButton b in buttons) Items.Add(Own(b));
            Changed?.Invoke(this, EventArgs.Empty);
        }

        private EditorButton Own(EditorButton b) { b.Collection = this; return b; }

        protected override void InsertItem(int index, EditorButton item) { base.InsertItem(index, Own(item)); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void SetItem(int index, EditorButton item) { base.SetItem(index, Own(item)); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void ClearItems() { base.ClearItems(); Changed?.Invoke(this, EventArgs.Empty); }
    }
}
