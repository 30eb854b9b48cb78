using System.Drawing;

/// <summary>
/// The form's and the commands' icons: one blank placeholder stands for each of them.
/// </summary>
public static class IconLibrary
{
	private static Icon Blank()
	{
		return new Icon(typeof(IconLibrary).Assembly.GetManifestResourceStream("blank.ico"));
	}

	public static Icon AppIcon() { return Blank(); }
	public static Icon ClearAll() { return Blank(); }
	public static Icon ClearSelected() { return Blank(); }
	public static Icon CheckAll() { return Blank(); }
	public static Icon UncheckAll() { return Blank(); }
	public static Icon Exit() { return Blank(); }
	public static Icon Translate() { return Blank(); }
	public static Icon About() { return Blank(); }
}
