// Stand-in for DevExpress.XtraLayout.Utils.LayoutVisibility (DevExpress is not served): whether a layout item shows.
namespace DevExpress.XtraLayout.Utils
{
    public enum LayoutVisibility { Always, Never, OnlyInCustomization, OnlyInRuntime }
}
