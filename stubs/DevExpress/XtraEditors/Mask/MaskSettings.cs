// Stand-in for DevExpress.XtraEditors.Mask.MaskSettings (DevExpress is not served): keeps the named mask
// settings a designer sets (masks are not applied).
using System.Collections.Generic;

namespace DevExpress.XtraEditors.Mask
{
    public class MaskSettings
    {
        private readonly Dictionary<string, object> values = new Dictionary<string, object>();

        public void Set(string name, object value) => values[name] = value;
    }
}
