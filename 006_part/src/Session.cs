extern alias DupFinder;
using System;
using System.Collections;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using DupFinder::DuplicateFilesFinder;
using JunkFilesCleaner;

/// <summary>
/// The cleaner's saved settings. A missing or unreadable file gives empty lists.
/// </summary>
[Serializable]
public sealed class Session
{
	/// <summary>
	/// Relative, like the duplicate finder's settings file, so it lies in the working folder.
	/// </summary>
	private const string SessionFile = "JunkFilesCleaner.dat";

	public static Session Current = Load();

	/// <summary>Skip folders.</summary>
	public DupSkipFolders mo = new DupSkipFolders();

	/// <summary>Skip files.</summary>
	public JunkSkipFiles mp = new JunkSkipFiles();

	/// <summary>What cleaning does with an item.</summary>
	public JunkDeleteType mq;

	/// <summary>Checked drives.</summary>
	public SelectedDrives mr = new SelectedDrives();

	/// <summary>Folder that moved items go to.</summary>
	public string ms = string.Empty;

	/// <summary>File-name masks that the custom-mask search looks for.</summary>
	public ArrayList Masks = new ArrayList();

	private static Session Load()
	{
		try
		{
			using (FileStream stream = File.OpenRead(SessionFile))
			{
				return (Session)new BinaryFormatter().Deserialize(stream);
			}
		}
		catch (Exception)
		{
			return new Session();
		}
	}

	public static void Save()
	{
		using (FileStream stream = File.Create(SessionFile))
		{
			new BinaryFormatter().Serialize(stream, Current);
		}
	}
}
