// Stand-in for DevExpress.XtraEditors.Repository.RepositoryItemTextEdit (DevExpress is not served): the
// Properties of a TextEdit.
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Mask;

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>
    /// Keeps text-editor settings; setting them raises no Changed, though DevExpress refreshes
    /// editors.
    /// </summary>
    public class RepositoryItemTextEdit : RepositoryItem
    {
        public string NullValuePrompt { get; set; } = "";
        public int EditValueChangedDelay { get; set; }
        public EditValueChangedFiringMode EditValueChangedFiringMode { get; set; }
        public MaskProperties Mask { get; } = new MaskProperties();
        public MaskSettings MaskSettings { get; } = new MaskSettings();
        public bool UseMaskAsDisplayFormat { get; set; }
        public EditorButtonImageOptions ContextImageOptions { get; } = new EditorButtonImageOptions();

        public override System.Windows.Forms.Control CreateEditor() => new TextEdit(this);
    }
}
