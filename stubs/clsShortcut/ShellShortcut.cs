// Stand-in for clsShortcut.ShellShortcut, a wrapper of the shell's IShellLink COM object (not here). It
// reads and writes the .lnk file itself, in the Shell Link binary format: the header, the LinkInfo
// block with the target's local path, and the working folder and icon location strings.
// A missing or unreadable file gives empty values. ANSI paths use the system encoding.
using System;
using System.IO;
using System.Text;

namespace clsShortcut
{
    public class ShellShortcut
    {
        private const int HasLinkTargetIdList = 0x1, HasLinkInfo = 0x2, HasName = 0x4, HasRelativePath = 0x8,
            HasWorkingDir = 0x10, HasArguments = 0x20, HasIconLocation = 0x40, IsUnicode = 0x80;
        private static readonly byte[] LinkClsid = new Guid("00021401-0000-0000-C000-000000000046").ToByteArray();
        private readonly string linkPath;

        public ShellShortcut(string linkPath)
        {
            this.linkPath = linkPath;
            Path = WorkingDirectory = IconPath = string.Empty;
            try
            {
                Read(File.ReadAllBytes(linkPath));
            }
            catch (Exception)
            {
                Path = WorkingDirectory = IconPath = string.Empty;
            }
        }

        /// <summary>The target's path.</summary>
        public string Path { get; set; }

        public string WorkingDirectory { get; private set; }

        public string IconPath { get; private set; }

        private void Read(byte[] data)
        {
            int flags = BitConverter.ToInt32(data, 20);
            int at = 76;
            if ((flags & HasLinkTargetIdList) != 0)
            {
                at += 2 + BitConverter.ToUInt16(data, at);
            }
            if ((flags & HasLinkInfo) != 0)
            {
                int headerSize = BitConverter.ToInt32(data, at + 4);
                int baseOffset = BitConverter.ToInt32(data, at + 16), suffixOffset = BitConverter.ToInt32(data, at + 24);
                if ((BitConverter.ToInt32(data, at + 8) & 1) != 0)
                {
                    Path = headerSize >= 0x24
                        ? UnicodeZ(data, at + BitConverter.ToInt32(data, at + 28)) + UnicodeZ(data, at + BitConverter.ToInt32(data, at + 32))
                        : AnsiZ(data, at + baseOffset) + AnsiZ(data, at + suffixOffset);
                }
                at += BitConverter.ToInt32(data, at);
            }
            bool unicode = (flags & IsUnicode) != 0;
            string relativePath = string.Empty;
            foreach (int flag in new[] { HasName, HasRelativePath, HasWorkingDir, HasArguments, HasIconLocation })
            {
                if ((flags & flag) == 0)
                {
                    continue;
                }
                int count = BitConverter.ToUInt16(data, at);
                int bytes = unicode ? count * 2 : count;
                string text = (unicode ? Encoding.Unicode : Encoding.Default).GetString(data, at + 2, bytes);
                at += 2 + bytes;
                if (flag == HasRelativePath) relativePath = text;
                if (flag == HasWorkingDir) WorkingDirectory = text;
                if (flag == HasIconLocation) IconPath = text;
            }
            if (Path.Length == 0 && relativePath.Length > 0)
            {
                Path = System.IO.Path.GetFullPath(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(linkPath), relativePath));
            }
        }

        private static string AnsiZ(byte[] data, int at)
        {
            int end = Array.IndexOf(data, (byte)0, at);
            return Encoding.Default.GetString(data, at, end - at);
        }

        private static string UnicodeZ(byte[] data, int at)
        {
            int end = at;
            while (data[end] != 0 || data[end + 1] != 0)
            {
                end += 2;
            }
            return Encoding.Unicode.GetString(data, at, end - at);
        }

        /// <summary>Writes the shortcut file with the target path, working folder and icon location.</summary>
        public void Save()
        {
            byte[] basePath = Encoding.Default.GetBytes(Path + "\0");
            int flags = HasLinkInfo | IsUnicode | (WorkingDirectory.Length > 0 ? HasWorkingDir : 0) | (IconPath.Length > 0 ? HasIconLocation : 0);
            using (var writer = new BinaryWriter(File.Create(linkPath), Encoding.Unicode))
            {
                writer.Write(76);
                writer.Write(LinkClsid);
                writer.Write(flags);
                writer.Write(new byte[32]); // attributes, three file times, file size
                writer.Write(0); // icon index
                writer.Write(1); // show normal
                writer.Write(new byte[12]); // hot key, reserved
                // LinkInfo: a 0x1C header, a volume id (fixed drive, empty label), the local base path
                // and an empty common path suffix.
                const int volumeSize = 0x11;
                writer.Write(0x1C + volumeSize + basePath.Length + 1);
                writer.Write(0x1C);
                writer.Write(1);
                writer.Write(0x1C);
                writer.Write(0x1C + volumeSize);
                writer.Write(0);
                writer.Write(0x1C + volumeSize + basePath.Length);
                writer.Write(volumeSize);
                writer.Write(3);
                writer.Write(0);
                writer.Write(0x10);
                writer.Write((byte)0);
                writer.Write(basePath);
                writer.Write((byte)0);
                foreach (string text in new[] { WorkingDirectory, IconPath })
                {
                    if (text.Length > 0)
                    {
                        writer.Write((ushort)text.Length);
                        writer.Write(Encoding.Unicode.GetBytes(text));
                    }
                }
                writer.Write(0); // terminal block
            }
        }
    }
}
