using System.Windows.Forms;

/// <summary>
/// Product, version and company.
/// </summary>
public sealed class AboutDialog : Form
{
	public AboutDialog()
	{
		Label label = new Label();
		label.Text = ApplicationInfo.GetProductName() + " " + ApplicationInfo.GetFileMajorVersion() + "." + ApplicationInfo.GetFileMinorVersion()
			+ "\n" + ApplicationInfo.GetCompanyName();
		label.SetBounds(12, 12, 260, 80);
		Button ok = new Button();
		ok.Text = "OK";
		ok.DialogResult = DialogResult.OK;
		ok.SetBounds(100, 100, 80, 25);
		Controls.Add(label);
		Controls.Add(ok);
		AcceptButton = ok;
		Text = PrivacyCleaner.Localization.Strings.about.Replace("&", "").TrimEnd('.');
		ClientSize = new System.Drawing.Size(284, 137);
		FormBorderStyle = FormBorderStyle.FixedDialog;
		StartPosition = FormStartPosition.CenterParent;
	}
}
