// Stand-in for DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit (DevExpress is not
// served): the Properties of a PopupContainerEdit, naming the control its drop-down shows.
namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemPopupContainerEdit : RepositoryItemPopupBase
    {
        public PopupContainerControl PopupControl { get; set; }

        public override System.Windows.Forms.Control CreateEditor() => new PopupContainerEdit(this);
    }
}
