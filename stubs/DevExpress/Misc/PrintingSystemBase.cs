// Stand-in for DevExpress.XtraPrinting.PrintingSystemBase (DevExpress is not served): the document host a print
// link is built on.
using System.ComponentModel;

namespace DevExpress.XtraPrinting
{
    public class PrintingSystemBase : Component
    {
    }
}
