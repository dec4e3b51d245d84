// Does Explorer's part for the shell menu and no more: hands it the selected paths, asks for its
// menu, prints the items and clicks the one named by the first argument.
// Usage: ShellMenuHost.exe "<item text>" <path> [<path> ...]
using System;
using System.Linq;
using System.Windows.Forms;
using FENTEDOR.ImageResizeShell;

internal static class Program
{
    private static int Main(string[] args)
    {
        var menu = new MgImageResizeShellMenu().QueryContextMenu(args.Skip(1));
        if (menu == null)
        {
            Console.WriteLine("no menu");
            return 1;
        }

        var items = menu.Items.OfType<ToolStripMenuItem>().SelectMany(m => m.DropDownItems.Cast<ToolStripItem>()).ToList();
        foreach (var item in items)
            Console.WriteLine(item.Text);

        var chosen = items.FirstOrDefault(i => i.Text == args[0]);
        if (chosen == null)
        {
            Console.WriteLine("no item " + args[0]);
            return 1;
        }

        chosen.PerformClick();
        return 0;
    }
}
