using System;

/// <summary>
/// One row of the scan list: a path or a file-name mask, its note, and whether it is ticked for
/// scanning. Saved with the settings, so it must stay serializable.
/// </summary>
[Serializable]
public sealed class FileTypeRule
{
	public string path;
	public string note;
	public bool isScaned;

	public FileTypeRule(string path, string note, bool isScaned)
	{
		this.path = path;
		this.note = note;
		this.isScaned = isScaned;
	}
}
