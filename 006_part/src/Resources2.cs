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

	public static Icon GetIconResource01()
	{
		return GetIcon("IconResource01");
	}

	public static Icon GetIconResource02()
	{
		return GetIcon("IconResource02");
	}

	public static Icon GetIconResource04()
	{
		return GetIcon("IconResource04");
	}

	public static Icon GetIconResource05()
	{
		return GetIcon("IconResource05");
	}

	public static Icon GetIconResource06()
	{
		return GetIcon("IconResource06");
	}

	public static Icon GetIconResource07()
	{
		return GetIcon("IconResource07");
	}

	public static Icon GetIconResource09()
	{
		return GetIcon("IconResource09");
	}

	public static Icon GetIconResource10()
	{
		return GetIcon("IconResource10");
	}

	public static Icon GetIconResource11()
	{
		return GetIcon("IconResource11");
	}

	public static Icon GetIconResource13()
	{
		return GetIcon("IconResource13");
	}

	public static Icon GetIconResource15()
	{
		return GetIcon("IconResource15");
	}

	public static Icon GetIconResource16()
	{
		return GetIcon("IconResource16");
	}

	public static Icon GetIconResource18()
	{
		return GetIcon("IconResource18");
	}
}
