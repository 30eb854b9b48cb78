using System;
using System.Windows.Forms;

static class Program
{
	[STAThread]
	static void Main()
	{
		// True means another copy already runs.
		if (ApplicationInfo.IsSingleInstance())
			return;
		Application.EnableVisualStyles();
		Application.Run(new MainForm());
	}
}
