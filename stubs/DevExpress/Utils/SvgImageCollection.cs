// Stand-in for DevExpress.Utils.SvgImageCollection (DevExpress is not served): named svg images of a form.
using System.Collections.Generic;
using System.ComponentModel;
using DevExpress.Utils.Svg;

namespace DevExpress.Utils
{
    public class SvgImageCollection : Component, ISupportInitialize
    {
        private readonly List<string> _names = new List<string>();
        private readonly List<SvgImage> _images = new List<SvgImage>();

        public SvgImageCollection()
        {
        }

        public SvgImageCollection(IContainer container)
        {
            container?.Add(this);
        }

        public SvgImage this[int index] => _images[index];

        public SvgImage this[string name] => _names.IndexOf(name) < 0 ? null : _images[_names.IndexOf(name)];

        public int Count => _images.Count;

        public void Add(string name, SvgImage image)
        {
            _names.Add(name);
            _images.Add(image);
        }

        // The second argument names an image of the vendor's own library, which is not here: a blank image stands in.
        public void Add(string name, string uri) => Add(name, new SvgImage());

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }
    }
}
