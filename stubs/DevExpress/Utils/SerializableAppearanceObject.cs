// Stand-in for DevExpress.Utils.SerializableAppearanceObject (DevExpress is not served): an appearance a designer
// passes to editor buttons.
namespace DevExpress.Utils
{
    public class SerializableAppearanceObject : AppearanceObject
    {
    }
}
