// Stand-in for DevExpress.Utils.SvgImageColorizationMode (DevExpress is not served): how an svg icon is tinted.
namespace DevExpress.Utils
{
    public enum SvgImageColorizationMode { Default, None, Full, CommonPalette }
}
