// Stands in for the IWshRuntimeLibrary COM interop (WshShell, IWshShortcut): only CreateShortcut and the
// shortcut's TargetPath, read from the .lnk file by Shell32.ShellLinkObject of this stand-in.
using System.IO;

namespace IWshRuntimeLibrary
{
    public interface IWshShortcut
    {
        string TargetPath { get; }
    }

    public class WshShell
    {
        // As with the COM object, a path with no file yet gives an empty shortcut.
        public object CreateShortcut(string pathLink) =>
            new WshShortcut(File.Exists(pathLink) ? new Shell32.ShellLinkObject(pathLink).Path : "");

        private class WshShortcut : IWshShortcut
        {
            public WshShortcut(string targetPath) { TargetPath = targetPath; }
            public string TargetPath { get; }
        }
    }
}
