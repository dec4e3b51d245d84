// Stand-in for DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewOptionsImageLoad (DevExpress is not
// served): kept as set; the view always asks for thumbnails a few at a time after showing the items.
namespace DevExpress.XtraGrid.Views.WinExplorer
{
    public class WinExplorerViewOptionsImageLoad
    {
        public bool AsyncLoad { get; set; }
        public bool LoadThumbnailImagesFromDataSource { get; set; } = true;
    }
}
