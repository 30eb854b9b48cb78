using System.Text.RegularExpressions;

/// <summary>
/// Matches a whole file name against a wildcard pattern, where * stands for any run of characters
/// and ? for one character.
/// </summary>
public sealed class NameFilter
{
	private Regex regex;

	public NameFilter(string pattern, bool ignoreCase)
	{
		string expression = "^" + Regex.Escape(pattern).Replace("\\*", ".*").Replace("\\?", ".") + "$";
		regex = new Regex(expression, ignoreCase ? RegexOptions.IgnoreCase : RegexOptions.None);
	}

	public bool IsMatch(string name)
	{
		return regex.IsMatch(name);
	}
}
