extern alias DupFinder;
using System.IO;

public sealed partial class CleanupEngine
{
	/// <summary>
	/// A file is junk when its name matches one of the search masks and it is not on the skip-files
	/// list.
	/// </summary>
	private bool IsJunkFile(string path)
	{
		foreach (string mask in JunkCleaner.Options.FileMasks)
		{
			if (new DupFinder::NameFilter(mask, true).IsMatch(Path.GetFileName(path)))
			{
				return !Session.Current.mp.Contains(path);
			}
		}
		return false;
	}
}
