using System.Windows.Forms;

public static class AppLinks
{
	/// <summary>
	/// The key under HKLM that holds the registration and the trial start.
	/// </summary>
	public static string fo = @"SOFTWARE\PrivacyCleaner";

	/// <summary>
	/// What the expired-trial prompt starts when the user agrees to restart: this program.
	/// </summary>
	public static string fp = Application.ExecutablePath;
}
