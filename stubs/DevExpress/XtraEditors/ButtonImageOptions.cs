// Part of the DevExpress.XtraEditors stand-in (DevExpress is not served): the ImageOptions of a
// SimpleButton or CheckButton; the image and its place are given to the button at once.
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.Utils.Svg;

namespace DevExpress.XtraEditors
{
    public class ButtonImageOptions
    {
        private readonly ButtonBase owner;
        private ImageLocation location;

        internal ButtonImageOptions(ButtonBase owner) { this.owner = owner; }

        public Image Image
        {
            get => owner.Image;
            set { owner.Image = value; Apply(); }
        }

        public ImageLocation Location
        {
            get => location;
            set { location = value; Apply(); }
        }

        public SvgImage SvgImage { get; set; }
        public Size SvgImageSize { get; set; }
        public int ImageToTextIndent { get; set; }
        public DefaultBoolean AllowGlyphSkinning { get; set; }

        private void Apply()
        {
            owner.ImageAlign = EditorHelper.ToContentAlignment(location);
            owner.TextImageRelation = location == ImageLocation.MiddleCenter ? TextImageRelation.Overlay
                : location == ImageLocation.TopCenter ? TextImageRelation.ImageAboveText : TextImageRelation.ImageBeforeText;
        }
    }
}
