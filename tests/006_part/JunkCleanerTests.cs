extern alias DupFinder;
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using JunkFilesCleaner;
using Microsoft.Win32;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class JunkCleanerTests : IDisposable
{
	private string root = Path.Combine(Path.GetTempPath(), "jfc-" + Guid.NewGuid().ToString("N"));
	private string scan;
	private Timer answerer = new Timer { Interval = 100 };
	private List<string> boxes = new List<string>();
	private string oldHome = Environment.GetEnvironmentVariable("HOME");
	private bool keyExisted;

	/// <summary>
	/// Message box captions (hidden texts, so their ids) and the answer the tests give.
	/// </summary>
	private Dictionary<string, DialogResult> answers = new Dictionary<string, DialogResult>
	{
		{ "-1199448807", DialogResult.Yes },  // confirm the clean
		{ "-1199451587", DialogResult.Yes },  // trial notice
		{ "-1199451271", DialogResult.No },   // empty the recycle bin first?
		{ "-1199451413", DialogResult.No },   // trial limit: buy?
		{ "-1199451861", DialogResult.No },   // trial expired: buy?
		{ "-1199453422", DialogResult.OK },   // information
		{ "-1199450403", DialogResult.OK },   // error
	};

	public JunkCleanerTests()
	{
		scan = Path.Combine(root, "scan");
		Directory.CreateDirectory(scan);
		// The settings file is relative, and the recycle bin lies under HOME: keep both in this test's folder.
		Environment.CurrentDirectory = root;
		Environment.SetEnvironmentVariable("HOME", root);
		// The trial's first-run time is kept under this key: a key the tests made is removed again.
		keyExisted = Registry.LocalMachine.OpenSubKey(Prerequisites.KeyPath) != null;
		Session.Current = new Session();
		answerer.Tick += delegate
		{
			foreach (Form box in Application.OpenForms.Cast<Form>().Where(form => answers.ContainsKey(form.Text)).ToArray())
			{
				boxes.Add(box.Text);
				box.DialogResult = answers[box.Text];
			}
		};
		answerer.Start();
	}

	public void Dispose()
	{
		answerer.Stop();
		foreach (Form form in Application.OpenForms.Cast<Form>().ToArray())
		{
			form.Close();
		}
		Environment.CurrentDirectory = Path.GetTempPath();
		Environment.SetEnvironmentVariable("HOME", oldHome);
		Directory.Delete(root, true);
		if (!keyExisted)
		{
			Registry.LocalMachine.DeleteSubKeyTree(Prerequisites.KeyPath, false);
		}
	}

	private string Write(string name, string content)
	{
		string path = Path.Combine(scan, name);
		Directory.CreateDirectory(Path.GetDirectoryName(path));
		File.WriteAllText(path, content);
		return path;
	}

	private static T Field<T>(object owner, string name)
	{
		return (T)owner.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(owner);
	}

	private static void Call(object owner, string name)
	{
		owner.GetType().GetMethod(name, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(owner, new object[] { null, EventArgs.Empty }.Take(name.EndsWith("_Click") ? 2 : 0).ToArray());
	}

	private static MainForm Open()
	{
		MainForm form = new MainForm();
		form.Show();
		return form;
	}

	/// <summary>
	/// Scans the test folder, as the one checked drive, for the given kinds.
	/// </summary>
	private MainForm Scan(MainForm form, params CleanupSearchKind[] kinds)
	{
		ListView drives = Field<ListView>(form, "driveList");
		foreach (ListViewItem drive in drives.Items)
		{
			drive.Checked = false;
		}
		drives.Items.Add(scan).Checked = true;
		foreach (TreeNode node in form.scanTree.Nodes[0].Nodes)
		{
			node.Checked = kinds.Contains((CleanupSearchKind)node.Tag);
		}
		Call(form, "StartScan");
		return form;
	}

	private static string[] Found(MainForm form)
	{
		return form.fileGrid.Rows.Cast<DataGridViewRow>().Select(row => Path.GetFileName((string)row.Cells[2].Value)).OrderBy(name => name).ToArray();
	}

	private static void Select(MainForm form, string name)
	{
		form.fileGrid.Rows.Cast<DataGridViewRow>().Single(row => Path.GetFileName((string)row.Cells[2].Value) == name).Selected = true;
	}

	private static bool[] Checks(MainForm form)
	{
		return form.fileGrid.Rows.Cast<DataGridViewRow>().Select(row => (bool)row.Cells[0].Value).ToArray();
	}

	[Fact]
	public void StartListsTheDrivesAndAnExpiredTrialExits()
	{
		MainForm form = Open();
		ListView drives = Field<ListView>(form, "driveList");
		Assert.NotEmpty(drives.Items);
		// With no saved drives the root drive is checked.
		Assert.True(drives.Items.Cast<ListViewItem>().Single(drive => drive.Text == "/").Checked);
		form.Close();

		object firstRun = Registry.GetValue(@"HKEY_LOCAL_MACHINE\" + Prerequisites.KeyPath, "FirstRun", null);
		Registry.SetValue(@"HKEY_LOCAL_MACHINE\" + Prerequisites.KeyPath, "FirstRun", DateTime.Now.AddDays(-30).ToFileTime().ToString());
		try
		{
			Assert.Equal(0, Prerequisites.rw());
			// The program's Main returns once the expired box is answered (it runs on a thread of its own, so a loop that never ends fails the test).
			System.Threading.Thread main = new System.Threading.Thread(() => typeof(MainForm).Assembly.EntryPoint.Invoke(null, null)) { IsBackground = true };
			main.Start();
			for (int wait = 0; wait < 200 && main.IsAlive; wait++)
			{
				Application.DoEvents();
				System.Threading.Thread.Sleep(100);
			}
			Assert.Contains("-1199451861", boxes);
			Assert.False(main.IsAlive);
		}
		finally
		{
			using (RegistryKey key = Registry.LocalMachine.CreateSubKey(Prerequisites.KeyPath))
			{
				if (firstRun == null)
				{
					key.DeleteValue("FirstRun");
				}
				else
				{
					key.SetValue("FirstRun", firstRun);
				}
			}
			// Application.Exit leaves a quit message on this thread; it is taken here.
			Application.DoEvents();
		}
	}

	[Theory]
	[InlineData(CleanupSearchKind.search_by_custom_masks, "junk.tmp")]
	[InlineData(CleanupSearchKind.search_empty_files, "empty.dat")]
	[InlineData(CleanupSearchKind.search_empty_folder, "emptyfolder")]
	public void ScanListsExactlyTheJunkOfEachKind(CleanupSearchKind kind, string junk)
	{
		Session.Current.Masks.Add("*.TMP");
		Write("junk.tmp", "junk");
		Write("keep.txt", "keep");
		Write("empty.dat", "");
		Write("full/inner.txt", "keep");
		Directory.CreateDirectory(Path.Combine(scan, "emptyfolder"));
		MainForm form = Scan(Open(), kind);
		Assert.Equal(new[] { junk }, Found(form));
		Assert.Equal(new[] { true }, Checks(form));
	}

	[Fact]
	public void InstallerPassOffersNoPackageWhileAProductsPathCannotBeRead()
	{
		// The installer keys, values and package folder are hidden texts, so named by their ids.
		string products = "-1199445457S-1-5-jfc-1199445013", product = "-1199445457S-1-5-jfc-1199444997";
		foreach (string folder in new[] { "a", "b" })
		{
			Directory.CreateDirectory(Path.Combine(root, "-1199450865", folder));
			File.WriteAllText(Path.Combine(root, "-1199450865", folder, "-1199445060"), "msi");
		}
		Registry.LocalMachine.CreateSubKey(@"-1199445408\S-1-5-jfc").Close();
		Registry.LocalMachine.CreateSubKey(products + @"\p1").Close();
		Registry.LocalMachine.CreateSubKey(products + @"\p2").Close();
		Registry.SetValue(@"HKEY_LOCAL_MACHINE\" + product + "p1-1199445112", "-1199445087", Path.Combine("-1199450865", "a", "-1199445060"));
		try
		{
			// p2's package path cannot be read, and b may be its package: nothing is offered.
			MainForm form = Scan(Open(), CleanupSearchKind.search_invalid_msi_files);
			Assert.Empty(Found(form));
			// p2 read with no package: b is an orphan.
			Registry.LocalMachine.CreateSubKey(product + "p2-1199445112").Close();
			Assert.Equal(new[] { "-1199445060" }, Found(Scan(form, CleanupSearchKind.search_invalid_msi_files)));
		}
		finally
		{
			foreach (string key in new[] { "-1199445408", products, product + "p1-1199445112", product + "p2-1199445112" })
			{
				Registry.LocalMachine.DeleteSubKeyTree(key, false);
			}
		}
	}

	[Fact]
	public void SelectAndUnselectAllAndOne()
	{
		Session.Current.Masks.Add("*.tmp");
		Write("a.tmp", "a");
		Write("b.tmp", "b");
		MainForm form = Scan(Open(), CleanupSearchKind.search_by_custom_masks);
		Call(form, "UnselectAllButton_Click");
		Assert.Equal(new[] { false, false }, Checks(form));
		Assert.False(Field<ToolStripButton>(form, "deleteSelectedButton").Enabled);
		form.fileGrid.Rows[1].Selected = true;
		Call(form, "SelectItemMenuItem_Click");
		Assert.Equal(new[] { false, true }, Checks(form));
		Call(form, "SelectAllMenuItem_Click");
		Assert.Equal(new[] { true, true }, Checks(form));
		Assert.False(Field<ToolStripButton>(form, "selectAllButton").Enabled);
		Call(form, "UnselectItemMenuItem_Click");
		Assert.Equal(new[] { true, false }, Checks(form));
	}

	[Theory]
	[InlineData(JunkDeleteType.Delete)]
	[InlineData(JunkDeleteType.Recycle)]
	[InlineData(JunkDeleteType.MoveToFolder)]
	public void CleanRemovesTheCheckedJunkAndItsRows(JunkDeleteType deleteType)
	{
		Session.Current.Masks.Add("*.tmp");
		Session.Current.mq = deleteType;
		Session.Current.ms = Path.Combine(root, "moved");
		Write("a.tmp", "a");
		Write("b.tmp", "b");
		Write("keep.txt", "keep");
		MainForm form = Scan(Open(), CleanupSearchKind.search_by_custom_masks);
		Call(form, "DeleteButton_Click");
		Assert.Empty(Found(form));
		Assert.Equal(new[] { "keep.txt" }, Directory.GetFiles(scan).Select(Path.GetFileName));
		if (deleteType != JunkDeleteType.Delete)
		{
			string bin = deleteType == JunkDeleteType.Recycle ? Path.Combine(root, ".local/share/Trash/files") : Session.Current.ms;
			Assert.Equal(2, Directory.GetFiles(bin).Length);
		}
	}

	[Fact]
	public void TrialCopyCleansAtMostFiveItemsAScan()
	{
		Session.Current.Masks.Add("*.tmp");
		Session.Current.mq = JunkDeleteType.Delete;
		for (int i = 0; i < 7; i++)
		{
			Write(i + ".tmp", "junk");
		}
		MainForm form = Scan(Open(), CleanupSearchKind.search_by_custom_masks);
		Call(form, "DeleteButton_Click");
		Assert.Equal(2, Directory.GetFiles(scan).Length);
		Assert.Equal(2, form.fileGrid.Rows.Count);
		Assert.Contains("-1199451413", boxes);
	}

	[Fact]
	public void OpenItemAndFolderAndSkippedItemsAreNotFoundAgain()
	{
		Session.Current.Masks.Add("*.tmp");
		Write("a.tmp", "a");
		Write("b.tmp", "b");
		Directory.CreateDirectory(Path.Combine(scan, "emptyfolder"));
		MainForm form = Scan(Open(), CleanupSearchKind.search_by_custom_masks, CleanupSearchKind.search_empty_folder);
		Assert.Equal(new[] { "a.tmp", "b.tmp", "emptyfolder" }, Found(form));
		Select(form, "a.tmp");
		Call(form, "OpenItemMenuItem_Click");
		Call(form, "OpenLocationMenuItem_Click");
		Assert.DoesNotContain("-1199450403", boxes);
		Call(form, "AddToSkipMenuItem_Click");
		Select(form, "emptyfolder");
		Call(form, "AddToSkipMenuItem_Click");
		Scan(form, CleanupSearchKind.search_by_custom_masks, CleanupSearchKind.search_empty_folder);
		Assert.Equal(new[] { "b.tmp" }, Found(form));
	}

	private static void Click(Form dialog, string text)
	{
		dialog.Controls.OfType<Button>().First(button => button.Text == text).PerformClick();
	}

	[Fact]
	public void OptionDialogsChangeMasksDeleteModeAndSkipListsAndTheyPersist()
	{
		Session.Current.mp.Add(new DupFinder::SerializableText("/x/skipped.tmp"));
		Session.Current.mo.Add(new DupFinder::SerializableText("/x/folder"));
		FileMasksDialog masks = new FileMasksDialog();
		masks.Show();
		masks.maskTextBox.Text = "*.bak";
		Click(masks, "Add");
		Click(masks, "OK");
		FileOptionsDialog fileOptions = new FileOptionsDialog();
		fileOptions.Show();
		fileOptions.moveRadioButton.Checked = true;
		fileOptions.folderTextBox.Text = "/x/moved";
		Click(fileOptions, "OK");
		SkipListsDialog skipLists = new SkipListsDialog();
		skipLists.Show();
		skipLists.filesList.SelectedIndex = 0;
		Click(skipLists, "Remove");
		Click(skipLists, "OK");

		// Restart: the settings are loaded from the saved file again.
		Session.Current = null;
		typeof(Session).TypeInitializer.Invoke(null, null);
		Assert.Equal(new[] { "*.bak" }, Session.Current.Masks.Cast<string>());
		Assert.Equal(JunkDeleteType.MoveToFolder, Session.Current.mq);
		Assert.Equal("/x/moved", Session.Current.ms);
		Assert.Equal(0, Session.Current.mp.Count);
		Assert.True(Session.Current.mo.Contains("/x/folder"));
	}
}
