// Stand-in for DevExpress.XtraEditors.ComboBoxEdit (DevExpress is not served): a PopupBaseEdit whose
// drop-down lists Properties.Items; picking one sets SelectedIndex, the text and EditValue.
using System;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public class ComboBoxEdit : PopupBaseEdit
    {
        private int selectedIndex = -1;
        private object editValue;

        public ComboBoxEdit() : this(new RepositoryItemComboBox()) { }

        protected internal ComboBoxEdit(RepositoryItemComboBox properties) : base(properties) { }

        public new RepositoryItemComboBox Properties => (RepositoryItemComboBox)base.Properties;

        public event EventHandler SelectedIndexChanged;

        public int SelectedIndex
        {
            get => selectedIndex;
            set
            {
                if (value < -1 || value >= Properties.Items.Count) value = -1;
                if (value == selectedIndex) return;
                selectedIndex = value;
                editValue = value < 0 ? null : ItemValue(Properties.Items[value]);
                ShowText(value < 0 ? "" : ItemText(Properties.Items[value]));
                SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
                RaiseEditValueChanged();
            }
        }

        public object SelectedItem => selectedIndex < 0 ? null : Properties.Items[selectedIndex];

        /// <summary>The picked item (its Value for an image combo box), or the value or text given when none matches.</summary>
        public override object EditValue
        {
            get => editValue;
            set
            {
                editValue = value;
                selectedIndex = IndexOfValue(value);
                ShowText(selectedIndex >= 0 ? ItemText(Properties.Items[selectedIndex]) : value == null ? "" : value.ToString());
                RaiseEditValueChanged();
            }
        }

        protected virtual object ItemValue(object item) => item;

        private static string ItemText(object item) => item == null ? "" : item.ToString();

        private int IndexOfValue(object value)
        {
            for (int i = 0; i < Properties.Items.Count; i++)
                if (EditorHelper.SameValue(ItemValue(Properties.Items[i]), value)) return i;
            return -1;
        }

        private void ShowText(string text)
        {
            settingText = true;
            try { Text = text; } finally { settingText = false; }
        }

        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            // New items: the value stays and shows as the item that now stands for it.
            selectedIndex = IndexOfValue(editValue);
            if (selectedIndex >= 0) ShowText(ItemText(Properties.Items[selectedIndex]));
        }

        protected override void OnTextChanged(EventArgs e)
        {
            if (!settingText)
            {
                // Typed text picks the item it names.
                int index = -1;
                for (int i = 0; i < Properties.Items.Count && index < 0; i++)
                    if (ItemText(Properties.Items[i]) == Text) index = i;
                editValue = index >= 0 ? ItemValue(Properties.Items[index]) : Text;
                if (index != selectedIndex)
                {
                    selectedIndex = index;
                    SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
                }
            }
            base.OnTextChanged(e);
        }

        /// <summary>
        /// The drop-down in this stub is a context menu of plain text items with the current one
        /// checked, whereas DevExpress's ComboBoxEdit opens a list box in its pop-up window.
        /// </summary>
        protected override ToolStripDropDown CreatePopup() => new ContextMenuStrip();

        protected override void PreparePopup(ToolStripDropDown p)
        {
            p.Items.Clear();
            for (int i = 0; i < Properties.Items.Count; i++)
            {
                int index = i;
                var item = new ToolStripMenuItem(ItemText(Properties.Items[i])) { Checked = i == selectedIndex };
                item.Click += (s, e) =>
                {
                    userInput++;
                    try { SelectedIndex = index; } finally { userInput--; }
                };
                p.Items.Add(item);
            }
            p.MinimumSize = new System.Drawing.Size(Width, 0);
        }
    }
}
