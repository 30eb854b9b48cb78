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

	public static Icon ce() { return Blank(); }
	public static Icon ck() { return Blank(); }
	public static Icon cg() { return Blank(); }
	public static Icon cl() { return Blank(); }
	public static Icon ch() { return Blank(); }
	public static Icon cf() { return Blank(); }
	public static Icon ci() { return Blank(); }
	public static Icon gw() { return Blank(); }
}
