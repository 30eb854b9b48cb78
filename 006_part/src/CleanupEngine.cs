/*
 * Finds items to remove in a chosen folder tree, the temp folders, the Start menu, Program Files
 * and the installer cache, but deletes nothing itself. Each candidate is raised as a delete
 * request carrying its path, a size string and a description, and visited paths are raised as
 * progress reports. RunCleanup walks a folder recursively and judges each entry, while CleanAll
 * runs the whole-location passes; both read the static JunkCleaner.Options at each check, except
 * matchAllFiles, which is fixed at construction. Application.DoEvents runs after each report, so
 * handlers and UI events can run between steps.
 */
extern alias DupFinder;
using System;
using System.Collections;
using System.IO;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.Win32;

public sealed partial class CleanupEngine
{
	/// <summary>
	/// Combined handler list, changed only through the synchronized add and remove methods below.
	/// </summary>
	private EventHandler<DeleteRequestArgs> deleteRequested;

	private EventHandler<PathReportArgs> pathReported;

	private bool matchAllFiles;

	public bool IsActive;

	private int itemCount;

	/// <summary>
	/// Name patterns tested by MatchesLeftoverPattern against the last path segment.
	/// </summary>
	private ArrayList leftoverPatterns = new ArrayList();

	/// <summary>
	/// JunkCleaner.Options.FileMasks must be assigned first, because ContainsMatchAllPattern
	/// enumerates it here outside any try.
	/// </summary>
	public CleanupEngine()
	{
		leftoverPatterns.Add(StringResources.ResolveString(-1199455272));
		leftoverPatterns.Add(StringResources.ResolveString(-1199451095));
		// Computed once from the options current at construction, so later changes to
		// FileMasks do not update this flag.
		matchAllFiles = ContainsMatchAllPattern();
	}

	/// <summary>
	/// Synchronized locks the instance, so concurrent add and remove calls on either event cannot
	/// lose a handler; raising does not take the lock and uses a snapshot.
	/// </summary>
	[MethodImpl(MethodImplOptions.Synchronized)]
	public void AddDeleteRequestedHandler(EventHandler<DeleteRequestArgs> handler)
	{
		deleteRequested = (EventHandler<DeleteRequestArgs>)Delegate.Combine(deleteRequested, handler);
	}

	[MethodImpl(MethodImplOptions.Synchronized)]
	public void RemoveDeleteRequestedHandler(EventHandler<DeleteRequestArgs> handler)
	{
		deleteRequested = (EventHandler<DeleteRequestArgs>)Delegate.Remove(deleteRequested, handler);
	}

	[MethodImpl(MethodImplOptions.Synchronized)]
	public void AddPathReportedHandler(EventHandler<PathReportArgs> handler)
	{
		pathReported = (EventHandler<PathReportArgs>)Delegate.Combine(pathReported, handler);
	}

	[MethodImpl(MethodImplOptions.Synchronized)]
	public void RemovePathReportedHandler(EventHandler<PathReportArgs> handler)
	{
		pathReported = (EventHandler<PathReportArgs>)Delegate.Remove(pathReported, handler);
	}

	/// <summary>
	/// isMenuFolder is true only for requests from RemoveEmptyMenuFolders; items found empty all
	/// pass the same resolved size string.
	/// </summary>
	private void RequestDelete(bool isFile, string path, string size, string description, bool isMenuFolder)
	{
		RaiseDeleteRequested(isFile, path, size, description, isMenuFolder);
	}

	/// <summary>
	/// Gate for every file test in ScanFolder. Three exact names are always refused; otherwise
	/// hidden and system attributes are checked only for whichever Skip option is set. The four
	/// option cases cover every combination, so the final false is reached only when reading the
	/// name or attributes throws.
	/// </summary>
	private bool IsFileAllowed(string path)
	{
		try
		{
			string fileName = Path.GetFileName(path).ToLower();
			// This name is accepted before the hidden and system checks, but only when the same
			// name is among the file masks.
			if (fileName == StringResources.ResolveString(-1199451079) && matchAllFiles)
			{
				return true;
			}
			if (fileName == StringResources.ResolveString(-1199450679) || fileName == StringResources.ResolveString(-1199450664) || fileName == StringResources.ResolveString(-1199450646))
			{
				return false;
			}
			bool hidden = FileInspector.IsHidden(path);
			bool system = FileInspector.IsSystem(path);
			// Example: with SkipHiddenItems on and SkipSystemItems off, a hidden file gives false
			// and a system-only file gives true.
			if (JunkCleaner.Options.SkipHiddenItems & !JunkCleaner.Options.SkipSystemItems)
			{
				return !hidden;
			}
			if (!JunkCleaner.Options.SkipHiddenItems & JunkCleaner.Options.SkipSystemItems)
			{
				return !system;
			}
			if (JunkCleaner.Options.SkipHiddenItems & JunkCleaner.Options.SkipSystemItems)
			{
				return !hidden & !system;
			}
			if (!JunkCleaner.Options.SkipHiddenItems & !JunkCleaner.Options.SkipSystemItems)
			{
				return true;
			}
		}
		catch
		{
		}
		return false;
	}

	/// <summary>
	/// Used only for the empty-folder test. Hidden or system folders are kept, as is any path whose
	/// lowercase form contains one of four resolved substrings anywhere, not only as a whole
	/// segment; an exception also keeps the folder.
	/// </summary>
	private bool IsRemovableFolder(string path)
	{
		try
		{
			if (FileInspector.IsHiddenFolder(path) || FileInspector.IsSystemFolder(path))
			{
				return false;
			}
			string lowerPath = path.ToLower();
			if (lowerPath.IndexOf(StringResources.ResolveString(-1199450630)) == -1 && lowerPath.IndexOf(StringResources.ResolveString(-1199450721)) == -1 && lowerPath.IndexOf(StringResources.ResolveString(-1199450719)) == -1 && lowerPath.IndexOf(StringResources.ResolveString(-1199450692)) == -1)
			{
				return true;
			}
		}
		catch
		{
		}
		return false;
	}

	/// <summary>
	/// Masks are lowered before comparing, so the match ignores case.
	/// </summary>
	private bool ContainsMatchAllPattern()
	{
		foreach (string pattern in JunkCleaner.Options.FileMasks)
		{
			if (pattern.ToLower() == StringResources.ResolveString(-1199451079))
			{
				return true;
			}
		}
		return false;
	}

	/// <summary>
	/// A folder counts as empty when a recursive file search with the resolved pattern finds
	/// nothing, so one holding only empty subfolders qualifies. One try covers the whole loop, so
	/// an exception on one folder ends the pass for the folders after it.
	/// </summary>
	private void RemoveEmptyMenuFolders(string[] folders)
	{
		try
		{
			foreach (string folder in folders)
			{
				if (Directory.GetFiles(folder, StringResources.ResolveString(-1199453408), SearchOption.AllDirectories).Length == 0)
				{
					RequestDelete(false, folder, StringResources.ResolveString(-1199454039), StringResources.ResolveString(-1199450793), true);
				}
			}
		}
		catch
		{
		}
	}

	/// <summary>
	/// Only files with the resolved extension are opened as shortcuts. A target whose file name
	/// starts with the resolved character, or that exists as a file or folder, is kept. Otherwise
	/// the target's first character is swapped for the shortcut's own first character and only file
	/// existence is tested, e.g. D:\Links\a.lnk pointing at C:\App\a.exe also checks D:\App\a.exe.
	/// An empty target name makes the [0] index throw, which gives false.
	/// </summary>
	private bool IsBrokenShortcut(string path)
	{
		try
		{
			if (Path.GetExtension(path).ToLower() == StringResources.ResolveString(-1199450772))
			{
				clsShortcut.ShellShortcut shortcut = new clsShortcut.ShellShortcut(path);
				char firstChar = Path.GetFileNameWithoutExtension(shortcut.Path)[0];
				if (firstChar.ToString() != StringResources.ResolveString(-1199450765) && !File.Exists(shortcut.Path) && !Directory.Exists(shortcut.Path))
				{
					if (!File.Exists(path[0].ToString() + shortcut.Path.Remove(0, 1)))
					{
						return true;
					}
				}
			}
		}
		catch
		{
		}
		return false;
	}

	/// <summary>
	/// An excluded part found case-insensitively anywhere in the path skips the folder. With
	/// CleanTempFolder set, folders under either temp path are skipped, since CleanAll empties
	/// those as a whole. With CleanInstallerLeftovers set, the result is whether the path contains
	/// either installer folder, the same two expanded paths ScanInstallerCache lists; without it
	/// the method falls through to false.
	/// </summary>
	private bool ShouldSkipFolder(string path)
	{
		try
		{
			foreach (string part in JunkCleaner.Options.ExcludedPathParts)
			{
				if (path.ToLower().Contains(part.ToLower()))
				{
					return true;
				}
			}
			try
			{
				if (JunkCleaner.Options.CleanTempFolder)
				{
					string tempPath = Path.GetTempPath().ToLower();
					// Builds the Windows temp path from the parent of the system directory, the
					// same path CleanAll empties.
					// Mono has no system directory; the user's temp path then stands alone.
					string windowsTempPath = Environment.SystemDirectory.Length == 0 ? tempPath : (Directory.GetParent(Environment.SystemDirectory).ToString() + StringResources.ResolveString(-1199450757)).ToLower();
					if (path.ToLower().Contains(tempPath) || path.ToLower().Contains(windowsTempPath))
					{
						return true;
					}
				}
			}
			catch
			{
			}
			// A separate try, so a failure building the temp paths still lets the installer check
			// run.
			try
			{
				if (JunkCleaner.Options.CleanInstallerLeftovers)
				{
					string firstInstallerPath = Environment.ExpandEnvironmentVariables(StringResources.ResolveString(-1199450865)).ToLower();
					string secondInstallerPath = Environment.ExpandEnvironmentVariables(StringResources.ResolveString(-1199450848)).ToLower();
					if (!path.ToLower().Contains(firstInstallerPath) && !path.ToLower().Contains(secondInstallerPath))
					{
						return false;
					}
					return true;
				}
			}
			catch
			{
			}
		}
		catch
		{
		}
		return false;
	}

	/// <summary>
	/// A new NameFilter is built for each pattern on each call; a pattern that throws is skipped
	/// rather than ending the search.
	/// </summary>
	private bool MatchesLeftoverPattern(string path)
	{
		foreach (string pattern in leftoverPatterns)
		{
			try
			{
				DupFinder::NameFilter matcher = new DupFinder::NameFilter(pattern.ToLower(), true);
				if (matcher.IsMatch(Path.GetFileName(path).ToLower()))
				{
					return true;
				}
			}
			catch
			{
			}
		}
		return false;
	}

	/// <summary>
	/// For each folder the first matching rule wins: a leftover match or an empty removable folder
	/// is requested as a whole and not entered, otherwise it is scanned recursively. A skipped
	/// folder is neither requested nor entered. Exceptions are caught per entry, so one unreadable
	/// item does not stop its siblings, while an unreadable folder ends only its own level.
	/// </summary>
	public void ScanFolder(string path)
	{
		try
		{
			DirectoryInfo directory = new DirectoryInfo(path);
			foreach (FileSystemInfo entry in directory.GetFileSystemInfos())
			{
				OnPathReported(entry.FullName);
				Application.DoEvents();
				if (entry is DirectoryInfo)
				{
					try
					{
						if (!ShouldSkipFolder(entry.FullName))
						{
							if (JunkCleaner.Options.DeleteLeftoverFolders && MatchesLeftoverPattern(entry.FullName))
							{
								RequestDelete(false, entry.FullName, string.Empty, StringResources.ResolveString(-1199445292), false);
							}
							else if (JunkCleaner.Options.DeleteEmptyFolders && IsRemovableFolder(entry.FullName) && Directory.GetFileSystemEntries(entry.FullName).Length == 0)
							{
								RequestDelete(false, entry.FullName, StringResources.ResolveString(-1199454039), StringResources.ResolveString(-1199445279), false);
							}
							else
							{
								ScanFolder(entry.FullName);
							}
						}
					}
					catch
					{
					}
				}
				else if (entry is FileInfo)
				{
					try
					{
						if (IsFileAllowed(entry.FullName))
						{
							if (IsJunkFile(entry.FullName))
							{
								// The description is the extension in upper case without its dot
								// plus a resolved suffix, e.g. report.tmp gives TMP before the
								// suffix; a file with no extension makes Remove(0, 1) throw, so it
								// gets no request at all.
								RequestDelete(true, entry.FullName, FileInspector.GetSize(entry.FullName), Path.GetExtension(entry.FullName).ToUpper().Remove(0, 1) + StringResources.ResolveString(-1199445252), false);
							}
							else if (JunkCleaner.Options.DeleteBrokenShortcuts && IsBrokenShortcut(entry.FullName))
							{
								RequestDelete(true, entry.FullName, FileInspector.GetSize(entry.FullName), StringResources.ResolveString(-1199445376), false);
							}
							else if (JunkCleaner.Options.DeleteEmptyFiles && double.Parse(FileInspector.GetSize(entry.FullName)) == 0d && entry.FullName.ToLower().IndexOf(StringResources.ResolveString(-1199445352)) == -1)
							{
								RequestDelete(true, entry.FullName, StringResources.ResolveString(-1199454039), StringResources.ResolveString(-1199445331), false);
							}
						}
					}
					catch
					{
					}
				}
			}
		}
		catch
		{
		}
	}

	/// <summary>
	/// Removes empty folders directly under the user's Start menu and its Programs folder, then
	/// under all-users folders derived from those two paths. When the user name appears as a whole
	/// segment bounded by the resolved joiner string, every occurrence of the name in both paths is
	/// replaced. Otherwise each path is split on backslashes, each segment containing the name
	/// becomes another resolved string, and the rest are rejoined with the joiner. A failure
	/// anywhere ends the pass.
	/// </summary>
	private void ScanMenuFolders()
	{
		try
		{
			string startMenu = Directory.GetParent(Environment.GetFolderPath(Environment.SpecialFolder.Programs)).ToString();
			RemoveEmptyMenuFolders(Directory.GetDirectories(startMenu));
			string programs = Environment.GetFolderPath(Environment.SpecialFolder.Programs);
			RemoveEmptyMenuFolders(Directory.GetDirectories(programs));
			string commonStartMenu;
			string commonPrograms;
			if (startMenu.IndexOf(StringResources.ResolveString(-1199445317) + Environment.UserName + StringResources.ResolveString(-1199445317)) != -1)
			{
				commonStartMenu = startMenu.Replace(Environment.UserName, StringResources.ResolveString(-1199445437));
				commonPrograms = programs.Replace(Environment.UserName, StringResources.ResolveString(-1199445437));
			}
			else
			{
				string startMenuPath = string.Empty;
				string programsPath = string.Empty;
				string[] startMenuParts = startMenu.Split(new char[] { '\\' });
				string[] programsParts = programs.Split(new char[] { '\\' });
				for (int i = 0; i <= startMenuParts.Length - 1; i++)
				{
					try
					{
						if (startMenuParts[i].IndexOf(Environment.UserName) != -1)
						{
							startMenuPath += StringResources.ResolveString(-1199445421);
						}
						else
						{
							startMenuPath = startMenuPath + startMenuParts[i] + StringResources.ResolveString(-1199445317);
						}
					}
					catch
					{
					}
				}
				commonStartMenu = startMenuPath;
				for (int i = 0; i <= programsParts.Length - 1; i++)
				{
					try
					{
						if (programsParts[i].IndexOf(Environment.UserName) != -1)
						{
							programsPath += StringResources.ResolveString(-1199445421);
						}
						else
						{
							programsPath = programsPath + programsParts[i] + StringResources.ResolveString(-1199445317);
						}
					}
					catch
					{
					}
				}
				commonPrograms = programsPath;
			}
			RemoveEmptyMenuFolders(Directory.GetDirectories(commonStartMenu));
			RemoveEmptyMenuFolders(Directory.GetDirectories(commonPrograms));
		}
		catch
		{
		}
	}

	/// <summary>
	/// With no mask and every option off, only a message box is shown. Otherwise the folder is
	/// walked only when a mask or a per-entry option is set; the Start menu, Program Files, temp
	/// and installer options are left to CleanAll. options is a copy of the struct, but its lists
	/// are the shared ones.
	/// </summary>
	public void RunCleanup(string path)
	{
		try
		{
			JunkCleaner.CleanerOptions options = JunkCleaner.Options;
			if (options.FileMasks.Count == 0 && !options.CleanStartMenu && !options.DeleteBrokenShortcuts && !options.DeleteEmptyFolders && !options.CleanProgramFiles && !options.CleanTempFolder && !options.DeleteLeftoverFolders && !options.DeleteEmptyFiles && !options.CleanInstallerLeftovers)
			{
				MessageBox.Show(StringResources.ResolveString(-1199451754), StringResources.ResolveString(-1199453422), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
			}
			else if (options.FileMasks.Count > 0 || options.DeleteBrokenShortcuts || options.DeleteEmptyFolders || options.DeleteLeftoverFolders || options.DeleteEmptyFiles)
			{
				ScanFolder(path);
			}
		}
		catch
		{
		}
	}

	/// <summary>
	/// Builds a lowercase list of package paths registered per user and product in the machine
	/// registry, then requests each file matching the resolved pattern under the two expanded
	/// installer folders whose lowercase full path is not in that list. A missing users or products
	/// key throws into the outer catch, ending the pass with nothing requested.
	/// </summary>
	private void ScanInstallerCache()
	{
		ArrayList knownPackages = new ArrayList();
		string localPackage = string.Empty;
		try
		{
			string[] userIds;
			using (RegistryKey usersKey = Registry.LocalMachine.OpenSubKey(StringResources.ResolveString(-1199445408)))
			{
				userIds = usersKey.GetSubKeyNames();
			}
			foreach (string userId in userIds)
			{
				string[] products;
				using (RegistryKey productsKey = Registry.LocalMachine.OpenSubKey(StringResources.ResolveString(-1199445457) + userId + StringResources.ResolveString(-1199445013)))
				{
					products = productsKey.GetSubKeyNames();
				}
				foreach (string product in products)
				{
					OnPathReported(product);
					Application.DoEvents();
					try
					{
						string keyPath = string.Concat(new string[]
						{
							StringResources.ResolveString(-1199445457),
							userId,
							StringResources.ResolveString(-1199444997),
							product,
							StringResources.ResolveString(-1199445112)
						});
						using (RegistryKey productKey = Registry.LocalMachine.OpenSubKey(keyPath))
						{
							// With the empty default, a product lacking this value adds nothing to
							// the list, and localPackage is reset for each product.
							localPackage = productKey.GetValue(StringResources.ResolveString(-1199445087), string.Empty).ToString();
						}
					}
					catch
					{
						// A product whose package path cannot be read leaves the registered set
						// unknown, so no package is offered as an orphan.
						return;
					}
					if (localPackage != string.Empty)
					{
						knownPackages.Add(localPackage.ToLower());
					}
				}
			}
			// Each folder has its own try, so a failure listing the first still lets the second be
			// scanned.
			try
			{
				foreach (string file in Directory.GetFiles(Environment.ExpandEnvironmentVariables(StringResources.ResolveString(-1199450865)), StringResources.ResolveString(-1199445060), SearchOption.AllDirectories))
				{
					try
					{
						OnPathReported(file);
						Application.DoEvents();
						if (!knownPackages.Contains(file.ToLower()))
						{
							RequestDelete(true, file, FileInspector.GetSize(file), StringResources.ResolveString(-1199445184), false);
						}
					}
					catch
					{
					}
				}
			}
			catch
			{
			}
			try
			{
				foreach (string file in Directory.GetFiles(Environment.ExpandEnvironmentVariables(StringResources.ResolveString(-1199450848)), StringResources.ResolveString(-1199445060), SearchOption.AllDirectories))
				{
					try
					{
						OnPathReported(file);
						Application.DoEvents();
						if (!knownPackages.Contains(file.ToLower()))
						{
							RequestDelete(true, file, FileInspector.GetSize(file), StringResources.ResolveString(-1199445184), false);
						}
					}
					catch
					{
					}
				}
			}
			catch
			{
			}
		}
		catch
		{
		}
	}

	/// <summary>
	/// Runs the whole-location passes in a fixed order: temp folders, Start menu, Program Files,
	/// installer cache. Each pass method catches its own exceptions, so a failing pass does not
	/// stop the later ones.
	/// </summary>
	public void CleanAll()
	{
		try
		{
			if (JunkCleaner.Options.CleanTempFolder)
			{
				CleanFolderContents(Path.GetTempPath());
				// Mono has no system directory, so there is no Windows temp folder beside it.
				if (Environment.SystemDirectory.Length > 0)
				{
					CleanFolderContents(Directory.GetParent(Environment.SystemDirectory).ToString() + StringResources.ResolveString(-1199450757));
				}
			}
			if (JunkCleaner.Options.CleanStartMenu)
			{
				ScanMenuFolders();
			}
			if (JunkCleaner.Options.CleanProgramFiles)
			{
				ScanProgramFilesFolders();
			}
			if (JunkCleaner.Options.CleanInstallerLeftovers)
			{
				ScanInstallerCache();
			}
		}
		catch
		{
		}
	}

	/// <summary>
	/// Checks only top-level folders of Program Files, skipping three resolved names compared in
	/// lower case. A folder is requested when a recursive search with the resolved pattern finds no
	/// files, even if it has subfolders; per-folder errors are caught so the remaining folders
	/// still run.
	/// </summary>
	private void ScanProgramFilesFolders()
	{
		try
		{
			string programFiles = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles);
			foreach (string folder in Directory.GetDirectories(programFiles))
			{
				string folderName = Path.GetFileName(folder).ToLower();
				if (folderName != StringResources.ResolveString(-1199450719) && folderName != StringResources.ResolveString(-1199445147) && folderName != StringResources.ResolveString(-1199445143))
				{
					try
					{
						OnPathReported(folder);
						Application.DoEvents();
						if (Directory.GetFiles(folder, StringResources.ResolveString(-1199453408), SearchOption.AllDirectories).Length == 0)
						{
							RequestDelete(false, folder, StringResources.ResolveString(-1199454039), StringResources.ResolveString(-1199445233), false);
						}
					}
					catch
					{
					}
				}
			}
		}
		catch
		{
		}
	}

	/// <summary>
	/// Requests every immediate entry with no filtering by masks, attributes or exclusions: folders
	/// as a whole with an empty size, files with their size. The folder itself is kept and is
	/// reported before its entries.
	/// </summary>
	private void CleanFolderContents(string path)
	{
		try
		{
			OnPathReported(path);
			Application.DoEvents();
			DirectoryInfo directory = new DirectoryInfo(path);
			foreach (FileSystemInfo entry in directory.GetFileSystemInfos())
			{
				OnPathReported(entry.FullName);
				Application.DoEvents();
				if (entry is DirectoryInfo)
				{
					RequestDelete(false, entry.FullName, string.Empty, StringResources.ResolveString(-1199445213), false);
				}
				else if (entry is FileInfo)
				{
					RequestDelete(true, entry.FullName, FileInspector.GetSize(entry.FullName), StringResources.ResolveString(-1199445188), false);
				}
			}
		}
		catch
		{
		}
	}

	/// <summary>
	/// Reads the field once into a local, so a handler removed on another thread between the check
	/// and the call cannot leave a null delegate to invoke.
	/// </summary>
	private void RaiseDeleteRequested(bool isFile, string path, string size, string description, bool isMenuFolder)
	{
		EventHandler<DeleteRequestArgs> handler = deleteRequested;
		if (handler != null)
		{
			handler(this, new DeleteRequestArgs(isFile, path, size, description, isMenuFolder));
		}
	}

	private void OnPathReported(string path)
	{
		EventHandler<PathReportArgs> handler = pathReported;
		if (handler != null)
		{
			handler(this, new PathReportArgs(path));
		}
	}
}
