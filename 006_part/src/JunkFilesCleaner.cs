extern alias DupFinder;
using System;
using System.Runtime.Serialization;

namespace JunkFilesCleaner
{
	public enum JunkDeleteType
	{
		Recycle = 0,
		Delete = 1,
		MoveToFolder = 2
	}

	/// <summary>
	/// Files the scan leaves alone; kept like the skip-folder list.
	/// </summary>
	[Serializable]
	public sealed class JunkSkipFiles : DupFinder::DuplicateFilesFinder.DupSkipFolders
	{
		public JunkSkipFiles()
		{
		}

		private JunkSkipFiles(SerializationInfo info, StreamingContext ctxt) : base(info, ctxt)
		{
		}
	}
}

public enum CleanupSearchKind
{
	search_by_custom_masks,
	search_invalid_start_menu,
	search_temporary_files,
	search_obsolete_files_in_Program_Files,
	search_invalid_shortcuts,
	search_invalid_msi_files,
	search_invalid_folders,
	search_empty_folder,
	search_empty_files
}
