using System.IO;

public static class FileInspector
{
	public static bool IsHidden(string path)
	{
		return (File.GetAttributes(path) & FileAttributes.Hidden) != 0;
	}

	public static bool IsSystem(string path)
	{
		return (File.GetAttributes(path) & FileAttributes.System) != 0;
	}

	public static bool IsHiddenFolder(string path)
	{
		return IsHidden(path);
	}

	public static bool IsSystemFolder(string path)
	{
		return IsSystem(path);
	}

	/// <summary>
	/// The length in bytes, as text that double.Parse reads back.
	/// </summary>
	public static string GetSize(string path)
	{
		return new FileInfo(path).Length.ToString();
	}
}
