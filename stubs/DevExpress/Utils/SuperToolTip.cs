// Stand-in for DevExpress.Utils.SuperToolTip (DevExpress is not served): a tooltip made of title and text items;
// ToString gives its text, one item a line.
using System;
using System.Collections.Generic;
using System.Linq;

namespace DevExpress.Utils
{
    public class SuperToolTip
    {
        public List<BaseToolTipItem> Items { get; } = new List<BaseToolTipItem>();

        public override string ToString() => string.Join(Environment.NewLine, Items.Select(i => i.Text));
    }
}
