using System;
using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// The program's main window: hosts the tool tiles of LauncherForm, shows the licence state and
/// opens ActivationForm.
/// </summary>
public sealed class MenuForm : Form
{
	private readonly LauncherForm launcher = new LauncherForm();
	private readonly Button activateButton = new Button();
	private readonly Label licenseLabel = new Label();
	private readonly Panel bottomPanel = new Panel();

	public MenuForm()
	{
		// The tiles' own size, after their font scaling, so that none is cut off.
		Size tilesSize = launcher.ClientSize;
		launcher.TopLevel = false;
		launcher.Dock = DockStyle.Fill;
		launcher.Visible = true;
		activateButton.Image = Resources.GetActivateButton().ToBitmap();
		activateButton.ImageAlign = ContentAlignment.MiddleLeft;
		activateButton.Text = StringLookup.Get(1272057930);
		activateButton.Location = new Point(12, 5);
		activateButton.Size = new Size(140, 30);
		activateButton.Click += activateButton_Click;
		licenseLabel.AutoSize = true;
		licenseLabel.Location = new Point(165, 13);
		bottomPanel.Dock = DockStyle.Bottom;
		bottomPanel.Height = 40;
		bottomPanel.Controls.Add(activateButton);
		bottomPanel.Controls.Add(licenseLabel);
		Controls.Add(launcher);
		Controls.Add(bottomPanel);
		ClientSize = new Size(tilesSize.Width, tilesSize.Height + bottomPanel.Height);
		FormBorderStyle = FormBorderStyle.FixedSingle;
		MaximizeBox = false;
		Icon = Resources.GetSystemOptimizerIcon();
		Text = launcher.Text;
		StartPosition = FormStartPosition.CenterScreen;
		ShowLicenseState();
	}

	private void ShowLicenseState()
	{
		licenseLabel.Text = LicenseManager.IsRegistered()
			? "Registered"
			: "Trial: " + LicenseManager.GetTrialDaysLeft() + " day(s) left";
	}

	private void activateButton_Click(object sender, EventArgs e)
	{
		using (var form = new ActivationForm())
			form.ShowDialog(this);
		ShowLicenseState();
	}
}
