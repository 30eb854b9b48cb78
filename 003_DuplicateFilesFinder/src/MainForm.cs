using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DuplicateFilesFinder;

/// <summary>
/// Main window: scans the checked folders in the range the scan-range dialog sets, lists each group
/// of files with equal size and MD5, and removes the checked copies as the delete options say.
/// </summary>
public sealed class MainForm : Form
{
	internal CheckedListBox rootsList = new CheckedListBox();
	internal ListView resultList = new ListView();
	private Label statusLabel = new Label();
	private FolderBrowserDialog folderBrowserDialog = new FolderBrowserDialog();

	public MainForm()
	{
		Text = AppInfo.GetProductName();
		Icon = AppIcons.GetIcon02();
		ClientSize = new Size(760, 480);

		resultList.Dock = DockStyle.Fill;
		resultList.View = View.Details;
		resultList.CheckBoxes = true;
		resultList.FullRowSelect = true;
		foreach (string column in new string[] { "Name", "Folder", "Size", "Modified", "MD5" })
		{
			resultList.Columns.Add(column, column == "Folder" ? 220 : 120);
		}
		resultList.ColumnClick += delegate(object sender, ColumnClickEventArgs e) { ListViewItemComparer.HandleColumnClick(resultList, e); };
		resultList.DoubleClick += delegate { OpenSelectedFolder(); };
		Controls.Add(resultList);

		rootsList.Dock = DockStyle.Left;
		rootsList.Width = 170;
		rootsList.CheckOnClick = true;
		foreach (DriveInfo drive in DriveInfo.GetDrives())
		{
			if (drive.DriveType == DriveType.Fixed || drive.DriveType == DriveType.Removable)
			{
				rootsList.Items.Add(drive.Name, AppState.Instance.DrivesToScan.Contains(drive.Name));
			}
		}
		foreach (SerializableString root in AppState.Instance.DrivesToScan)
		{
			if (!rootsList.Items.Contains(root.Value))
			{
				rootsList.Items.Add(root.Value, true);
			}
		}
		Controls.Add(rootsList);

		FlowLayoutPanel buttons = new FlowLayoutPanel();
		buttons.Dock = DockStyle.Top;
		buttons.AutoSize = true;
		AddButton(buttons, "Add &folder...", delegate { AddFolder(); });
		AddButton(buttons, "&Scan", delegate { Scan(); });
		AddButton(buttons, "Scan &range...", delegate { new ScanRangeForm().ShowDialog(this); });
		AddButton(buttons, "&Delete options...", delegate { new DuplicateFilesForm().ShowDialog(this); });
		AddButton(buttons, "&Remove checked", delegate { RemoveChecked(); });
		AddButton(buttons, "&Open folder", delegate { OpenSelectedFolder(); });
		Controls.Add(buttons);

		statusLabel.Dock = DockStyle.Bottom;
		Controls.Add(statusLabel);
		FormClosing += delegate { StoreRoots(); };
	}

	private static void AddButton(FlowLayoutPanel panel, string text, EventHandler click)
	{
		Button button = new Button();
		button.Text = text;
		button.AutoSize = true;
		button.Click += click;
		panel.Controls.Add(button);
	}

	private void AddFolder()
	{
		if (folderBrowserDialog.ShowDialog(this) == DialogResult.OK)
		{
			rootsList.Items.Add(folderBrowserDialog.SelectedPath, true);
		}
	}

	/// <summary>
	/// The checked drives and folders are the scan roots, kept in the settings.
	/// </summary>
	private void StoreRoots()
	{
		AppState.Instance.DrivesToScan.Clear();
		foreach (string root in rootsList.CheckedItems)
		{
			AppState.Instance.DrivesToScan.Add(new SerializableString(root));
		}
	}

	/// <summary>
	/// Scanning all files walks every root. Otherwise only the ticked list rows count: a folder is
	/// walked, a file is taken as it is, and anything else is a name mask applied under the roots.
	/// Skip folders and system file names are left out.
	/// </summary>
	internal void Scan()
	{
		StoreRoots();
		Dictionary<string, long> files = new Dictionary<string, long>();
		List<NameFilter> masks = null;
		if (AppState.Instance.CurrentScanMode == ScanMode.ScanOnlyUserDefinedFiles)
		{
			masks = new List<NameFilter>();
			foreach (FileTypeRule rule in AppState.Instance.FileTypes)
			{
				if (!rule.isScaned)
				{
					continue;
				}
				if (Directory.Exists(rule.path))
				{
					Collect(rule.path, null, files);
				}
				else if (File.Exists(rule.path))
				{
					files[Path.GetFullPath(rule.path)] = new FileInfo(rule.path).Length;
				}
				else
				{
					masks.Add(new NameFilter(rule.path, true));
				}
			}
		}
		if (masks == null || masks.Count > 0)
		{
			foreach (SerializableString root in AppState.Instance.DrivesToScan)
			{
				Collect(root.Value, masks, files);
			}
		}

		resultList.BeginUpdate();
		resultList.Items.Clear();
		int groups = 0;
		foreach (IGrouping<long, string> sameSize in files.GroupBy(file => file.Value, file => file.Key))
		{
			if (sameSize.Count() < 2)
			{
				continue;
			}
			// An empty hash means the file could not be read, which says nothing about its content.
			foreach (IGrouping<string, string> sameHash in sameSize.GroupBy(FileSystemInfoHelper.ComputeFileHash))
			{
				if (sameHash.Key.Length == 0 || sameHash.Count() < 2)
				{
					continue;
				}
				groups++;
				bool first = true;
				foreach (string file in sameHash)
				{
					ListViewItem item = new ListViewItem(new string[] { Path.GetFileName(file), Path.GetDirectoryName(file), sameSize.Key.ToString(), FileSystemInfoHelper.GetFileLastWriteTime(file), sameHash.Key });
					item.Tag = file;
					// Every copy but the first is checked for removal.
					item.Checked = !first;
					first = false;
					resultList.Items.Add(item);
				}
			}
		}
		resultList.EndUpdate();
		statusLabel.Text = resultList.Items.Count + " files in " + groups + " groups";
	}

	private static void Collect(string folder, List<NameFilter> masks, Dictionary<string, long> files)
	{
		try
		{
			foreach (string file in Directory.GetFiles(folder))
			{
				if (FileSystemInfoHelper.IsSystemFileName(file) || masks != null && !masks.Exists(mask => mask.IsMatch(Path.GetFileName(file))))
				{
					continue;
				}
				files[file] = new FileInfo(file).Length;
			}
			foreach (string subfolder in Directory.GetDirectories(folder))
			{
				// Linked folders are not followed, so a link back up the tree ends nowhere.
				if (!AppState.Instance.SkipFolders.Contains(Path.GetFileName(subfolder)) && !AppState.Instance.SkipFolders.Contains(subfolder)
					&& (File.GetAttributes(subfolder) & FileAttributes.ReparsePoint) == 0)
				{
					Collect(subfolder, masks, files);
				}
			}
		}
		catch (UnauthorizedAccessException)
		{
		}
	}

	/// <summary>
	/// Removes each checked file as the delete options say; the rows of those that went are
	/// dropped.
	/// </summary>
	internal void RemoveChecked()
	{
		foreach (ListViewItem item in resultList.Items)
		{
			string file = (string)item.Tag;
			item.Selected = item.Checked && Remove(file) == 0;
		}
		ListViewItemRemover.RemoveSelectedItems(resultList);
	}

	private static short Remove(string file)
	{
		switch (AppState.Instance.DeleteType)
		{
			case DupDeleteType.Recycle:
				return ShellFileOperation.RecycleFiles(ref file, false);
			case DupDeleteType.Delete:
				return ShellFileOperation.DeleteFiles(ref file, false);
			default:
				return ShellFileOperation.MoveDirectory(file, AppState.Instance.DestinationFolderPath, false, true);
		}
	}

	internal void OpenSelectedFolder()
	{
		if (resultList.SelectedItems.Count > 0)
		{
			ShellHelper.OpenPath(Path.GetDirectoryName((string)resultList.SelectedItems[0].Tag));
		}
	}
}
