// Stand-in for DevExpress.XtraEditors.ImageListBoxControl (DevExpress is not served): a ListBox whose
// Items.Add takes a value and an image index; an item is drawn as its image from ImageList (an
// ImageCollection), or as its value's text when it has none.
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors
{
    public class ImageListBoxControl : ListBox, ISupportInitialize
    {
        public ImageListBoxControl()
        {
            Items = new ImageListBoxItemCollection(this);
            DrawMode = DrawMode.OwnerDrawFixed;
        }

        protected override void OnDrawItem(DrawItemEventArgs e)
        {
            e.DrawBackground();
            if (e.Index < 0) return;
            List<System.Drawing.Image> images = (ImageList as Utils.ImageCollection)?.Images;
            int image = Items.ImageIndexes[e.Index];
            // An item with a valid image index shows only its image, at the top-left of its bounds
            // and with no text, whereas DevExpress's ImageListBoxControl draws the image beside
            // the item's text.
            if (images != null && image >= 0 && image < images.Count) e.Graphics.DrawImage(images[image], e.Bounds.Location);
            else TextRenderer.DrawText(e.Graphics, GetItemText(Items[e.Index]), e.Font, e.Bounds, e.ForeColor, TextFormatFlags.Left);
            e.DrawFocusRectangle();
        }

        public new ImageListBoxItemCollection Items { get; }
        public new BorderStyles BorderStyle { get; set; }
        public object ImageList { get; set; }
        public object StyleController { get; set; }
        public string ToolTip { get; set; } = "";
        public string ToolTipTitle { get; set; } = "";

        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>The items of an ImageListBoxControl.</summary>
        public class ImageListBoxItemCollection
        {
            private readonly ImageListBoxControl owner;

            internal ImageListBoxItemCollection(ImageListBoxControl owner) { this.owner = owner; }

            public int Count => ((ListBox)owner).Items.Count;
            public object this[int index] => ((ListBox)owner).Items[index];
            internal List<int> ImageIndexes { get; } = new List<int>();

            public int Add(object value, int imageIndex)
            {
                ImageIndexes.Add(imageIndex);
                return ((ListBox)owner).Items.Add(value);
            }

            public void Clear()
            {
                ImageIndexes.Clear();
                ((ListBox)owner).Items.Clear();
            }
        }
    }
}
