/// <summary>
/// Stand-in for the program's hidden string table, which is not shipped: every lookup answers the
/// id's decimal text and decodes nothing.
/// </summary>
public static class StringResources
{
	public static string ResolveString(int id)
	{
		return id.ToString();
	}
}
