// Stand-in for DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit (DevExpress is not served): the
// Properties of a ButtonEdit: its Buttons, whose clicks it also reports through ButtonClick.
using System;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemButtonEdit : RepositoryItemTextEdit
    {
        private TextEditStyles textEditStyle;

        public RepositoryItemButtonEdit()
        {
            Buttons.Changed += (s, e) => OnChanged();
        }

        public event EventHandler<ButtonPressedEventArgs> ButtonClick;

        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public DefaultBoolean AllowGlyphSkinning { get; set; }
        public TextEditStyles TextEditStyle { get => textEditStyle; set { textEditStyle = value; OnChanged(); } }

        internal void RaiseButtonClick(object sender, ButtonPressedEventArgs e) => ButtonClick?.Invoke(sender, e);

        public override System.Windows.Forms.Control CreateEditor() => new ButtonEdit(this);
    }
}
