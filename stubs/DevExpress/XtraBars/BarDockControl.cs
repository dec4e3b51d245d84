// Stand-in for DevExpress.XtraBars.BarDockControl (DevExpress is not served): a form edge where a manager docks
// toolbars; the stand-in's stays empty (the designer gives it zero size).
using System.Windows.Forms;

namespace DevExpress.XtraBars
{
    public class BarDockControl : Control
    {
        public BarManager Manager { get; set; }
    }
}
