// Stand-in for DevExpress.XtraBars.Navigation.NavigationPageBase and NavigationPage (DevExpress is not served):
// a page (panel) of a NavigationFrame.
using System.Windows.Forms;

namespace DevExpress.XtraBars.Navigation
{
    public class NavigationPageBase : Panel
    {
        public string Caption { get; set; } = "";
    }

    public class NavigationPage : NavigationPageBase
    {
    }
}
