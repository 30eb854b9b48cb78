using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Microsoft.Win32;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

// Each test keeps the registration and trial values under a key of its own, and the URL cache
// stand-in's store (HOME/.cache/wininet/index.dat) under a home of its own.
public sealed class CleanerTests : IDisposable
{
	private readonly string home = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
	private readonly string oldHome = Environment.GetEnvironmentVariable("HOME");
	private readonly List<string> boxes = new List<string>();
	private readonly Timer answerer = new Timer { Interval = 50 };
	private MainForm form;

	public CleanerTests()
	{
		AppLinks.fo = @"SOFTWARE\PrivacyCleaner.Tests";
		Registry.LocalMachine.DeleteSubKeyTree(AppLinks.fo, false);
		Directory.CreateDirectory(Path.Combine(home, ".cache", "wininet"));
		Environment.SetEnvironmentVariable("HOME", home);
		// Message boxes are answered with their default (OK / No); other dialogs are closed.
		answerer.Tick += (s, e) =>
		{
			foreach (Form open in Application.OpenForms.Cast<Form>().ToList())
				if (open.GetType().Name == "MessageBoxForm" && open.DialogResult == DialogResult.None)
				{
					boxes.Add((string)open.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(open));
					open.DialogResult = DialogResult.OK;
				}
				else if (open is AboutDialog)
				{
					boxes.Add(open.Text);
					open.Close();
				}
		};
		answerer.Start();
	}

	public void Dispose()
	{
		answerer.Dispose();
		if (form != null)
			form.Dispose();
		Environment.SetEnvironmentVariable("HOME", oldHome);
		Directory.Delete(home, true);
		Registry.LocalMachine.DeleteSubKeyTree(AppLinks.fo, false);
	}

	private static T Field<T>(object owner, string name)
	{
		return (T)owner.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(owner);
	}

	private string Index
	{
		get { return Path.Combine(home, ".cache", "wininet", "index.dat"); }
	}

	private void Open()
	{
		form = new MainForm();
		form.Show();
		Application.DoEvents();
	}

	// Scans with the categories checked in the tree; returns the listed URLs.
	private List<string> Scan()
	{
		Field<ToolStripButton>(form, "clearAllButton").PerformClick();
		return form.entryGrid.Rows.Cast<DataGridViewRow>().Select(r => (string)r.Cells[2].Value).ToList();
	}

	private static void Check(TreeNode node, bool state)
	{
		node.Checked = state;
		Application.DoEvents();
	}

	private void WriteCache(params string[] lines)
	{
		File.WriteAllLines(Index, lines);
	}

	[Fact]
	public void StartsInsideTheTrialAndExitsAfterIt()
	{
		Open();
		Assert.True(form.Visible);
		Assert.Empty(boxes);
		form.Dispose();
		using (RegistryKey key = Registry.LocalMachine.CreateSubKey(AppLinks.fo))
			key.SetValue(Resources.gc(1128518445), DateTime.Now.AddDays(-20).ToFileTime());
		Open();
		Assert.Equal(new[] { PrivacyCleaner.Localization.Strings.runuac }, boxes);
		Assert.False(form.Visible);
	}

	[Fact]
	public void ScanListsEachEntryOfTheCheckedCategoriesOnce()
	{
		string longUrl = "http://example.test/" + new string('a', 600) + ".js";
		WriteCache("Visited: user@http://example.test/", "Cookie:user@example.test/", longUrl, "http://example.test/b.css");
		Open();
		Assert.Equal(new[] { "Visited: user@http://example.test/", "Cookie:user@example.test/", longUrl, "http://example.test/b.css" }, Scan());
		TreeNode root = Field<TreeView>(form, "categoryTree").Nodes[0];
		Check(root.Nodes[2], false);
		Assert.Equal(new[] { "Visited: user@http://example.test/", "Cookie:user@example.test/" }, Scan());
		Check(root.Nodes[0], false);
		Check(root.Nodes[1], false);
		Scan();
		Assert.Equal(new[] { PrivacyCleaner.Localization.Strings.nothinglist }, boxes);
	}

	[Fact]
	public void DeleteRemovesCheckedEntriesUpToTheTrialLimit()
	{
		WriteCache(Enumerable.Range(1, 7).Select(i => "http://example.test/" + i).ToArray());
		Open();
		Scan();
		form.entryGrid.Rows[0].Cells[0].Value = false;
		Field<ToolStripButton>(form, "clearSelectedButton").PerformClick();
		// Six checked, but an unregistered copy deletes five per scan.
		Assert.Equal(new[] { "http://example.test/1", "http://example.test/7" }, File.ReadAllLines(Index));
		Assert.Equal(2, form.entryGrid.Rows.Count);
		Assert.Equal(PrivacyCleaner.Localization.Strings.closebrowser2, boxes.Last());

		Scan();
		form.entryGrid.Rows[1].Selected = true;
		Field<ToolStripMenuItem>(form, "clearEntryMenuItem").PerformClick();
		Assert.Equal(new[] { "http://example.test/1" }, File.ReadAllLines(Index));
		Assert.Equal(new[] { "http://example.test/1" }, form.entryGrid.Rows.Cast<DataGridViewRow>().Select(r => (string)r.Cells[2].Value));
	}

	[Fact]
	public void CheckCommandsAndTheCategoryTreeCascade()
	{
		WriteCache("http://example.test/1", "http://example.test/2");
		Open();
		Scan();
		Func<bool[]> states = () => form.entryGrid.Rows.Cast<DataGridViewRow>().Select(r => (bool)r.Cells[0].Value).ToArray();
		Field<ToolStripButton>(form, "uncheckAllButton").PerformClick();
		Assert.Equal(new[] { false, false }, states());
		form.entryGrid.Rows[1].Selected = true;
		Field<ToolStripMenuItem>(form, "checkEntryMenuItem").PerformClick();
		Assert.Equal(new[] { false, true }, states());
		Assert.True(Field<ToolStripButton>(form, "checkAllButton").Enabled);
		Field<ToolStripButton>(form, "checkAllButton").PerformClick();
		Assert.Equal(new[] { true, true }, states());

		TreeNode root = Field<TreeView>(form, "categoryTree").Nodes[0];
		Check(root, false);
		Assert.All(root.Nodes.Cast<TreeNode>(), n => Assert.False(n.Checked));
		Check(root.Nodes[0], true);
		Check(root.Nodes[1], true);
		Assert.False(root.Checked);
		Check(root.Nodes[2], true);
		Assert.True(root.Checked);
	}

	[Fact]
	public void TranslateAboutAndExit()
	{
		Open();
		Field<ToolStripMenuItem>(form, "translateMenuItem").PerformClick();
		Field<ToolStripMenuItem>(form, "aboutMenuItem").PerformClick();
		Assert.Equal(new[] { PrivacyCleaner.Localization.Strings.errloadtranslator, "About" }, boxes);
		Field<ToolStripMenuItem>(form, "exitMenuItem").PerformClick();
		Assert.True(form.IsDisposed || !form.Visible);
	}
}
