/*
 * Adds an image resize entry to the Explorer context menu for files and folders, and on click
 * hands the selection to an external program. CanShowMenu rebuilds the menu for each selection
 * through UpdateMenu and CreateMenu, which fill one shared strip with a parent item and its
 * sub-items. Each sub-item carries a numeric Tag. OpenImageResize writes that Tag as the first
 * line of a temporary .lst file, followed by the selected folders and the files that pass an
 * extension filter. The Tag also picks which executable receives the file's path.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.FileIO;
using SharpShell.Attributes;
using SharpShell.SharpContextMenu;

namespace FENTEDOR.ImageResizeShell;

[ComVisible(true), COMServerAssociation(AssociationType.AllFilesAndFolders),
 COMServerAssociation(AssociationType.AllFiles)]
public class MgImageResizeShellMenu : SharpContextMenu
{
    /// <summary>
    /// Replaced on every click in OpenImageResize; it starts empty, so nothing matches before a
    /// click.
    /// </summary>
    private string[] _validExtensions = [];
    private ContextMenuStrip _menu;
    private ToolStripMenuItem _mainMenu;


    public MgImageResizeShellMenu()
    {
        menu = new ContextMenuStrip();
    }

    /// <summary>
    /// The setter locks on the instance while swapping the strip; the getter takes no lock.
    /// </summary>
    private ContextMenuStrip menu
    {
        get => _menu;
        set
        {
            lock (this)
            {
                _menu = value;
            }
        }
    }

    private ToolStripMenuItem MainMenu
    {
        get => _mainMenu;
        set
        {
            lock (this)
            {
                _mainMenu = value;
            }
        }
    }

    /// <summary>
    /// The menu is shown only when something is selected, and it is rebuilt first so the quick
    /// items reflect whether this selection holds folders.
    /// </summary>
    protected override bool CanShowMenu()
    {
        if (SelectedItemPaths.Any())
        {
            UpdateMenu();
            return true;
        }

        return false;
    }

    private void UpdateMenu()
    {
        try
        {
            // The previous parent item is disposed before a new one is built; any exception here
            // or in CreateMenu is swallowed.
            MainMenu?.Dispose();
            menu = CreateMenu();
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            var ignored = ex;
            ProjectData.ClearProjectError();
        }
    }

    protected override ContextMenuStrip CreateMenu()
    {
        ContextMenuStrip CreateMenuRet;
        try
        {
            // Reuses the strip made in the constructor, clearing it so repeated builds don't stack
            // entries.
            menu ??= new ContextMenuStrip();
            MainMenu?.DropDownItems.Clear();
            menu.Items.Clear();
            MainMenu = new ToolStripMenuItem
            {
                Text = "FENTEDOR Image Resize v3.0",
                Image = My.Resources.Resources.Logo16
            };

            var subItems = MainMenu.DropDownItems; // sub-items of MainMenu

            // we should hide menu items if there any directories are selected
            if (!ContainsFolder())
            {
                // Tags are 0 Resize, 1 Convert, 2 Quick Resize and 3 Quick Convert; the quick
                // items appear only when no folder is selected.
                subItems.Add("Quick Resize", null, OpenImageResize).Tag = 2;
                subItems.Add("Quick Convert", null, OpenImageResize).Tag = 3;
                subItems.Add("-");
            }

            subItems.Add("Resize Images", null, OpenImageResize).Tag = 0;
            subItems.Add("Convert Images", null, OpenImageResize).Tag = 1;
            subItems = null;
            // add the main-menu item to our menu
            menu.Items.Clear();
            menu.Items.Add(MainMenu);
            CreateMenuRet = menu;
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            var ignored = ex;
            // On failure the caller receives null instead of a menu.
            CreateMenuRet = null;
            ProjectData.ClearProjectError();
        }

        return CreateMenuRet;
    }

    private bool ContainsFolder()
    {
        // Returns true as soon as any selected path has the directory attribute.
        return SelectedItemPaths.Any(s => File.GetAttributes(s).HasFlag(FileAttributes.Directory));
    }

    public void OpenImageResize(object sender, EventArgs e)
    {
        var imagePathSet = new System.Collections.Generic.List<string>();
        // The clicked item's Tag goes first in the list, ahead of every path.
        imagePathSet.Add(Conversions.ToString(NewLateBinding.LateGet(sender, null, "Tag", Array.Empty<object>(), null,
            null, null)));
        // Reads this file's text and parses it as a number. Exactly 4 enables the longer extension
        // list, from .heic through .avif; any other number keeps the seven basic formats.
        if (Conversions.ToDouble(FileSystem.ReadAllText(Path.Combine(My.MyProject.Application.Info.DirectoryPath,
                "FENTEDOR.Services.dll"))) == 4.0)
            _validExtensions =
            [
                ".bmp", ".jpeg", ".jpg", ".png", ".gif", ".tif", ".tiff", ".heic", ".psd", ".svg", ".webp", ".avif"
            ];
        else
            _validExtensions =
            [
                ".bmp", ".jpeg", ".jpg", ".png", ".gif", ".tif", ".tiff"
            ];

        int selectedCount = SelectedItemPaths.Count();

        // Folders pass unfiltered. Files are kept only if their lowercased extension is listed, so
        // "A.JPG" matches ".jpg" while "notes.txt" is dropped.
        for (int i = 0; i <= checked(selectedCount - 1); i = checked(i + 1))
        {
            if (File.GetAttributes(SelectedItemPaths.ElementAtOrDefault(i)).HasFlag(FileAttributes.Directory))
            {
                imagePathSet.Add(SelectedItemPaths.ElementAtOrDefault(i));
                continue;
            }

            string ext = Path.GetExtension(SelectedItemPaths.ElementAtOrDefault(i)).ToLower();
            // valid extension?
            if (_validExtensions.Contains(ext))
                imagePathSet.Add(SelectedItemPaths.ElementAtOrDefault(i));
        }

        // convert list to single string by delimiter \r\n
        string filenames = string.Join("\r\n", imagePathSet.ToArray());
        // get a temporary file
        // NOTE: the exact filename doesn't matter since we append .lst to it
        string txtFile = Path.Combine(My.MyProject.Computer.FileSystem.SpecialDirectories.Temp,
            Path.GetRandomFileName());
        // A random name such as "abcdefgh.ijk" becomes "abcdefgh.ijk.lst".
        txtFile += ".lst";
        // prevent trailing newlines
        FileSystem.WriteAllText(txtFile, filenames.Trim(), false);
        var p = new Process();
        ProcessStartInfo startInfo = p.StartInfo;
        // Tag holds a boxed int, so only Tags 2 and 3 select mgirb.exe.
        if (NewLateBinding.LateGet(sender, null, "Tag", Array.Empty<object>(), null, null, null) is > 1)
            startInfo.FileName = Path.Combine(My.MyProject.Application.Info.DirectoryPath, "mgirb.exe");
        else
            startInfo.FileName = Path.Combine(My.MyProject.Application.Info.DirectoryPath, "mgir.exe");

        startInfo.WorkingDirectory = My.MyProject.Application.Info.DirectoryPath;
        // Quoting keeps a temp path with spaces as one argument.
        startInfo.Arguments = "\"" + txtFile + "\"";
        // The process starts without waiting, and the list file is left in the temp directory.
        p.Start();
    }
}
