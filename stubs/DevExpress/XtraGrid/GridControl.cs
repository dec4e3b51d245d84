// Stand-in for DevExpress.XtraGrid.GridControl (DevExpress is not served): a ListView whose items its
// MainView fills from DataSource (a DataTable; row handles are the indexes of its default view).
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid
{
    /// <summary>
    /// A ListView that passes DataSource changes to MainView; BeginInit and EndInit do nothing
    /// here, whereas DevExpress holds back updates between them.
    /// </summary>
    public class GridControl : ListView, ISupportInitialize
    {
        private object _dataSource;
        private BaseView _mainView;
        private ToolTipController _toolTipController;

        public GridControl()
        {
            HideSelection = false;
        }

        public List<BaseView> ViewCollection { get; } = new List<BaseView>();

        public object DataSource
        {
            get => _dataSource;
            set { _dataSource = value; RefreshDataSource(); }
        }

        public BaseView MainView
        {
            get => _mainView;
            set { _mainView = value; if (value != null) value.GridControl = this; }
        }

        public ToolTipController ToolTipController
        {
            get => _toolTipController;
            set
            {
                _toolTipController?.RemoveClientControl(this);
                _toolTipController = value;
                value?.AddClientControl(this);
            }
        }

        public void RefreshDataSource() => _mainView?.RefreshDataSource();

        public BaseView GetViewAt(Point point) => ClientRectangle.Contains(point) ? _mainView : null;

        public void BeginInit() { }

        public void EndInit() { }
    }
}
