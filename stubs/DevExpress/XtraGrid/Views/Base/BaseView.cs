// Stand-in for DevExpress.XtraGrid.Views.Base.BaseView (DevExpress is not served): a view that shows the
// rows of its GridControl's DataSource.
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Base
{
    public abstract class BaseView : Component, ISupportInitialize
    {
        private GridControl _gridControl;

        public string Name { get; set; }

        public GridControl GridControl
        {
            get => _gridControl;
            set
            {
                if (_gridControl == value) return;
                if (_gridControl != null) Detach(_gridControl);
                _gridControl = value;
                if (value != null) Attach(value);
            }
        }

        protected abstract void Attach(GridControl grid);

        protected abstract void Detach(GridControl grid);

        // Reads the grid's DataSource again and shows its rows.
        protected internal abstract void RefreshDataSource();

        public void BeginInit() { }

        public void EndInit() { }
    }
}
