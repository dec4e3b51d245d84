// Stand-in for DevExpress.XtraGrid.Views.WinExplorer.WinExplorerView (DevExpress is not served): shows the
// rows of its GridControl as explorer items (ColumnSet text, description and check box), in the ListView
// mode and image size of OptionsView.Style; asks GetThumbnailImage for each item's picture, a few per timer
// tick after the items are shown. Ticked check boxes are written back to the row.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.WinExplorer.ViewInfo;

namespace DevExpress.XtraGrid.Views.WinExplorer
{
    /// <summary>
    /// Mirrors the grid's DataView as ListView items, rebuilding them on most list changes and
    /// patching one item in place when a single row changed; image sizes, selection events, display
    /// text and thumbnail loading follow simpler rules than the DevExpress view, as noted below.
    /// </summary>
    public class WinExplorerView : BaseView
    {
        private const int InvalidRowHandle = int.MinValue;

        private readonly ImageList _images = new ImageList { ColorDepth = ColorDepth.Depth32Bit };
        private readonly Timer _thumbnailTimer = new Timer { Interval = 10 };
        private readonly Queue<int> _pendingThumbnails = new Queue<int>();
        private DataView _rows;
        private int _updateDepth;
        private bool _filling;
        private bool _selectionPending;

        public WinExplorerView()
        {
            OptionsView.Changed += (s, e) => RefreshData();
            Appearance.EmptySpace.Changed += (s, e) => ApplyAppearance();
            Appearance.ItemNormal.Changed += (s, e) => ApplyAppearance();
            _thumbnailTimer.Tick += LoadThumbnails;
        }

        public event EventHandler Click;
        public event EventHandler DoubleClick;
        public event KeyEventHandler KeyDown;
        public event SelectionChangedEventHandler SelectionChanged;
        public event ThumbnailImageEventHandler GetThumbnailImage;

        public List<GridColumn> Columns { get; } = new List<GridColumn>();
        public WinExplorerViewColumns ColumnSet { get; } = new WinExplorerViewColumns();
        public WinExplorerViewOptionsView OptionsView { get; } = new WinExplorerViewOptionsView();
        public WinExplorerViewOptionsBehavior OptionsBehavior { get; } = new WinExplorerViewOptionsBehavior();
        public WinExplorerViewOptionsImageLoad OptionsImageLoad { get; } = new WinExplorerViewOptionsImageLoad();
        public WinExplorerViewOptionsViewStyles OptionsViewStyles { get; } = new WinExplorerViewOptionsViewStyles();
        public WinExplorerViewAppearances Appearance { get; } = new WinExplorerViewAppearances();

        public int RowCount => _rows?.Count ?? 0;

        public int SelectedRowsCount => GridControl?.SelectedIndices.Count ?? 0;

        public int FocusedRowHandle =>
            GridControl?.FocusedItem?.Index ?? (RowCount > 0 ? 0 : InvalidRowHandle);

        public int[] GetSelectedRows() =>
            GridControl?.SelectedIndices.Cast<int>().ToArray() ?? new int[0];

        public DataRow GetDataRow(int rowHandle) =>
            rowHandle >= 0 && rowHandle < RowCount ? _rows[rowHandle].Row : null;

        public DataRow GetFocusedDataRow() => GetDataRow(FocusedRowHandle);

        /// <summary>
        /// Plain Convert.ToString of the cell value; DevExpress formats the text through the
        /// column's display format and editor.
        /// </summary>
        public string GetRowCellDisplayText(int rowHandle, GridColumn column) =>
            Convert.ToString(CellValue(rowHandle, column));

        public void SelectRow(int rowHandle)
        {
            if (IsItem(rowHandle)) GridControl.Items[rowHandle].Selected = true;
        }

        public void InvertRowSelection(int rowHandle)
        {
            if (IsItem(rowHandle)) GridControl.Items[rowHandle].Selected ^= true;
        }

        public void SelectAll()
        {
            if (GridControl == null) return;
            foreach (ListViewItem item in GridControl.Items) item.Selected = true;
        }

        public void ClearSelection() => GridControl?.SelectedItems.Clear();

        public WinExplorerViewHitInfo CalcHitInfo(Point point) =>
            new WinExplorerViewHitInfo(GridControl?.GetItemAt(point.X, point.Y)?.Index ?? InvalidRowHandle);

        public void BeginDataUpdate() => _updateDepth++;

        public void EndDataUpdate()
        {
            if (_updateDepth > 0 && --_updateDepth == 0) RefreshData();
        }

        // Asks GetThumbnailImage again for every item.
        public void ClearAsyncImageLoadCache()
        {
            if (GridControl == null) return;
            var imageSize = ImageSize();
            _images.Images.Clear();
            _images.ImageSize = imageSize;
            _images.Images.Add(new Bitmap(imageSize.Width, imageSize.Height));
            // Given again so the ListView lays its items out for the new image size.
            GridControl.SmallImageList = GridControl.LargeImageList = null;
            GridControl.SmallImageList = GridControl.LargeImageList = _images;
            _pendingThumbnails.Clear();
            foreach (ListViewItem item in GridControl.Items)
            {
                item.ImageIndex = 0;
                _pendingThumbnails.Enqueue(item.Index);
            }
            _thumbnailTimer.Enabled = _pendingThumbnails.Count > 0;
        }

        // Shows the rows again: items, style and thumbnails.
        public void RefreshData()
        {
            var grid = GridControl;
            if (grid == null || _updateDepth > 0) return;
            _filling = true;
            grid.BeginUpdate();
            grid.Items.Clear();
            var imageSize = ImageSize();
            var checkBoxes = OptionsView.ShowCheckBoxes && CheckField() != null;
            var tiles = OptionsView.Style == WinExplorerViewStyle.Tiles || OptionsView.Style == WinExplorerViewStyle.Content;
            // A ListView has no check boxes in Tile mode, so tiles with check boxes show as large icons.
            grid.CheckBoxes = false;
            grid.View = tiles && !checkBoxes ? View.Tile
                : OptionsView.Style == WinExplorerViewStyle.List ? View.List
                : OptionsView.Style == WinExplorerViewStyle.Small ? View.SmallIcon
                : View.LargeIcon;
            grid.CheckBoxes = checkBoxes;
            grid.TileSize = new Size(imageSize.Width + 250, imageSize.Height + 8);
            var items = new ListViewItem[RowCount];
            for (int i = 0; i < items.Length; i++)
            {
                items[i] = new ListViewItem(GetRowCellDisplayText(i, ColumnSet.TextColumn), 0);
                items[i].SubItems.Add(GetRowCellDisplayText(i, ColumnSet.DescriptionColumn));
                items[i].Checked = checkBoxes && CellValue(i, ColumnSet.CheckBoxColumn) is bool b && b;
            }
            grid.Items.AddRange(items);
            grid.EndUpdate();
            ApplyAppearance();
            _filling = false;
            ClearAsyncImageLoadCache();
        }

        protected internal override void RefreshDataSource()
        {
            if (_rows != null) _rows.ListChanged -= OnRowsChanged;
            var source = GridControl?.DataSource;
            _rows = source as DataView ?? (source as DataTable)?.DefaultView;
            if (_rows != null) _rows.ListChanged += OnRowsChanged;
            RefreshData();
        }

        protected override void Attach(GridControl grid)
        {
            // Tile mode shows the first two columns' texts: the item text and its description.
            grid.Columns.Add("");
            grid.Columns.Add("");
            grid.Click += OnGridClick;
            grid.DoubleClick += OnGridDoubleClick;
            grid.KeyDown += OnGridKeyDown;
            grid.ItemChecked += OnItemChecked;
            grid.SelectedIndexChanged += OnGridSelectedIndexChanged;
            RefreshDataSource();
        }

        protected override void Detach(GridControl grid)
        {
            grid.Click -= OnGridClick;
            grid.DoubleClick -= OnGridDoubleClick;
            grid.KeyDown -= OnGridKeyDown;
            grid.ItemChecked -= OnItemChecked;
            grid.SelectedIndexChanged -= OnGridSelectedIndexChanged;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                _thumbnailTimer.Dispose();
                _images.Dispose();
            }
            base.Dispose(disposing);
        }

        private void OnGridClick(object sender, EventArgs e) => Click?.Invoke(this, e);

        private void OnGridDoubleClick(object sender, EventArgs e) => DoubleClick?.Invoke(this, e);

        private void OnGridKeyDown(object sender, KeyEventArgs e) => KeyDown?.Invoke(this, e);

        private void OnItemChecked(object sender, ItemCheckedEventArgs e)
        {
            var row = GetDataRow(e.Item.Index);
            if (_filling || row == null || CheckField() == null) return;
            _filling = true;
            row[CheckField()] = e.Item.Checked;
            _filling = false;
        }

        // One SelectionChanged for the many item changes of one user action.
        private void OnGridSelectedIndexChanged(object sender, EventArgs e)
        {
            // Here one SelectionChanged comes after the message loop runs, with empty args;
            // DevExpress raises it as the selection changes, with Action and ControllerRow
            // describing the change.
            if (_filling || _selectionPending) return;
            if (!GridControl.IsHandleCreated)
            {
                SelectionChanged?.Invoke(this, new SelectionChangedEventArgs());
                return;
            }
            _selectionPending = true;
            GridControl.BeginInvoke((Action)(() =>
            {
                _selectionPending = false;
                SelectionChanged?.Invoke(this, new SelectionChangedEventArgs());
            }));
        }

        private void OnRowsChanged(object sender, ListChangedEventArgs e)
        {
            if (_filling || _updateDepth > 0) return;
            if (e.ListChangedType == ListChangedType.ItemChanged && IsItem(e.NewIndex) && GridControl.Items.Count == RowCount)
            {
                _filling = true;
                var item = GridControl.Items[e.NewIndex];
                item.Text = GetRowCellDisplayText(e.NewIndex, ColumnSet.TextColumn);
                item.SubItems[1].Text = GetRowCellDisplayText(e.NewIndex, ColumnSet.DescriptionColumn);
                item.Checked = CellValue(e.NewIndex, ColumnSet.CheckBoxColumn) is bool b && b;
                _filling = false;
            }
            else
            {
                RefreshData();
            }
        }

        /// <summary>
        /// Thumbnails are asked for on the UI thread, with about 50 ms of work per tick, and this
        /// view never reads OptionsImageLoad; DevExpress can load them on a background thread.
        /// </summary>
        private void LoadThumbnails(object sender, EventArgs e)
        {
            var clock = Stopwatch.StartNew();
            while (_pendingThumbnails.Count > 0 && clock.ElapsedMilliseconds < 50)
            {
                int rowHandle = _pendingThumbnails.Dequeue();
                if (!IsItem(rowHandle)) continue;
                var args = new ThumbnailImageEventArgs(rowHandle, _images.ImageSize);
                GetThumbnailImage?.Invoke(this, args);
                if (args.ThumbnailImage == null) continue;
                _images.Images.Add(Fit(args.ThumbnailImage, _images.ImageSize));
                GridControl.Items[rowHandle].ImageIndex = _images.Images.Count - 1;
            }
            _thumbnailTimer.Enabled = _pendingThumbnails.Count > 0;
        }

        private void ApplyAppearance()
        {
            if (GridControl == null) return;
            var back = Appearance.EmptySpace;
            var fore = Appearance.ItemNormal;
            GridControl.BackColor = back.Options.UseBackColor ? back.BackColor : SystemColors.Window;
            GridControl.ForeColor = fore.Options.UseForeColor ? fore.ForeColor : SystemColors.WindowText;
        }

        /// <summary>
        /// Each style has a fixed size here, and only Large takes its size from OptionsViewStyles;
        /// DevExpress reads every style's ImageSize from OptionsViewStyles.
        /// </summary>
        private Size ImageSize()
        {
            switch (OptionsView.Style)
            {
                case WinExplorerViewStyle.List:
                case WinExplorerViewStyle.Small: return new Size(16, 16);
                case WinExplorerViewStyle.Content: return new Size(32, 32);
                case WinExplorerViewStyle.Tiles: return new Size(48, 48);
                case WinExplorerViewStyle.Large:
                    return OptionsViewStyles.Large.ImageSize.IsEmpty ? new Size(96, 96) : OptionsViewStyles.Large.ImageSize;
                case WinExplorerViewStyle.ExtraLarge: return new Size(256, 256);
                default: return new Size(64, 64);
            }
        }

        // The image scaled down into the item's image box, centred and keeping its proportions.
        private static Image Fit(Image image, Size box)
        {
            var scale = Math.Min(1f, Math.Min((float)box.Width / image.Width, (float)box.Height / image.Height));
            int width = Math.Max(1, (int)(image.Width * scale)), height = Math.Max(1, (int)(image.Height * scale));
            var bitmap = new Bitmap(box.Width, box.Height);
            using (var g = Graphics.FromImage(bitmap))
            {
                g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                g.DrawImage(image, (box.Width - width) / 2, (box.Height - height) / 2, width, height);
            }
            return bitmap;
        }

        private bool IsItem(int rowHandle) =>
            GridControl != null && rowHandle >= 0 && rowHandle < GridControl.Items.Count;

        private string CheckField()
        {
            var field = ColumnSet.CheckBoxColumn?.FieldName;
            return !string.IsNullOrEmpty(field) && _rows != null && _rows.Table.Columns.Contains(field) ? field : null;
        }

        private object CellValue(int rowHandle, GridColumn column)
        {
            var row = GetDataRow(rowHandle);
            var field = column?.FieldName;
            return row != null && !string.IsNullOrEmpty(field) && row.Table.Columns.Contains(field) ? row[field] : null;
        }
    }
}
