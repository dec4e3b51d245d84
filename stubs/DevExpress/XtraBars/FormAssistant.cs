// Stand-in for DevExpress.XtraBars.FormAssistant (DevExpress is not served): a designer helper with no job at run time.
namespace DevExpress.XtraBars
{
    public class FormAssistant : System.ComponentModel.Component
    {
    }
}
