/// <summary>
/// Stand-in for the program's hidden string lookup (both names its callers use): the table is
/// hidden and not shipped, so each id answers its own decimal text.
/// </summary>
public static class Resources
{
	public static string GetString(int id)
	{
		return id.ToString();
	}

	public static string gc(int id)
	{
		return GetString(id);
	}
}
