using System;
using System.Drawing;
using System.IO;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Text;

public sealed partial class IconExtractor
{
	private struct ShellFileInfo
	{
		public IntPtr IconHandle;

		public int IconIndex;

		public int Attributes;

		[MarshalAs(UnmanagedType.LPStr)]
		public string DisplayName;

		[MarshalAs(UnmanagedType.LPStr)]
		public string TypeName;
	}

	[DllImport("user32.dll", EntryPoint = "DestroyIcon", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
	public static extern int DestroyIcon(int hIcon);

	[DllImport("shell32.dll", EntryPoint = "ExtractIconA", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
	private static extern IntPtr ExtractIcon(IntPtr hInstance, [MarshalAs(UnmanagedType.VBByRefStr)] ref string fileName, int iconIndex);

	[DllImport("shell32.dll", EntryPoint = "ExtractIconExA", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
	private static extern int ExtractIconEx([MarshalAs(UnmanagedType.VBByRefStr)] ref string fileName, int iconIndex, ref int largeIcon, ref int smallIcon, int iconCount);

	[DllImport("shell32.dll", EntryPoint = "#62", CharSet = CharSet.Unicode, ExactSpelling = true, SetLastError = true)]
	public static extern int PickIconDlg(IntPtr hwndOwner, StringBuilder lpstrFile, int nMaxFile, ref int lpdwIconIndex);

	[DllImport("shell32", EntryPoint = "SHGetFileInfo", CharSet = CharSet.Auto, SetLastError = true)]
	private static extern int SHGetFileInfo([MarshalAs(UnmanagedType.VBByRefStr)] ref string lpszPath, int dwFileAttributes, ref ShellFileInfo psfi, int cbFileInfo, ShellInfoFlags uFlags);

	public static Icon CreateSolidIcon(Color color, int width, int height)
	{
		using (SolidBrush brush = new SolidBrush(color))
		{
			using (Bitmap bitmap = new Bitmap(width, height))
			{
				using (Graphics graphics = Graphics.FromImage(bitmap))
				{
					graphics.FillRectangle(brush, 2, 1, width, height);
					IntPtr hicon = bitmap.GetHicon();
					return Icon.FromHandle(hicon);
				}
			}
		}
	}

	public static Bitmap LoadIconBitmap(string fileName, int index)
	{
		try
		{
			if (index == -1)
			{
				index = 0;
			}
			IntPtr hINSTANCE = Marshal.GetHINSTANCE(Assembly.GetExecutingAssembly().GetModules()[0]);
			return Bitmap.FromHicon(ExtractIcon(hINSTANCE, ref fileName, index));
		}
		catch (Exception)
		{
		}
		return null;
	}

	public static Icon LoadIcon(string fileName, int index)
	{
		try
		{
			if (index == -1)
			{
				index = 0;
			}
			IntPtr hINSTANCE = Marshal.GetHINSTANCE(Assembly.GetExecutingAssembly().GetModules()[0]);
			return Icon.FromHandle(ExtractIcon(hINSTANCE, ref fileName, index));
		}
		catch (Exception)
		{
		}
		return null;
	}

	public static Icon GetShellIcon(string path, IconSizeFlags size, string savePath)
	{
		try
		{
			ShellFileInfo psfi = new ShellFileInfo();
			int fileInfoSize = Marshal.SizeOf(psfi);
			ShellInfoFlags flags = ShellInfoFlags.Icon | ShellInfoFlags.UseFileAttributes;
			flags = flags | (ShellInfoFlags)size;
			SHGetFileInfo(ref path, 256, ref psfi, fileInfoSize, flags);
			Icon result = Icon.FromHandle(psfi.IconHandle);
			if (savePath != string.Empty)
			{
				FileStream fileStream = new FileStream(savePath, FileMode.Create);
				result.Save(fileStream);
				fileStream.Close();
			}
			return result;
		}
		catch (Exception)
		{
		}
		return null;
	}

	public static Bitmap ExtractIconPairBitmap(string fileName, short index, bool large)
	{
		try
		{
			int largeIcon = 0;
			int smallIcon = 0;
			if (index == -1)
			{
				index = 0;
			}
			if (ExtractIconEx(ref fileName, index, ref largeIcon, ref smallIcon, 1) > 0)
			{
				IntPtr intPtr = (large ? new IntPtr(largeIcon) : new IntPtr(smallIcon));
				Bitmap result = Bitmap.FromHicon(intPtr);
				if (largeIcon != 0)
				{
					DestroyIcon(largeIcon);
				}
				if (smallIcon != 0)
				{
					DestroyIcon(smallIcon);
				}
				return result;
			}
		}
		catch (Exception)
		{
		}
		return null;
	}

	public static Icon ImageToIcon(Image image)
	{
		Bitmap bitmap = new Bitmap(image);
		IntPtr hicon = bitmap.GetHicon();
		Icon result = Icon.FromHandle(hicon);
		bitmap.Dispose();
		return result;
	}

	public static string[] ParseIconLocation(string location)
	{
		string[] parts = location.Split(',');
		if (parts.Length == 2)
		{
			if (parts[1][0].ToString() == StringLookup.Get(1272068697))
			{
				parts[1] = (double.Parse(parts[1].Remove(0, 1)) - 1.0).ToString();
			}
			return parts;
		}
		if (parts.Length < 2)
		{
			Array.Resize(ref parts, 2);
		}
		parts[1] = StringLookup.Get(1272068689);
		return parts;
	}
}
