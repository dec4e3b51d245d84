// Stand-in for DevExpress.XtraBars.Ribbon.RibbonForm (DevExpress is not served): a Form whose Ribbon (already in
// its Controls) carries the commands; an item's ItemShortcut key runs it.
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraBars.Ribbon
{
    public class RibbonForm : Form
    {
        public RibbonControl Ribbon { get; set; }
        public RibbonFormIconOptions IconOptions { get; } = new RibbonFormIconOptions();

        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            if (Ribbon != null)
                foreach (BarItem item in Ribbon.Items)
                    if (item.ItemShortcut != null && item.ItemShortcut.Key == keyData && item.Enabled)
                    {
                        item.PerformClick(null);
                        return true;
                    }
            return base.ProcessCmdKey(ref msg, keyData);
        }
    }

    /// <summary>The window icon's settings as the designer gives them (an svg icon is not drawn).</summary>
    public class RibbonFormIconOptions
    {
        public DevExpress.Utils.Svg.SvgImage SvgImage { get; set; }
        public SvgImageColorizationMode SvgImageColorizationMode { get; set; }
    }
}
