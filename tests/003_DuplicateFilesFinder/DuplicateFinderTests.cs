using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using DuplicateFilesFinder;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class DuplicateFinderTests : IDisposable
{
	private string root = Path.Combine(Path.GetTempPath(), "dff-" + Guid.NewGuid().ToString("N"));
	private string oldHome = Environment.GetEnvironmentVariable("HOME");

	public DuplicateFinderTests()
	{
		Directory.CreateDirectory(root);
		// The settings file is relative, and the recycle bin lies under HOME: keep both in this test's folder.
		Environment.CurrentDirectory = root;
		Environment.SetEnvironmentVariable("HOME", root);
		AppState.Instance.DrivesToScan.Clear();
		AppState.Instance.SkipFolders.Clear();
		AppState.Instance.FileTypes.Clear();
		AppState.Instance.CurrentScanMode = ScanMode.ScanAllFiles;
	}

	public void Dispose()
	{
		foreach (Form form in Application.OpenForms.Cast<Form>().ToArray())
		{
			form.Close();
		}
		Environment.CurrentDirectory = Path.GetTempPath();
		Environment.SetEnvironmentVariable("HOME", oldHome);
		Directory.Delete(root, true);
	}

	private string Write(string relativePath, string content)
	{
		string path = Path.Combine(root, relativePath);
		Directory.CreateDirectory(Path.GetDirectoryName(path));
		File.WriteAllText(path, content);
		return path;
	}

	private static MainForm ScanForm(params string[] folders)
	{
		MainForm form = new MainForm();
		form.Show();
		foreach (string folder in folders)
		{
			form.rootsList.Items.Add(folder, true);
		}
		form.Scan();
		return form;
	}

	private static string[] Listed(MainForm form, int column = 0)
	{
		return form.resultList.Items.Cast<ListViewItem>().Select(item => item.SubItems[column].Text).ToArray();
	}

	/// <summary>
	/// Runs the action on the first open form that matches, once a modal loop is pumping.
	/// </summary>
	private static void WhenOpen(Func<Form, bool> match, Action<Form> action)
	{
		Timer timer = new Timer { Interval = 300 };
		timer.Tick += delegate
		{
			Form form = Application.OpenForms.Cast<Form>().FirstOrDefault(match);
			if (form != null)
			{
				timer.Stop();
				action(form);
			}
		};
		timer.Start();
	}

	private static void RunMain()
	{
		Type program = typeof(MainForm).Assembly.GetType("Program");
		program.GetMethod("Main", BindingFlags.NonPublic | BindingFlags.Static).Invoke(null, null);
	}

	[Fact]
	public void StartOpensTheWindowAndAStartErrorShowsTheErrorBox()
	{
		bool opened = false;
		WhenOpen(form => form is MainForm, form => { opened = true; form.Close(); });
		RunMain();
		Assert.True(opened);

		// A broken settings object makes the window's constructor throw.
		string errorBox = null;
		SelectedDrives drives = AppState.Instance.DrivesToScan;
		AppState.Instance.DrivesToScan = null;
		WhenOpen(form => form.Text == "-1624133472", form => { errorBox = form.Text; form.Close(); });
		try
		{
			RunMain();
		}
		finally
		{
			AppState.Instance.DrivesToScan = drives;
		}
		Assert.Equal("-1624133472", errorBox);
	}

	[Fact]
	public void ScanListsExactlyTheIdenticalPair()
	{
		Write("a.txt", "abc");
		Write("sub/b.txt", "abc");
		Write("c.txt", "xyz");
		Write("d.txt", "unique");
		MainForm form = ScanForm(root);
		Assert.Equal(new[] { "a.txt", "b.txt" }, Listed(form).OrderBy(name => name));
		// MD5 of "abc", two hex digits a byte.
		Assert.All(Listed(form, 4), hash => Assert.Equal("900150983CD24FB0D6963F7D28E17F72", hash));
		// Every copy but the first is checked for removal.
		Assert.Equal(1, form.resultList.CheckedItems.Count);
	}

	[Fact]
	public void UserDefinedRangeScansOnlyTickedMasksAndPathsAndSkipsSkipFolders()
	{
		string listedFolder = Path.Combine(root, "listed");
		string other = Path.Combine(root, "other");
		Write("other/x.jpg", "pic");
		Write("other/deep/y.jpg", "pic");
		Write("other/skipme/z.jpg", "pic");
		Write("other/x.txt", "txt");
		Write("other/y.txt", "txt");
		Write("listed/p.bin", "bin");
		Write("listed/q.bin", "bin");
		AppState.Instance.CurrentScanMode = ScanMode.ScanOnlyUserDefinedFiles;
		AppState.Instance.FileTypes.Add(new FileTypeRule("*.JPG", "", true));
		AppState.Instance.FileTypes.Add(new FileTypeRule("*.txt", "", false));
		AppState.Instance.FileTypes.Add(new FileTypeRule(listedFolder, "", true));
		AppState.Instance.SkipFolders.Add(new SerializableText("skipme"));
		MainForm form = ScanForm(other);
		Assert.Equal(new[] { "p.bin", "q.bin", "x.jpg", "y.jpg" }, Listed(form).OrderBy(name => name));
	}

	[Theory]
	[InlineData(DupDeleteType.Delete)]
	[InlineData(DupDeleteType.Recycle)]
	[InlineData(DupDeleteType.MoveToFolder)]
	public void RemoveCheckedLeavesOneCopyAndDropsTheRows(DupDeleteType deleteType)
	{
		string folder = Path.Combine(root, "scan");
		Write("scan/one.dat", "same");
		Write("scan/two.dat", "same");
		Write("scan/three.dat", "same");
		AppState.Instance.DeleteType = deleteType;
		AppState.Instance.DestinationFolderPath = Path.Combine(root, "moved");
		MainForm form = ScanForm(folder);
		form.RemoveChecked();
		Assert.Single(Directory.GetFiles(folder));
		Assert.Equal(new[] { Path.GetFileName(Directory.GetFiles(folder)[0]) }, Listed(form));
		if (deleteType != DupDeleteType.Delete)
		{
			string bin = deleteType == DupDeleteType.Recycle ? Path.Combine(root, ".local/share/Trash/files") : AppState.Instance.DestinationFolderPath;
			Assert.Equal(2, Directory.GetFiles(bin).Length);
		}
	}

	[Fact]
	public void DeleteOptionAndFileListPersistAcrossARestart()
	{
		string target = Path.Combine(root, "target");
		AppState.Instance.FileTypes.Add(new FileTypeRule("*.mp3", "music", true));
		DuplicateFilesForm options = new DuplicateFilesForm();
		options.Show();
		Field<RadioButton>(options, "moveToFolderRadioButton").Checked = true;
		Field<TextBox>(options, "destinationFolderTextBox").Text = target;
		Field<Button>(options, "okButton").PerformClick();

		ScanRangeForm range = new ScanRangeForm();
		range.Show();
		Field<RadioButton>(range, "radioButtonUsrDefined").Checked = true;
		// The visible button labelled "select none" unticks every row.
		Field<Button>(range, "buttonSelectNone").PerformClick();
		WhenOpen(form => form is AddFileDialog, form =>
		{
			form.Controls.OfType<TextBox>().First().Text = "*.iso";
			form.DialogResult = DialogResult.OK;
		});
		Field<Button>(range, "buttonAdd").PerformClick();
		Field<Button>(range, "buttonOK").PerformClick();

		AppState.Instance = new AppState();
		// Restart: the static constructor loads the saved file again.
		typeof(AppState).TypeInitializer.Invoke(null, null);
		Assert.Equal(DupDeleteType.MoveToFolder, AppState.Instance.DeleteType);
		Assert.Equal(target, AppState.Instance.DestinationFolderPath);
		Assert.True(Directory.Exists(target));
		Assert.Equal(ScanMode.ScanOnlyUserDefinedFiles, AppState.Instance.CurrentScanMode);
		FileTypeRule[] rules = AppState.Instance.FileTypes.Cast<FileTypeRule>().ToArray();
		Assert.Equal(new[] { "*.mp3", "*.iso" }, rules.Select(rule => rule.path));
		Assert.Equal(new[] { false, true }, rules.Select(rule => rule.isScaned));
	}

	[Fact]
	public void ScanRangeButtonsDoWhatTheirLabelsSay()
	{
		AppState.Instance.FileTypes.Add(new FileTypeRule("*.mp3", "music", true));
		AppState.Instance.FileTypes.Add(new FileTypeRule("*.avi", "", false));
		AppState.Instance.CurrentScanMode = ScanMode.ScanOnlyUserDefinedFiles;
		ScanRangeForm range = new ScanRangeForm();
		range.Show();
		DataGridView grid = Field<DataGridView>(range, "dataGridView1");
		// The button a user sees under a label is the first one in the group with that text.
		Func<string, Button> labelled = text => Field<GroupBox>(range, "groupBox2").Controls.OfType<Button>().First(button => button.Text == text);
		Func<int, object[]> column = index => grid.Rows.Cast<DataGridViewRow>().Select(row => row.Cells[index].Value).ToArray();

		labelled("反向選(&V)").PerformClick();
		Assert.Equal(new object[] { false, true }, column(0));

		grid.ClearSelection();
		grid.Rows[1].Selected = true;
		string shown = null;
		WhenOpen(form => form is AddFileDialog, form =>
		{
			shown = form.Controls.OfType<TextBox>().First().Text;
			form.Controls.OfType<TextBox>().First().Text = "*.mkv";
			form.DialogResult = DialogResult.OK;
		});
		labelled("修改(&I)").PerformClick();
		Assert.Equal("*.avi", shown);
		Assert.Equal(new object[] { "*.mp3", "*.mkv" }, column(1));

		labelled("移除(&R)").PerformClick();
		Assert.Equal(new object[] { "*.mp3" }, column(1));
	}

	[Fact]
	public void TextComparerOrdersAPrefixAgainstTheLongerTextBothWays()
	{
		ListViewItemComparer comparer = new ListViewItemComparer();
		comparer.SetSortColumn(0);
		ListViewItem shorter = new ListViewItem("ab"), longer = new ListViewItem("abc");
		Assert.NotEqual(0, comparer.Compare(longer, shorter));
		Assert.Equal(-comparer.Compare(shorter, longer), comparer.Compare(longer, shorter));
	}

	[Fact]
	public void RemovingAnItemPastIndex32767SelectsTheOneAfterIt()
	{
		ListView list = new ListView();
		list.Items.AddRange(Enumerable.Range(0, 32770).Select(i => new ListViewItem(i.ToString())).ToArray());
		new Form { Controls = { list } }.Show();
		list.Items[32768].Selected = true;
		ListViewItemRemover.RemoveSelectedItems(list);
		Assert.Equal("32769", list.Items[32768].Text);
		Assert.True(list.Items[32768].Selected);
	}

	[Fact]
	public void OnlyTheFirstInstanceIsFirst()
	{
		Assert.True(AppInfo.IsFirstInstance());
		Assert.False(AppInfo.IsFirstInstance());
	}

	private static T Field<T>(object owner, string name)
	{
		return (T)owner.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(owner);
	}

	[Fact]
	public void SortsByEachColumnAndOpensAFilesFolder()
	{
		Write("one/b.txt", "four");
		Write("two/a.txt", "four");
		Write("c.log", "sixsix");
		Write("three/d.log", "sixsix");
		File.SetLastWriteTime(Path.Combine(root, "c.log"), new DateTime(2001, 1, 1));
		MainForm form = ScanForm(root);
		MethodInfo columnClick = typeof(ListView).GetMethod("OnColumnClick", BindingFlags.NonPublic | BindingFlags.Instance);
		for (int column = 0; column < 5; column++)
		{
			columnClick.Invoke(form.resultList, new object[] { new ColumnClickEventArgs(column) });
			string[] cells = Listed(form, column);
			Func<string, IComparable> key = cell => column == 2 ? (IComparable)long.Parse(cell) : column == 3 ? (IComparable)DateTime.Parse(cell) : cell.ToLowerInvariant();
			IComparable[] keys = cells.Select(key).ToArray();
			Assert.True(keys.SequenceEqual(keys.OrderBy(k => k)) || keys.SequenceEqual(keys.OrderByDescending(k => k)), string.Join(",", cells));
			Assert.False(keys.All(k => k.Equals(keys[0])));
		}
		form.resultList.Items[0].Selected = true;
		form.OpenSelectedFolder();
		form.Close();
	}
}
