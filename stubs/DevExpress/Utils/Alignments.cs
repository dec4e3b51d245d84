// Stand-in for DevExpress.Utils.HorzAlignment, VertAlignment and Locations (DevExpress is not served): layout enums.
namespace DevExpress.Utils
{
    public enum HorzAlignment { Default, Near, Center, Far }

    public enum VertAlignment { Default, Top, Center, Bottom }

    public enum Locations { Default, Left, Top, Right, Bottom }
}
