using System;
using Microsoft.Win32;

/// <summary>
/// Licence state, kept under HKLM as the other tools keep theirs: a stored registration unlocks the
/// cleaner, otherwise a trial runs from the first start. Nothing in this program stores a
/// registration.
/// </summary>
public static class Prerequisites
{
	internal const string KeyPath = @"SOFTWARE\JunkFilesCleaner";
	private const int TrialDays = 15;

	public static bool oe()
	{
		using (RegistryKey key = Registry.LocalMachine.OpenSubKey(KeyPath))
		{
			return key != null && key.GetValue("Registration") != null;
		}
	}

	/// <summary>
	/// Trial days left. The first call records the first start; a failure counts as expired.
	/// </summary>
	public static int rw()
	{
		try
		{
			using (RegistryKey key = Registry.LocalMachine.CreateSubKey(KeyPath))
			{
				object firstRun = key.GetValue("FirstRun");
				if (firstRun == null)
				{
					key.SetValue("FirstRun", DateTime.Now.ToFileTime().ToString());
					return TrialDays;
				}
				double used = Math.Ceiling((DateTime.Now - DateTime.FromFileTime(long.Parse(firstRun.ToString()))).TotalDays);
				return (int)Math.Max(0, TrialDays - used);
			}
		}
		catch (Exception)
		{
			return 0;
		}
	}
}

public static class ReportPaths
{
	/// <summary>
	/// Where the purchase prompts send the user; no purchase page is shipped, so the prompts report
	/// that it cannot be opened.
	/// </summary>
	public static string OutputPath = string.Empty;
}
