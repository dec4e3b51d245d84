// Stand-in for DevExpress.XtraEditors.ImageListBoxControl (DevExpress is not served): a ListBox whose
// Items.Add takes a value and an image index; the values are listed as text.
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
            public int Add(object value, int imageIndex) => ((ListBox)owner).Items.Add(value);
            public void Clear() => ((ListBox)owner).Items.Clear();
        }
    }
}
