using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Microsoft.Win32;
using Xunit;

// One class, so the tests that share the library's static state (RootKey, the shell operation
// struct) run one after another. The registry keys are the ones the code names (hidden ids).
public sealed class LibraryTests : IDisposable
{
	private readonly string root = Path.Combine(Path.GetTempPath(), "002_part-" + Guid.NewGuid().ToString("N"));
	private readonly RegistryAccess.RegistrySettings settings = new RegistryAccess.RegistrySettings();
	private readonly bool hadSystemKey = Registry.LocalMachine.OpenSubKey("SYSTEM") != null;

	public LibraryTests()
	{
		Directory.CreateDirectory(root);
	}

	public void Dispose()
	{
		Directory.Delete(root, true);
		foreach (int id in new[] { -289813834, -289815695, -289813289 })
			Registry.CurrentUser.DeleteSubKeyTree(id.ToString(), false);
		foreach (int id in new[] { -289823038, -289801129, -289814811, -289810655, -289822940, -289823691 })
			Registry.LocalMachine.DeleteSubKeyTree(id.ToString(), false);
		Registry.LocalMachine.DeleteSubKeyTree(hadSystemKey ? @"SYSTEM\CurrentControlSet\Services\-289822841" : "SYSTEM", false);
	}

	[Fact]
	public void IniFileWritesAndReadsBackAValue()
	{
		string file = Path.Combine(root, "settings.ini");
		IniFile.WriteIniEntry(file, "Main", "Name", "Иван");
		IniFile.WriteIniEntry(file, "Main", "Other", "2");

		Assert.Equal("Иван", IniFile.ReadIniValue(file, "main", "name", string.Empty));
		Assert.Equal("2", IniFile.ReadIniEntryFromSection(file, "Main", "Other"));
		Assert.Equal("none", IniFile.ReadIniValue(file, "Main", "Missing", "none"));
	}

	[Fact]
	public void IniFileListsAndDeletesSectionsAndKeys()
	{
		string file = Path.Combine(root, "list.ini");
		IniFile.WriteIniEntry(file, "One", "A", "1");
		IniFile.WriteIniEntry(file, "One", "B", "2");
		IniFile.WriteIniEntry(file, "Two", "C", "3");

		Assert.Equal("One\0Two\0", IniFile.ReadIniSections(file));
		Assert.Equal("A\0B\0", IniFile.ReadIniKeys(file, "One"));

		IniFile.DeleteIniKey(file, "One", "A");
		Assert.Equal("B\0", IniFile.ReadIniKeys(file, "One"));

		IniFile.DeleteIniSection(file, "One");
		Assert.Equal("Two\0", IniFile.ReadIniSections(file));
		Assert.Equal("3", IniFile.ReadIniEntryFromSection(file, "Two", "C"));
	}

	[Fact]
	public void ShellFileOperationCopiesMovesAndDeletes()
	{
		// The code appends a hidden suffix to each source; the folders here carry that suffix's id text.
		string suffix = basSystem.DecodeString(-289818007);
		Directory.CreateDirectory(Path.Combine(root, "data" + suffix));
		File.WriteAllText(Path.Combine(root, "data" + suffix, "a.txt"), "a");

		Assert.Equal(0, ShellFileOperation.CopyDirectory(Path.Combine(root, "data"), Path.Combine(root, "copy"), true, true));
		Assert.Equal("a", File.ReadAllText(Path.Combine(root, "copy", "data" + suffix, "a.txt")));

		Assert.Equal(0, ShellFileOperation.MoveDirectory(Path.Combine(root, "copy", "data"), Path.Combine(root, "moved"), true, true));
		Assert.True(File.Exists(Path.Combine(root, "moved", "data" + suffix, "a.txt")));
		Assert.False(Directory.Exists(Path.Combine(root, "copy", "data" + suffix)));

		string gone = Path.Combine(root, "moved", "data");
		Assert.Equal(0, ShellFileOperation.DeleteFilesPermanently(ref gone, true));
		Assert.False(Directory.Exists(gone));

		string failing = Path.Combine(root, "missing");
		Assert.NotEqual(0, ShellFileOperation.DeleteFilesPermanently(ref failing, true));
	}

	[Fact]
	public void ShellFileOperationDeletesToTheRecycleBin()
	{
		string name = Path.GetFileName(root) + basSystem.DecodeString(-289818007);
		string recycled = Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".local/share/Trash/files", name);
		File.WriteAllText(Path.Combine(root, name), "x");
		string path = Path.Combine(root, Path.GetFileName(root));
		try
		{
			Assert.Equal(0, ShellFileOperation.DeleteFiles(ref path, true));
			Assert.False(File.Exists(Path.Combine(root, name)));
			Assert.True(File.Exists(recycled));
		}
		finally
		{
			File.Delete(recycled);
		}
	}

	[Fact]
	public void ShellFileOperationDeletesSilentlyOnlyWhenAsked()
	{
		FieldInfo op = typeof(ShellFileOperation).GetField("shfileop", BindingFlags.NonPublic | BindingFlags.Static);
		Func<bool> passedSilent = () => ((short)op.FieldType.GetField("flags").GetValue(op.GetValue(null)) & 4) != 0; // FOF_SILENT
		foreach (bool silent in new[] { true, false })
		{
			string first = Path.Combine(root, "missing"), second = first;
			ShellFileOperation.DeleteFiles(ref first, silent);
			Assert.Equal(silent, passedSilent());
			ShellFileOperation.DeleteFilesPermanently(ref second, silent);
			Assert.Equal(silent, passedSilent());
		}
	}

	[Fact]
	public void ProgressDialogReportsAndNoticesCancel()
	{
		using (var dialog = new ProgressDialog())
		{
			dialog.StartDialog(0, "Working", "First line", 10);
			Assert.False(dialog.ReportProgressWithText(5, "Second line"));
			Assert.Equal("Second line", dialog.GetLine2());

			Form window = Application.OpenForms.Cast<Form>().Single(f => f.Text == "Working");
			Assert.True(window.Visible);
			window.Controls.OfType<Button>().Single().PerformClick();
			Assert.True(dialog.ReportProgress(6));

			dialog.StopDialog();
			Assert.False(window.Visible);
		}
	}

	[Fact]
	public void OnOffSettingsRoundTripAsWritten()
	{
		foreach (bool on in new[] { true, false })
		{
			settings.SetUserStartupEnabled(on);
			settings.SetUserTaskbarShown(on);
			settings.SetUserCompactMode(on);
			settings.SetUserLockEnabled(on);
			settings.SetUserSoundEnabled(on);
			settings.SetMachineUpdatesEnabled(on);
			settings.SetMachineRunOnceEnabled(on);
			settings.SetMachineDisplayEnabled(on);
			settings.SetMachineThemeEnabled(on);

			Assert.Equal(on, settings.IsUserStartupEnabled());
			Assert.Equal(on, settings.IsUserTaskbarShown());
			Assert.Equal(on, settings.IsUserCompactMode());
			Assert.Equal(on, settings.IsUserLockEnabled());
			Assert.Equal(on, settings.IsUserSoundEnabled());
			Assert.Equal(on, settings.IsMachineUpdatesEnabled());
			Assert.Equal(on, settings.IsMachineRunOnceEnabled());
			Assert.Equal(on, settings.IsMachineDisplayEnabled());
			Assert.Equal(on, settings.IsMachineThemeEnabled());
		}
	}

	[Fact]
	public void NumberTextAndBinarySettingsRoundTrip()
	{
		settings.SetMachineDwordValue(7);
		Assert.Equal(7, settings.GetMachineDwordValue());
		settings.WriteMachineDword(9);
		Assert.Equal(9, (int)Registry.LocalMachine.OpenSubKey("-289810655").GetValue("-289823185"));

		Assert.Equal(string.Empty, settings.GetUserStringValue());
		settings.SetUserStringValue("user text");
		settings.SetMachineStringValue("machine text");
		Assert.Equal("user text", settings.GetUserStringValue());
		Assert.Equal("machine text", settings.GetMachineStringValue());

		settings.SetUserBinaryValue(new byte[] { 1, 2, 3 });
		Assert.Equal(new byte[] { 1, 2, 3 }, settings.GetUserBinaryValue());
	}

	[Fact]
	public void MultiStringValueMovesBetweenItsTwoNames()
	{
		Assert.True(settings.HasMachineCustomValue());
		RegistryKey key = Registry.LocalMachine.CreateSubKey("-289810655");
		key.SetValue("-289823101", new[] { "a", "b" }, RegistryValueKind.MultiString);
		Assert.False(settings.HasMachineCustomValue());

		settings.MigrateMachineValue(true);
		Assert.Equal(new[] { "a", "b" }, (string[])key.GetValue("-289822863"));
		Assert.Null(key.GetValue("-289823101"));
		Assert.True(settings.HasMachineCustomValue());

		settings.MigrateMachineValue(false);
		Assert.Equal(new[] { "a", "b" }, (string[])key.GetValue("-289823101"));
		Assert.Null(key.GetValue("-289822863"));
	}

	[Fact]
	public void ServiceThatIsNotDisabledCountsAsAutoStart()
	{
		// Both start mode names are hidden ids: ServiceControllerEx refuses the one that is set, so the
		// manual start type stays, and read back it counts as auto start, as the code says.
		RegistryKey service = Registry.LocalMachine.CreateSubKey(@"SYSTEM\CurrentControlSet\Services\-289822841");
		service.SetValue("Start", 3);
		settings.SetServiceStartup(false);
		Assert.Equal(3, service.GetValue("Start"));
		Assert.True(settings.IsServiceAutoStart());
	}

	[Fact]
	public void ApplicationInfoDescribesTheRunningProgram()
	{
		Assembly entry = Assembly.GetEntryAssembly();
		Assert.Equal(entry.GetCustomAttribute<AssemblyProductAttribute>().Product, ApplicationInfo.GetProductName());
		Assert.Equal(entry.GetCustomAttribute<AssemblyCompanyAttribute>().Company, ApplicationInfo.GetCompanyName());
		Assert.Equal(new Version(entry.GetCustomAttribute<AssemblyFileVersionAttribute>().Version).Major, ApplicationInfo.GetFileMajorPart());

		// The mutex taken by the first call is still held after a collection (true: the name is taken).
		ApplicationInfo.IsAnotherInstanceRunning();
		GC.Collect();
		GC.WaitForPendingFinalizers();
		Assert.True(ApplicationInfo.IsAnotherInstanceRunning());
	}
}
