/*
 * Holds the static options that CleanupEngine reads at each check. The struct starts with every
 * flag false and every list null, so FileMasks must be assigned before a CleanupEngine is built or
 * RunCleanup reads its Count.
 */
using System.Collections;

public sealed class JunkCleaner
{
	public static JunkCleaner.CleanerOptions Options = default(JunkCleaner.CleanerOptions);

	public struct CleanerOptions
	{
		public ArrayList IncludedPaths;

		public ArrayList FileMasks;

		public ArrayList ExcludedPathParts;

		public bool IncludeSubfolders;

		public bool DeleteBrokenShortcuts;

		public bool CleanInstallerLeftovers;

		public bool DeleteEmptyFiles;

		public bool CleanTempFolder;

		public bool DeleteLeftoverFolders;

		public bool DeleteEmptyFolders;

		public bool CleanStartMenu;

		public bool CleanProgramFiles;

		public bool SkipHiddenItems;

		public bool SkipSystemItems;

		public bool ConfirmBeforeDelete;

		public bool KeepRecentFiles;

		public bool MoveToRecycleBin;

		public JunkFilesCleaner.JunkDeleteType DeleteMode;

		public string MoveTargetFolder;
	}
}
