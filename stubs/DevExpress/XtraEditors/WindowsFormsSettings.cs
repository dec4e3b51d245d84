// Stand-in for DevExpress.XtraEditors.WindowsFormsSettings (DevExpress is not served): skins are not
// rebuilt, so the look-and-feel only keeps the skin name it is given.
namespace DevExpress.XtraEditors
{
    public static class WindowsFormsSettings
    {
        public static LookAndFeelSettings DefaultLookAndFeel { get; } = new LookAndFeelSettings();
    }

    public class LookAndFeelSettings
    {
        public string SkinName { get; private set; }
        public string PaletteName { get; private set; }

        public void SetSkinStyle(string skinName, string paletteName)
        {
            SkinName = skinName;
            PaletteName = paletteName;
        }
    }
}
