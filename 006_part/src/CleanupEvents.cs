using System;

/// <summary>
/// One find of the scan, offered for cleaning.
/// </summary>
public sealed class DeleteRequestArgs : EventArgs
{
	public DeleteRequestArgs(bool isFile, string path, string size, string description, bool isMenuFolder)
	{
		IsFile = isFile;
		Path = path;
		Size = size;
		Description = description;
		IsMenuFolder = isMenuFolder;
	}

	public bool IsFile { get; private set; }
	public string Path { get; private set; }
	public string Size { get; private set; }
	public string Description { get; private set; }
	public bool IsMenuFolder { get; private set; }
}

/// <summary>
/// The path the scan is looking at now.
/// </summary>
public sealed class PathReportArgs : EventArgs
{
	public PathReportArgs(string path)
	{
		Path = path;
	}

	public string Path { get; private set; }
}
