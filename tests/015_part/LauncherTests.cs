using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using Microsoft.Win32;
using Xunit;

// The program keeps its launch counter, licence and trial values in its own HKLM key; each test
// saves that key's values and puts them back.
public sealed class LauncherTests : IDisposable
{
	private readonly Dictionary<string, object> saved = new Dictionary<string, object>();

	public LauncherTests()
	{
		using (var key = Registry.LocalMachine.OpenSubKey(Program.RegistryPath))
			if (key != null)
				foreach (string name in key.GetValueNames())
					saved[name] = key.GetValue(name);
		LicenseManager.ClearRegistration();
	}

	public void Dispose()
	{
		LicenseManager.ClearRegistration();
		if (saved.Count == 0)
			return;
		using (var key = Registry.LocalMachine.CreateSubKey(Program.RegistryPath))
			foreach (var pair in saved)
				key.SetValue(pair.Key, pair.Value);
	}

	private static T Field<T>(object owner, string name) =>
		(T)owner.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(owner);

	private static void Raise(Control control, string method) =>
		typeof(Control).GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(control, new object[] { EventArgs.Empty });

	// Runs action while a timer closes every message box that opens, and returns the boxes' texts.
	private static List<string> CloseBoxes(Action action)
	{
		var texts = new List<string>();
		var timer = new Timer { Interval = 100 };
		timer.Tick += (s, e) =>
		{
			foreach (Form form in new List<Form>(Application.OpenForms.Cast()))
				if (form.GetType().Name.Contains("MessageBox"))
				{
					texts.Add(form.Text + "|" + form.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form));
					form.Close();
				}
		};
		timer.Start();
		try { action(); } finally { timer.Dispose(); }
		return texts;
	}

	[Fact]
	public void StartCountsTheLaunchFailsTheRequestAtOnceAndOpensTheWindow()
	{
		string counter = StringLookup.GetString(1272067194);
		using (var key = Registry.LocalMachine.CreateSubKey(Program.RegistryPath))
			key.SetValue(counter, 5);
		bool opened = false;
		var timer = new Timer { Interval = 200 };
		timer.Tick += (s, e) =>
		{
			foreach (Form form in Application.OpenForms)
				if (form is MenuForm)
				{
					opened = form.Visible;
					form.Close();
					return;
				}
		};
		timer.Start();
		var watch = Stopwatch.StartNew();
		typeof(Program).GetMethod("Main", BindingFlags.NonPublic | BindingFlags.Static).Invoke(null, null);
		timer.Dispose();
		Assert.True(opened);
		Assert.True(watch.Elapsed < TimeSpan.FromSeconds(20));
		using (var key = Registry.LocalMachine.OpenSubKey(Program.RegistryPath))
			Assert.Equal("6", key.GetValue(counter).ToString());
	}

	[Fact]
	public void EachControlOfATileStartsItsToolAndHoverLightsTheTile()
	{
		using (var launcher = new LauncherForm())
		{
			launcher.Show();
			var panel = Field<Panel>(launcher, "panel7");
			var controls = new Control[] { panel, Field<Label>(launcher, "label3"), Field<Label>(launcher, "label4"), Field<PictureBox>(launcher, "pictureBox7") };
			var boxes = CloseBoxes(() => { foreach (Control c in controls) Raise(c, "OnClick"); });
			Assert.Equal(4, boxes.Count);
			Assert.All(boxes, text => Assert.Contains(StringLookup.GetString(1272058623), text));
			foreach (Control c in controls)
			{
				Raise(c, "OnMouseEnter");
				Assert.Equal(Program.HighlightColor, panel.BackColor);
				Raise(c, "OnMouseLeave");
				Assert.Equal(Program.BackgroundColor, panel.BackColor);
			}
		}
	}

	[Fact]
	public void ActivationRefusesAnEmptyNameAShortKeyAndAnUnknownKey()
	{
		using (var form = new ActivationForm())
		{
			form.Show();
			var activate = Field<Button>(form, "activateButton");
			var name = Field<TextBox>(form, "nameTextBox");
			var parts = new[] { Field<TextBox>(form, "keyPart1TextBox"), Field<TextBox>(form, "keyPart2TextBox"), Field<TextBox>(form, "keyPart3TextBox") };
			Func<string> click = () => string.Join("/", CloseBoxes(activate.PerformClick));

			Assert.Contains(StringLookup.Get(1272067903), click());
			name.Text = "Some User";
			parts[0].Text = "AB";
			Assert.Contains(StringLookup.Get(1272067923), click());
			// 'A' is outside the key alphabet, so no derivation can give this key.
			foreach (TextBox part in parts)
				part.Text = "AAAA";
			Assert.Contains(StringLookup.Get(1272067693), click());
			Assert.False(LicenseManager.IsRegistered());
			Assert.Equal(string.Empty, LicenseManager.GetStoredKey());
			Assert.True(form.Visible);

			Assert.Contains(StringLookup.Get(1272058075) + Program.WebsiteUrl, string.Join("/", CloseBoxes(Field<Button>(form, "websiteButton").PerformClick)));
			Field<Button>(form, "closeButton").PerformClick();
			Assert.True(form.IsDisposed || !form.Visible);
		}
	}

	[Fact]
	public void TrialStartsAtFourteenDaysAndRunsOutAfterFifteen()
	{
		Assert.Equal(14, LicenseManager.GetTrialDaysLeft());
		string installTime = StringLookup.GetString(1272066572);
		using (var key = Registry.LocalMachine.CreateSubKey(Program.RegistryPath))
			key.SetValue(installTime, DateTime.Now.AddDays(-3.5).ToFileTime());
		Assert.Equal(11, LicenseManager.GetTrialDaysLeft());
		using (var key = Registry.LocalMachine.CreateSubKey(Program.RegistryPath))
			key.SetValue(installTime, DateTime.Now.AddDays(-20).ToFileTime());
		Assert.Equal(0, LicenseManager.GetTrialDaysLeft());
		Assert.False(LicenseManager.IsRegistered());
	}
}

internal static class FormCollectionExtensions
{
	public static IEnumerable<Form> Cast(this FormCollection forms)
	{
		foreach (Form form in forms)
			yield return form;
	}
}
