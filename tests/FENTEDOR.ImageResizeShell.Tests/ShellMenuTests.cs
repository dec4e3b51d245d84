/*
 * Tests the context menu that MgImageResizeShellMenu builds: which items QueryContextMenu offers
 * for files and for folders, and what clicking an item writes. Each test gets a fresh temp folder
 * holding a subfolder and four files, and starts with the data file beside the application
 * deleted. A test writes that data file itself when it needs one. Clicks are checked through the
 * .lst files that appear in the temp directory, found by comparing its listing before and after
 * the click.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using FENTEDOR.ImageResizeShell;
using Microsoft.VisualBasic.ApplicationServices;
using Xunit;

public class ShellMenuTests : IDisposable
{
    private readonly string _folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
    /// <summary>
    /// The data file lives in the application directory, so all tests share it. The constructor and
    /// Dispose both delete it so that no test sees what another one wrote.
    /// </summary>
    private readonly string _dataFile = Path.Combine(new ApplicationBase().Info.DirectoryPath, "FENTEDOR.Services.dll");

    public ShellMenuTests()
    {
        File.Delete(_dataFile);
        Directory.CreateDirectory(Path.Combine(_folder, "sub"));
        // The files hold only "x", so they are not real images and only their names and extensions
        // matter.
        foreach (var name in new[] { "a.JPG", "b.png", "c.txt", "d.webp" })
            File.WriteAllText(Path.Combine(_folder, name), "x");
    }

    public void Dispose()
    {
        Directory.Delete(_folder, true);
        File.Delete(_dataFile);
    }

    private string[] Paths(params string[] names) => names.Select(n => Path.Combine(_folder, n)).ToArray();

    private static ToolStripItem[] Items(ContextMenuStrip menu) =>
        menu.Items.OfType<ToolStripMenuItem>().Single().DropDownItems.Cast<ToolStripItem>().ToArray();

    [Fact]
    public void FilesGetTheQuickItemsAndAFolderOnlyTheMainOnes()
    {
        var files = Items(new MgImageResizeShellMenu().QueryContextMenu(Paths("a.JPG", "c.txt")));
        // The empty text at index 2 belongs to the separator that the next line checks.
        Assert.Equal(new[] { "Quick Resize", "Quick Convert", "", "Resize Images", "Convert Images" }, files.Select(i => i.Text));
        Assert.IsType<ToolStripSeparator>(files[2]);

        var withFolder = Items(new MgImageResizeShellMenu().QueryContextMenu(Paths("a.JPG", "sub")));
        Assert.Equal(new[] { "Resize Images", "Convert Images" }, withFolder.Select(i => i.Text));

        // An empty selection gives null, not an empty menu.
        Assert.Null(new MgImageResizeShellMenu().QueryContextMenu(new string[0]));
    }

    [Fact]
    public void TheListFileHoldsTheModeAndTheImagesOfTheEditionsList()
    {
        File.WriteAllText(_dataFile, "1");
        var lines = Click(Paths("a.JPG", "b.png", "c.txt", "d.webp"), "Quick Resize");
        // With "1" in the data file, the first line is expected to be mode 2, and only a.JPG and
        // b.png are kept.
        Assert.Equal(new[] { "2" }.Concat(Paths("a.JPG", "b.png")), lines);

        File.WriteAllText(_dataFile, "4.0");
        lines = Click(Paths("sub", "a.JPG", "c.txt", "d.webp"), "Convert Images");
        // With "4.0" in the data file, the first line is expected to be mode 1, and the folder and
        // d.webp are kept as well; only c.txt is dropped.
        Assert.Equal(new[] { "1" }.Concat(Paths("sub", "a.JPG", "d.webp")), lines);
    }

    [Fact]
    public void AMissingDataFileStopsTheClickBeforeAnythingIsWritten()
    {
        // This snapshot means .lst files left by earlier runs are not counted as written by this
        // click.
        var before = Directory.GetFiles(Path.GetTempPath(), "*.lst");
        var item = Items(new MgImageResizeShellMenu().QueryContextMenu(Paths("a.JPG"))).Single(i => i.Text == "Quick Convert");
        // The constructor deleted the data file, so the click is expected to fail on reading it.
        Assert.ThrowsAny<IOException>(() => item.PerformClick());
        Assert.Empty(Directory.GetFiles(Path.GetTempPath(), "*.lst").Except(before));
    }

    // Clicks the named item and returns the lines of the list file it wrote. The program it then
    // starts is not beside the test, so that start fails after the file is written.
    private string[] Click(string[] paths, string item)
    {
        var before = Directory.GetFiles(Path.GetTempPath(), "*.lst");
        var menuItem = Items(new MgImageResizeShellMenu().QueryContextMenu(paths)).Single(i => i.Text == item);
        Assert.ThrowsAny<Exception>(() => menuItem.PerformClick());
        // Single requires that the click wrote exactly one new .lst file.
        var written = Directory.GetFiles(Path.GetTempPath(), "*.lst").Except(before).Single();
        var lines = File.ReadAllLines(written);
        // Deleting the file keeps it out of the listings that later clicks compare against.
        File.Delete(written);
        return lines;
    }
}
