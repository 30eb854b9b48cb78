extern alias DupFinder;
using System;
using System.Drawing;
using System.Windows.Forms;
using DupFinder::DuplicateFilesFinder;

/// <summary>
/// Runs the scan as soon as it is shown: the options come from the main window's search tree and
/// the saved masks and skip folders, each checked drive is walked, and every find becomes a checked
/// row of the main window's grid. Cancel stops the walk; the dialog closes when the scan ends.
/// </summary>
public sealed class ScanDialog : Form
{
	public static MainForm MainWindow;

	private static Bitmap rowImage = new Bitmap(16, 16);
	private Label pathLabel = new Label();
	private bool cancelled;

	public ScanDialog()
	{
		Text = DupFinder::AppInfo.GetProductName();
		FormBorderStyle = FormBorderStyle.FixedDialog;
		MaximizeBox = MinimizeBox = false;
		StartPosition = FormStartPosition.CenterParent;
		ClientSize = new Size(420, 80);
		pathLabel.SetBounds(10, 10, 400, 30);
		pathLabel.AutoEllipsis = true;
		Controls.Add(pathLabel);
		Button cancelButton = new Button();
		cancelButton.Text = "Cancel";
		cancelButton.Location = new Point(335, 48);
		cancelButton.Click += delegate { cancelled = true; };
		Controls.Add(cancelButton);
		Shown += delegate
		{
			RunScan();
			Close();
		};
	}

	private void RunScan()
	{
		foreach (TreeNode node in MainWindow.scanTree.Nodes[0].Nodes)
		{
			bool on = node.Checked;
			switch ((CleanupSearchKind)node.Tag)
			{
				case CleanupSearchKind.search_by_custom_masks:
					if (on)
					{
						JunkCleaner.Options.FileMasks.AddRange(Session.Current.Masks);
					}
					break;
				case CleanupSearchKind.search_invalid_start_menu:
					JunkCleaner.Options.CleanStartMenu = on;
					break;
				case CleanupSearchKind.search_temporary_files:
					JunkCleaner.Options.CleanTempFolder = on;
					break;
				case CleanupSearchKind.search_obsolete_files_in_Program_Files:
					JunkCleaner.Options.CleanProgramFiles = on;
					break;
				case CleanupSearchKind.search_invalid_shortcuts:
					JunkCleaner.Options.DeleteBrokenShortcuts = on;
					break;
				case CleanupSearchKind.search_invalid_msi_files:
					JunkCleaner.Options.CleanInstallerLeftovers = on;
					break;
				case CleanupSearchKind.search_invalid_folders:
					JunkCleaner.Options.DeleteLeftoverFolders = on;
					break;
				case CleanupSearchKind.search_empty_folder:
					JunkCleaner.Options.DeleteEmptyFolders = on;
					break;
				case CleanupSearchKind.search_empty_files:
					JunkCleaner.Options.DeleteEmptyFiles = on;
					break;
			}
		}
		foreach (DupFinder::SerializableText folder in Session.Current.mo)
		{
			JunkCleaner.Options.ExcludedPathParts.Add(folder.Text);
		}
		MainWindow.fileGrid.Rows.Clear();
		// Created after the masks are in place: the engine reads them once, when it is made.
		CleanupEngine engine = new CleanupEngine();
		engine.AddDeleteRequestedHandler(new EventHandler<DeleteRequestArgs>(AddFind));
		engine.AddPathReportedHandler(new EventHandler<PathReportArgs>(ShowPath));
		foreach (string drive in JunkCleaner.Options.IncludedPaths)
		{
			if (!cancelled)
			{
				engine.RunCleanup(drive);
			}
		}
		engine.CleanAll();
	}

	private void AddFind(object sender, DeleteRequestArgs e)
	{
		MainWindow.fileGrid.Rows.Add(true, rowImage, e.Path, e.Size, e.Description);
	}

	/// <summary>
	/// After Cancel every report throws; the engine's catch at each folder level then ends that
	/// level, so the walk unwinds.
	/// </summary>
	private void ShowPath(object sender, PathReportArgs e)
	{
		if (cancelled)
		{
			throw new OperationCanceledException();
		}
		pathLabel.Text = e.Path;
	}
}
