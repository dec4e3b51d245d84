// Stand-in for DevExpress.XtraEditors.Repository.RepositoryItemTrackBar (DevExpress is not served): the
// settings of a track bar editor; keeps what the designer sets.
using DevExpress.Utils;

namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemTrackBar : RepositoryItem
    {
        public AppearanceObject LabelAppearance { get; } = new AppearanceObject();
    }
}
