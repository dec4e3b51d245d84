// Stand-in for DevExpress.XtraPrinting.IBasePrintable (DevExpress is not served): a component that can be printed
// (the stand-in prints a control by drawing it).
namespace DevExpress.XtraPrinting
{
    public interface IBasePrintable
    {
    }
}
