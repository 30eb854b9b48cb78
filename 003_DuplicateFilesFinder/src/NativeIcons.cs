/*
 * Wraps Win32 shell and user32 icon functions to get icons and bitmaps from files, from the
 * shell's per-file icons and from in-memory images. The extract helpers treat index -1 as 0 and
 * return null instead of throwing when anything fails. Icons created through Icon.FromHandle do
 * not own their native handles. The Bitmap.FromHicon paths copy the image and then call
 * DestroyIcon on the handles they obtained. SplitIconLocation separately parses "path,index" text
 * into its two parts.
 */
using System;
using System.IO;
using System.Text;
using System.Reflection;
using System.Drawing;
using System.Management;
using Microsoft.Win32;
using System.Runtime.InteropServices;
using System.ComponentModel;

public sealed partial class NativeIcons
{
    [DllImport("user32.dll", EntryPoint = "DestroyIcon", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
    public extern static int DestroyIcon(IntPtr hIcon);

    [DllImport("shell32.dll", EntryPoint = "ExtractIconA", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
    static extern IntPtr ExtractIcon(IntPtr hInst, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpszExeFileName, int nIconIndex);

    [DllImport("shell32.dll", EntryPoint = "ExtractIconExA", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
    static extern int ExtractIconEx([MarshalAs(UnmanagedType.VBByRefStr)] ref string icoFileName, int iconIndex, ref IntPtr hLargeIcon, ref IntPtr hSmallIcon, int nIcons);

    [DllImport("shell32.dll", EntryPoint = "#62", ExactSpelling = true, CharSet = CharSet.Unicode, SetLastError = true)]
    public static extern int PickIconDlg(IntPtr hWnd, StringBuilder pszIconPath, int cchIconPath, ref int piIconIndex);

    [DllImport("shell32", EntryPoint = "SHGetFileInfo", CharSet = CharSet.Auto, SetLastError = true)]
    static extern int SHGetFileInfo([MarshalAs(UnmanagedType.VBByRefStr)] ref string pszPath, int dwFileAttributes, ref ShellFileInfo psfi, int cbFileInfo, ShellIconFlags uFlags);

    /// <summary>
    /// Managed mirror of the shell's file-info structure. Its field order and the fixed 260- and
    /// 80-character sizes determine its marshaled size, which is passed to SHGetFileInfo as
    /// cbFileInfo.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
    private struct ShellFileInfo
    {
        public IntPtr IconHandle;
        public int IconIndex;
        public int Attributes;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 260)]
        public string DisplayName;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 80)]
        public string TypeName;
    }

    /// <summary>
    /// Paints the color onto a new bitmap starting at (2,1) and converts it to an icon. Disposing
    /// the bitmap afterwards does not free the handle from GetHicon that the returned icon wraps.
    /// </summary>
    public static Icon CreateColorIcon(Color color, int width, int height)
    {
        Bitmap bitmap = new Bitmap(width, height);
        Graphics g = Graphics.FromImage(bitmap);
        SolidBrush brush = new SolidBrush(color);

        g.FillRectangle(brush, 2, 1, width, height);

        g.Dispose();
        brush.Dispose();

        IntPtr hIcon = bitmap.GetHicon();
        Icon icon = Icon.FromHandle(hIcon);

        bitmap.Dispose();

        return icon;
    }

    public static Bitmap ExtractBitmap(string fileName, int index)
    {
        try
        {
            if (index == -1)
            {
                index = 0;
            }

            // ExtractIcon receives the instance handle of this program's first module as its hInst
            // argument.
            IntPtr hInst = Marshal.GetHINSTANCE(Assembly.GetExecutingAssembly().GetModules()[0]);
            IntPtr hIcon = ExtractIcon(hInst, ref fileName, index);
            Bitmap bitmap = Bitmap.FromHicon(hIcon);

            // FromHicon copies the icon, so its handle is freed here.
            DestroyIcon(hIcon);
            return bitmap;
        }
        catch
        {
        }
        return null;
    }

    public static Icon ExtractFileIcon(string fileName, int index)
    {
        try
        {
            if (index == -1)
            {
                index = 0;
            }

            IntPtr hInst = Marshal.GetHINSTANCE(Assembly.GetExecutingAssembly().GetModules()[0]);
            IntPtr hIcon = ExtractIcon(hInst, ref fileName, index);

            return Icon.FromHandle(hIcon);
        }
        catch
        {
        }
        return null;
    }

    public static Icon GetShellFileIcon(string Path, IconSizeFlags attributeFlags, string DestinationSave)
    {
        try
        {
            int iFlag = 0;
            ShellFileInfo shfi = new ShellFileInfo();
            int fileInfoSize = Marshal.SizeOf(shfi);
            iFlag = (int)(ShellIconFlags.USEFILEATTRIBUTES | ShellIconFlags.ICON);
            iFlag = iFlag | (int)attributeFlags;
            SHGetFileInfo(ref Path, 0x100, ref shfi, fileInfoSize, (ShellIconFlags)iFlag);
            // The handle that SHGetFileInfo placed in shfi.IconHandle is wrapped here, not copied.
            Icon returnIco = Icon.FromHandle(shfi.IconHandle);

            // An empty DestinationSave skips saving. Otherwise the icon is written to that path,
            // replacing any existing file.
            if (DestinationSave != String.Empty)
            {
                FileStream fs = new FileStream(DestinationSave, FileMode.Create);
                returnIco.Save(fs);
                fs.Close();
            }

            return returnIco;
        }
        catch
        {
        }
        return null;
    }

    public static Bitmap ExtractLibraryBitmap(string icoFileName, short iconIndex, bool large)
    {
        try
        {
            IntPtr smallIcon = IntPtr.Zero;
            IntPtr largeIcon = IntPtr.Zero;

            if (iconIndex == -1)
            {
                iconIndex = 0;
            }

            // Asks for one icon at the given index. A result of zero or less means nothing was
            // extracted, so null is returned.
            if (ExtractIconEx(ref icoFileName, iconIndex, ref largeIcon, ref smallIcon, 1) <= 0)
            {
                return null;
            }

            IntPtr ptrIcon;

            if (large == true)
            {
                ptrIcon = largeIcon;
            }
            else
            {
                ptrIcon = smallIcon;
            }

            // FromHicon copies the chosen icon, so afterwards both native handles are destroyed,
            // including the size that was not used.
            Bitmap iconForFile = Bitmap.FromHicon(ptrIcon);

            if (largeIcon != IntPtr.Zero)
            {
                DestroyIcon(largeIcon);
            }
            if (smallIcon != IntPtr.Zero)
            {
                DestroyIcon(smallIcon);
            }

            return (iconForFile);
        }
        catch
        {
        }
        return null;
    }

    public static Icon ConvertImageToIcon(Image image)
    {
        Bitmap bitmap = new Bitmap(image);
        Icon ico = Icon.FromHandle(bitmap.GetHicon());

        bitmap.Dispose();
        return ico;
    }

    /// <summary>
    /// Splits text of the form "path,index". With exactly two parts, an index starting with the
    /// marker character is rewritten: the marker is dropped and one is subtracted, so the marker
    /// followed by 5 becomes "4". With one part the array is grown to two; with one part or with
    /// three or more, element 1 is set to the default index text, and any further parts stay in the
    /// array.
    /// </summary>
    public static string[] SplitIconLocation(string pathIcon)
    {
        string[] retArray;

        retArray = pathIcon.Split(",".ToCharArray());

        if (retArray.Length == 2)
        {
            if (retArray[1][0].ToString() == StringDecoder.ResolveString(-1624134831))
            {
                // double.Parse uses the current culture and throws FormatException on non-numeric
                // text, which propagates to the caller.
                retArray[1] = (double.Parse(retArray[1].Remove(0, 1)) - 1).ToString();
            }

            return retArray;
        }
        else
        {
            if (retArray.Length < 2)
            {
                Array.Resize(ref retArray, 2);
            }

            retArray[1] = StringDecoder.ResolveString(-1624134839);
            return retArray;
        }
    }
}
