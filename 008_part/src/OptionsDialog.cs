using System;
using System.Collections;
using System.IO;
using System.Windows.Forms;
using PrivacyCleaner;

/// <summary>
/// The scan: reads the URL cache, keeps the entries of the categories in
/// ServiceHost.Instance.Store and lists them in the main form's grid, then closes.
/// </summary>
public sealed class OptionsDialog : Form
{
	public static MainForm MainWindow;

	private const int CookieCacheEntry = 0x00100000;
	private const int UrlHistoryCacheEntry = 0x00200000;

	public OptionsDialog()
	{
		Label label = new Label();
		label.Text = PrivacyCleaner.Localization.Strings.waitplease;
		label.Dock = DockStyle.Fill;
		label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
		Controls.Add(label);
		Text = PrivacyCleaner.Localization.Strings.wait;
		ClientSize = new System.Drawing.Size(260, 70);
		FormBorderStyle = FormBorderStyle.FixedDialog;
		StartPosition = FormStartPosition.CenterParent;
		ControlBox = false;
		Shown += new EventHandler(OptionsDialog_Shown);
	}

	private static CacheCategory GetCategory(INTERNET_CACHE_ENTRY_INFO entry)
	{
		string url = entry.lpszSourceUrlName ?? string.Empty;
		if ((entry.CacheEntryType & UrlHistoryCacheEntry) != 0 || url.StartsWith("Visited:", StringComparison.OrdinalIgnoreCase))
			return CacheCategory.visited_urls;
		if ((entry.CacheEntryType & CookieCacheEntry) != 0 || url.StartsWith("Cookie:", StringComparison.OrdinalIgnoreCase))
			return CacheCategory.cookies;
		return CacheCategory.temp_cache_files;
	}

	private void OptionsDialog_Shown(object sender, EventArgs e)
	{
		Application.DoEvents();
		ArrayList categories = new ArrayList();
		IEnumerator records = ServiceHost.Instance.Store.Enumerate();
		while (records.MoveNext())
			categories.Add(records.Current);
		MainWindow.entryGrid.Rows.Clear();
		foreach (INTERNET_CACHE_ENTRY_INFO entry in NativeMethods.GetUrlCacheEntries())
		{
			if (!categories.Contains(GetCategory(entry)))
				continue;
			string url = entry.lpszSourceUrlName;
			string name = Path.GetFileName(string.IsNullOrEmpty(entry.lpszLocalFileName) ? url : entry.lpszLocalFileName);
			int index = MainWindow.entryGrid.Rows.Add(true, name, url);
			MainWindow.entryGrid.Rows[index].Tag = new Packet(name, url, entry);
		}
		Close();
	}
}
