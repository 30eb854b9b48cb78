/// <summary>
/// Stand-in for the program's hidden string table, which is not shipped: every lookup answers the
/// id's decimal text and decodes nothing. The two names are the ones the callers use.
/// </summary>
public static class StringLookup
{
	public static string GetString(int id)
	{
		return id.ToString();
	}

	public static string Get(int id) => GetString(id);
}
