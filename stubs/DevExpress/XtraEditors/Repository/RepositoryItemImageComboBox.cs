// Stand-in for DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox (DevExpress is not served):
// the Properties of an ImageComboBoxEdit, whose Items are ImageComboBoxItems.
namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemImageComboBox : RepositoryItemComboBox
    {
        public override System.Windows.Forms.Control CreateEditor() => new ImageComboBoxEdit(this);
    }
}
