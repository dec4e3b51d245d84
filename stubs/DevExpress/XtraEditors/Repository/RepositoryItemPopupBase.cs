// Stand-in for DevExpress.XtraEditors.Repository.RepositoryItemPopupBase (DevExpress is not served): the
// Properties of an editor with a drop-down.
using System.Drawing;

namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemPopupBase : RepositoryItemButtonEdit
    {
        public Size PopupFormSize { get; set; }
        public Size PopupFormMinSize { get; set; }
        public bool PopupSizeable { get; set; } = true;
        public bool ShowPopupCloseButton { get; set; } = true;
        public PopupWidthMode PopupWidthMode { get; set; }
    }
}
