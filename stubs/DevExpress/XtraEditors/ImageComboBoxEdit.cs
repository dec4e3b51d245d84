// Stand-in for DevExpress.XtraEditors.ImageComboBoxEdit (DevExpress is not served): a ComboBoxEdit whose
// items are ImageComboBoxItems: it shows their descriptions and its EditValue is the picked item's Value.
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public class ImageComboBoxEdit : ComboBoxEdit
    {
        public ImageComboBoxEdit() : this(new RepositoryItemImageComboBox()) { }

        protected internal ImageComboBoxEdit(RepositoryItemImageComboBox properties) : base(properties) { }

        public new RepositoryItemImageComboBox Properties => (RepositoryItemImageComboBox)base.Properties;

        protected override object ItemValue(object item) => item is ImageComboBoxItem i ? i.Value : item;
    }
}
