// Stand-in for DevExpress.XtraEditors.XtraForm (DevExpress is not served): a plain Windows Forms Form.
namespace DevExpress.XtraEditors
{
    public class XtraForm : System.Windows.Forms.Form
    {
    }
}
