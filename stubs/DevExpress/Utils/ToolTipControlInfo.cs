// Stand-in for DevExpress.Utils.ToolTipControlInfo (DevExpress is not served): the tooltip for one object under
// the mouse (the object identifies it; a new object shows a new tooltip).
namespace DevExpress.Utils
{
    public class ToolTipControlInfo
    {
        public ToolTipControlInfo(object obj, string text)
        {
            Object = obj;
            Text = text;
        }

        public object Object { get; set; }

        public string Text { get; set; }

        public DefaultBoolean AllowHtmlText { get; set; } = DefaultBoolean.Default;
    }
}
