// Stand-in for DevExpress.XtraBars.Alerter.AlertControl (DevExpress is not served): Show puts the caption and text
// in a small topmost window at the bottom right of the screen that closes itself after a few seconds or on a click.
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraBars.Alerter
{
    public class AlertControl : Component
    {
        public AlertControl()
        {
        }

        public AlertControl(IContainer container)
        {
            container?.Add(this);
        }

        public int AutoFormDelay { get; set; } = 7000;

        public void Show(Form owner, string caption, string text)
        {
            var alert = new Form
            {
                Text = caption,
                FormBorderStyle = FormBorderStyle.FixedToolWindow,
                ShowInTaskbar = false,
                TopMost = true,
                StartPosition = FormStartPosition.Manual,
                ClientSize = new Size(320, 100),
            };
            var label = new Label { Dock = DockStyle.Fill, Padding = new Padding(8), Text = text };
            label.Click += (s, e) => alert.Close();
            alert.Controls.Add(label);
            Rectangle area = Screen.PrimaryScreen.WorkingArea;
            alert.Location = new Point(area.Right - alert.Width - 8, area.Bottom - alert.Height - 8);
            var timer = new Timer { Interval = AutoFormDelay };
            timer.Tick += (s, e) => alert.Close();
            alert.FormClosed += (s, e) => { timer.Dispose(); alert.Dispose(); };
            alert.Show();
            timer.Start();
        }
    }
}
