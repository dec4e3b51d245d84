// Stand-in for DevExpress.XtraEditors.PictureEdit (DevExpress is not served): a PictureBox whose size mode
// comes from Properties.SizeMode and which raises ImageChanged when its Image is set.
using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public class PictureEdit : PictureBox
    {
        private readonly RepositoryItemPictureEdit properties = new RepositoryItemPictureEdit();

        public PictureEdit()
        {
            properties.Changed += (s, e) => SizeMode = properties.SizeMode == PictureSizeMode.Zoom ? PictureBoxSizeMode.Zoom
                : properties.SizeMode == PictureSizeMode.Stretch ? PictureBoxSizeMode.StretchImage : PictureBoxSizeMode.Normal;
        }

        public RepositoryItemPictureEdit Properties => properties;
        public object StyleController { get; set; }

        public event EventHandler ImageChanged;

        public new Image Image
        {
            get => base.Image;
            set
            {
                base.Image = value;
                ImageChanged?.Invoke(this, EventArgs.Empty);
            }
        }
    }
}
