// Stand-in for DevExpress.Utils.KeyShortcut (DevExpress is not served): holds a shortcut key combination.
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public class KeyShortcut
    {
        public KeyShortcut(Keys key)
        {
            Key = key;
        }

        public Keys Key { get; }

        public bool IsExist => Key != Keys.None;

        public override string ToString() => IsExist ? new KeysConverter().ConvertToString(Key) : string.Empty;
    }
}
