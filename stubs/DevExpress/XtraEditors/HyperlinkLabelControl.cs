// Stand-in for DevExpress.XtraEditors.HyperlinkLabelControl (DevExpress is not served): a LinkLabel whose
// whole text is the link; a click on it raises HyperlinkClick.
using System;
using System.ComponentModel;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraEditors
{
    public class HyperlinkLabelControl : LinkLabel, ISupportInitialize
    {
        public HyperlinkLabelControl()
        {
            AutoSize = true;
        }

        public event EventHandler<HyperlinkClickEventArgs> HyperlinkClick;

        public new LabelAutoSizeMode AutoSizeMode { get; set; }
        public object StyleController { get; set; }

        protected override void OnLinkClicked(LinkLabelLinkClickedEventArgs e)
        {
            base.OnLinkClicked(e);
            HyperlinkClick?.Invoke(this, new HyperlinkClickEventArgs());
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
