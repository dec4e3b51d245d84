// Stand-in for DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewOptionsView (DevExpress is not
// served): the item style and check boxes of a WinExplorerView; a change re-lays the view out.
using System;

namespace DevExpress.XtraGrid.Views.WinExplorer
{
    public class WinExplorerViewOptionsView
    {
        private WinExplorerViewStyle _style = WinExplorerViewStyle.Default;
        private bool _showCheckBoxes;

        internal event EventHandler Changed;

        public WinExplorerViewStyle Style
        {
            get => _style;
            set { if (_style != value) { _style = value; Changed?.Invoke(this, EventArgs.Empty); } }
        }

        public bool ShowCheckBoxes
        {
            get => _showCheckBoxes;
            set { if (_showCheckBoxes != value) { _showCheckBoxes = value; Changed?.Invoke(this, EventArgs.Empty); } }
        }
    }
}
