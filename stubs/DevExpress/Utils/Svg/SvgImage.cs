// Stand-in for DevExpress.Utils.Svg.SvgImage (DevExpress is not served): holds an svg image's bytes as read from
// a .resx entry; the stand-in does not render svg, so a bitmap asked of it is blank.
using System;
using System.Drawing;
using System.IO;

namespace DevExpress.Utils.Svg
{
    [Serializable]
    public class SvgImage
    {
        private readonly byte[] _data;

        public SvgImage()
        {
            _data = new byte[0];
        }

        public SvgImage(Stream stream)
        {
            using (var ms = new MemoryStream())
            {
                stream.CopyTo(ms);
                _data = ms.ToArray();
            }
        }

        public static SvgImage FromStream(Stream stream) => new SvgImage(stream);

        public Image Render(Size size) => new Bitmap(Math.Max(1, size.Width), Math.Max(1, size.Height));
    }
}
