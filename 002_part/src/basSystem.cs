/// <summary>
/// Stand-in for the library's string lookup: the table behind these ids is hidden and not shipped, so
/// nothing is decoded and each id answers its own decimal text.
/// </summary>
internal static class basSystem
{
    public static string DecodeString(int id)
    {
        return id.ToString();
    }
}
