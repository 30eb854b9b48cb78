using System.Drawing;
using System.Resources;

/// <summary>
/// The main window's icons; all are blank placeholders.
/// </summary>
internal static class Resources2
{
	private static ResourceManager resources = new ResourceManager("Resources2", typeof(Resources2).Assembly);

	private static Icon GetIcon(string name)
	{
		return (Icon)resources.GetObject(name);
	}

	public static Icon GetFormIcon()
	{
		return GetIcon("FormIcon");
	}

	public static Icon GetAboutIcon()
	{
		return GetIcon("IconResource01");
	}

	public static Icon GetAddToSkipIcon()
	{
		return GetIcon("IconResource02");
	}

	public static Icon GetExitIcon()
	{
		return GetIcon("IconResource04");
	}

	public static Icon GetFileMasksIcon()
	{
		return GetIcon("IconResource05");
	}

	public static Icon GetDeleteIcon()
	{
		return GetIcon("IconResource06");
	}

	public static Icon GetUnselectIcon()
	{
		return GetIcon("IconResource07");
	}

	public static Icon GetFreeUpIcon()
	{
		return GetIcon("IconResource09");
	}

	public static Icon GetSkipOptionsIcon()
	{
		return GetIcon("IconResource10");
	}

	public static Icon GetOpenIcon()
	{
		return GetIcon("IconResource11");
	}

	public static Icon GetOpenLocationIcon()
	{
		return GetIcon("IconResource13");
	}

	public static Icon GetScanIcon()
	{
		return GetIcon("IconResource15");
	}

	public static Icon GetSelectIcon()
	{
		return GetIcon("IconResource16");
	}

	public static Icon GetFileOptionsIcon()
	{
		return GetIcon("IconResource18");
	}
}
