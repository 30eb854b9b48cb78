using System;
using System.Drawing;
using System.IO;
using System.Net;
using System.Windows.Forms;
using Microsoft.Win32;

public static class Program {
	public static Color HighlightColor = Color.LightBlue;
	public static Color BackgroundColor = SystemColors.Control;
    public static string RegistryPath = StringLookup.GetString(1272067189);
    public static string WebsiteUrl = StringLookup.GetString(1272066944);
    public static string EncodedText2 = StringLookup.GetString(1272067008);
    
    public static string EncodedText3 = StringLookup.GetString(1272066872);
    public static string EncodedText4 = StringLookup.GetString(1272060867);
    public static string EncodedText5 = StringLookup.GetString(1272060853);
    public static string EncodedText6 = StringLookup.GetString(1272066935);
    
    [STAThread]
	private static void Main() {
		try {
			int oldVal = GetIntValue();
			SetIntValue(oldVal + 1);
			ReadUrl(string.Format(StringLookup.GetString(1272067296), oldVal));
		}
		catch {
		}

		Application.EnableVisualStyles();
		Application.SetCompatibleTextRenderingDefault(false);
		Application.Run(new MenuForm());
	}
	
	private static int GetIntValue() {
		try {
			RegistryKey key = Registry.LocalMachine.OpenSubKey(RegistryPath);
			if (key == null)
				return 1;
			else
				return int.Parse(key.GetValue(StringLookup.GetString(1272067194)).ToString());
		}
		catch (Exception) {
			return 2;
		}
	}
	
	private static void SetIntValue(int value) {
		try {
			RegistryKey key = Registry.LocalMachine.CreateSubKey(RegistryPath);
			key.SetValue(StringLookup.GetString(1272067194), value);
		}
		catch (Exception) {
		}
	}
	
	private static string ReadUrl(string url) {
		HttpWebRequest myReq = (HttpWebRequest)WebRequest.Create(url);
		string line;
		using (WebResponse myResp = myReq.GetResponse()) {
			using (Stream stResponse = myResp.GetResponseStream()) {
				using (StreamReader sr = new StreamReader(stResponse))
					line = sr.ReadToEnd();
			}
		}

        return line;
	}
}
