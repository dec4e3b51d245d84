// Stand-in for DevExpress.XtraWaitForm.WaitForm (DevExpress is not served): the borderless form the project's
// wait forms derive from; SplashScreenManager shows one while work runs.
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraWaitForm
{
    public class WaitForm : Form
    {
        public WaitForm()
        {
            FormBorderStyle = FormBorderStyle.FixedSingle;
            ControlBox = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.Manual;
            ClientSize = new Size(246, 73);
        }
    }
}
