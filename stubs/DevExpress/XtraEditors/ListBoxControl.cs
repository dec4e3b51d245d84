// Stand-in for DevExpress.XtraEditors.ListBoxControl (DevExpress is not served): a ListBox.
using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    public class ListBoxControl : ListBox, ISupportInitialize
    {
        public object StyleController { get; set; }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
