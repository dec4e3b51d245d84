// Stand-in for DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit (DevExpress is not served): the
// Properties of a CheckEdit; its Caption is the check box's text.
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemCheckEdit : RepositoryItem
    {
        private string caption = "";
        private int radioGroupIndex = -1;

        public string Caption { get => caption; set { caption = value; OnChanged(); } }
        public bool FullFocusRect { get; set; }
        public int RadioGroupIndex { get => radioGroupIndex; set { radioGroupIndex = value; OnChanged(); } }
        public CheckBoxOptions CheckBoxOptions { get; } = new CheckBoxOptions();

        public override System.Windows.Forms.Control CreateEditor() => new CheckEdit(this);
    }

    /// <summary>The check box options of a RepositoryItemCheckEdit.</summary>
    public class CheckBoxOptions
    {
        public CheckBoxStyle Style { get; set; }
    }
}
