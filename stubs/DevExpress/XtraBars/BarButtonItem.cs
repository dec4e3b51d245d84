// Stand-in for DevExpress.XtraBars.BarButtonItem (DevExpress is not served): a plain command button.
namespace DevExpress.XtraBars
{
    public class BarButtonItem : BarItem
    {
    }
}
