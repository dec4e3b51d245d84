// Stand-in for SharpShell's SharpContextMenu (SharpShell is not served): Explorer hands a shell
// extension the selected paths and asks whether it shows a menu, then for the menu itself.
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace SharpShell.SharpContextMenu
{
    public abstract class SharpContextMenu
    {
        /// <summary>The paths selected in the shell when the menu was asked for.</summary>
        public IEnumerable<string> SelectedItemPaths { get; private set; } = Enumerable.Empty<string>();

        protected abstract bool CanShowMenu();

        protected abstract ContextMenuStrip CreateMenu();

        /// <summary>
        /// The host's way in, as Explorer's right-click: hands over the selection, asks
        /// CanShowMenu and, when it says yes, CreateMenu. Returns Nothing when no menu is shown.
        /// </summary>
        public ContextMenuStrip QueryContextMenu(IEnumerable<string> selectedItemPaths)
        {
            SelectedItemPaths = selectedItemPaths.ToArray();
            return CanShowMenu() ? CreateMenu() : null;
        }
    }
}
