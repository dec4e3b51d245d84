// Stand-in for DevExpress.Utils.Helpers.IconSizeType (DevExpress is not served): the shell icon size asked for.
namespace DevExpress.Utils.Helpers
{
    public enum IconSizeType { Small, Medium, Large, ExtraLarge }
}
