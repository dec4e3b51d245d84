// Stand-in for DevExpress.Utils.ToolTipController (DevExpress is not served): for each client control it asks
// GetActiveObjectInfo as the mouse moves and shows the answer's text in a Windows Forms tooltip.
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public class ToolTipController : Component
    {
        private readonly ToolTip _toolTip = new ToolTip();
        private object _shownObject;

        public ToolTipController()
        {
        }

        public ToolTipController(IContainer container)
        {
            container?.Add(this);
        }

        public event ToolTipControllerGetActiveObjectInfoEventHandler GetActiveObjectInfo;

        // Called by the control whose ToolTipController is set to this one.
        public void AddClientControl(Control control)
        {
            control.MouseMove += OnClientMouseMove;
            control.MouseLeave += OnClientMouseLeave;
        }

        public void RemoveClientControl(Control control)
        {
            control.MouseMove -= OnClientMouseMove;
            control.MouseLeave -= OnClientMouseLeave;
            Hide(control);
        }

        private void OnClientMouseMove(object sender, MouseEventArgs e)
        {
            var control = (Control)sender;
            var args = new ToolTipControllerGetActiveObjectInfoEventArgs(control, e.Location);
            GetActiveObjectInfo?.Invoke(this, args);
            if (args.Info == null || string.IsNullOrEmpty(args.Info.Text))
            {
                Hide(control);
            }
            else if (!Equals(args.Info.Object, _shownObject))
            {
                _shownObject = args.Info.Object;
                // This stub shows only plain Windows Forms tooltip text, while DevExpress draws
                // its own tooltip window, which can render HTML when AllowHtmlText permits.
                _toolTip.SetToolTip(control, args.Info.Text);
            }
        }

        private void OnClientMouseLeave(object sender, EventArgs e) => Hide((Control)sender);

        private void Hide(Control control)
        {
            _shownObject = null;
            _toolTip.SetToolTip(control, null);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                _toolTip.Dispose();
            base.Dispose(disposing);
        }
    }
}
