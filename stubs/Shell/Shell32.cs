// Stands in for the Shell32 COM interop (Shell, Folder, FolderItems, FolderItem, ShellLinkObject): only the
// members the callers use to read a shortcut. ShellLinkObject reads the .lnk file itself (MS-SHLLINK:
// header, LinkTargetIDList skipped, LinkInfo local base path, StringData).
using System;
using System.IO;
using System.Text;

namespace Shell32
{
    public class Shell
    {
        /// <summary>
        /// In this stub every path gives a Folder, even one that does not exist, while Shell32's
        /// NameSpace returns null when it cannot open the folder.
        /// </summary>
        public Folder NameSpace(string dir) => new Folder(dir);
    }

    public class Folder
    {
        private readonly string _path;
        internal Folder(string path) { _path = path; }
        public FolderItems Items() => new FolderItems(_path);
    }

    public class FolderItems
    {
        private readonly string _path;
        internal FolderItems(string path) { _path = path; }

        // Nothing when the folder holds no such item.
        public FolderItem Item(string name)
        {
            string path = System.IO.Path.Combine(_path, name);
            return File.Exists(path) || Directory.Exists(path) ? new FolderItem(path) : null;
        }
    }

    public class FolderItem
    {
        private readonly string _path;
        internal FolderItem(string path) { _path = path; }
        public bool IsLink => File.Exists(_path) && _path.EndsWith(".lnk", StringComparison.OrdinalIgnoreCase);
        public object GetLink => new ShellLinkObject(_path);
    }

    public class ShellLinkObject
    {
        private const int HasLinkTargetIDList = 0x1, HasLinkInfo = 0x2, HasName = 0x4, HasRelativePath = 0x8,
            HasWorkingDir = 0x10, HasArguments = 0x20, IsUnicode = 0x80;

        public string Path { get; } = "";
        public string Arguments { get; } = "";
        public string Description { get; } = "";
        public string WorkingDirectory { get; } = "";

        public ShellLinkObject(string linkPath)
        {
            byte[] data = File.ReadAllBytes(linkPath);
            int flags = BitConverter.ToInt32(data, 20);
            int pos = 76;
            // The target ID list is skipped here, so in this stub a link whose target is stored
            // only in that list gets an empty Path, while Shell32 resolves the target through it.
            if ((flags & HasLinkTargetIDList) != 0)
                pos += 2 + BitConverter.ToUInt16(data, pos);
            if ((flags & HasLinkInfo) != 0)
            {
                int headerSize = BitConverter.ToInt32(data, pos + 4);
                // VolumeIDAndLocalBasePath: the local path, then the common suffix (Unicode offsets when the header has them).
                if ((BitConverter.ToInt32(data, pos + 8) & 1) != 0)
                {
                    if (headerSize >= 0x24)
                        Path = ReadZ(data, pos + BitConverter.ToInt32(data, pos + 28), true) +
                               ReadZ(data, pos + BitConverter.ToInt32(data, pos + 32), true);
                    else
                        Path = ReadZ(data, pos + BitConverter.ToInt32(data, pos + 16), false) +
                               ReadZ(data, pos + BitConverter.ToInt32(data, pos + 24), false);
                }
                pos += BitConverter.ToInt32(data, pos);
            }
            bool unicode = (flags & IsUnicode) != 0;
            if ((flags & HasName) != 0) Description = ReadCounted(data, ref pos, unicode);
            string relativePath = (flags & HasRelativePath) != 0 ? ReadCounted(data, ref pos, unicode) : "";
            if ((flags & HasWorkingDir) != 0) WorkingDirectory = ReadCounted(data, ref pos, unicode);
            if ((flags & HasArguments) != 0) Arguments = ReadCounted(data, ref pos, unicode);
            if (Path == "" && relativePath != "")
                Path = System.IO.Path.GetFullPath(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(linkPath), relativePath));
        }

        // A NUL-terminated string at offset.
        private static string ReadZ(byte[] data, int offset, bool unicode)
        {
            int end = offset;
            if (unicode)
                while (data[end] != 0 || data[end + 1] != 0) end += 2;
            else
                while (data[end] != 0) end++;
            return (unicode ? Encoding.Unicode : Encoding.Default).GetString(data, offset, end - offset);
        }

        // A StringData entry: a 16-bit character count, then the characters.
        private static string ReadCounted(byte[] data, ref int pos, bool unicode)
        {
            int count = BitConverter.ToUInt16(data, pos) * (unicode ? 2 : 1);
            string text = (unicode ? Encoding.Unicode : Encoding.Default).GetString(data, pos + 2, count);
            pos += 2 + count;
            return text;
        }
    }
}
