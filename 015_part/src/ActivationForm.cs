using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Net;
using System.Web;
using System.Windows.Forms;

public sealed class ActivationForm : Form
{
	private IContainer components;

	private Button activateButton;

	private GroupBox registrationGroupBox;

	private Button websiteButton;

	private Button closeButton;

	private TextBox keyPart3TextBox;

	private Label nameLabel;

	private TextBox nameTextBox;

	private Label keyLabel;

	private Label secondDashLabel;

	private TextBox keyPart1TextBox;

	private Label firstDashLabel;

	private TextBox keyPart2TextBox;

	public ActivationForm()
	{
		InitializeComponent();
		InitializeForm();
	}

	private void InitializeForm()
	{
		Icon = Resources.GetSystemOptimizerIcon();
		Text = StringLookup.Get(1272057930);
	}

	private string EncodeQuery(string text)
	{
		HttpRequest request = new HttpRequest(text, StringLookup.Get(1272067583), text);
		return request.QueryString.ToString().Trim();
	}

	private void activateButton_Click(object sender, EventArgs e)
	{
		string text = nameTextBox.Text.Trim();
		if (text.Length == 0)
		{
			MessageBox.Show(this, StringLookup.Get(1272067903), StringLookup.Get(1272057930), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
		}
		else
		{
			string text2 = keyPart1TextBox.Text.Trim() + keyPart2TextBox.Text.Trim() + keyPart3TextBox.Text.Trim();
			if (text2.Length != 12)
			{
				MessageBox.Show(this, StringLookup.Get(1272067923), StringLookup.Get(1272057930), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
			}
			else
			{
				if (LicenseManager.MatchesKey(text, text2))
				{
					LicenseManager.StoreKey(text, text2);
					MessageBox.Show(this, StringLookup.Get(1272067958), StringLookup.Get(1272057930), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
					Close();
				}
				else
				{
					if (LicenseManager.MatchesAnyKey(text, text2))
					{
						NoticeDialog dialog = new NoticeDialog();
						dialog.ShowDialog(this);
						return;
					}
					if (LicenseManager.MatchesKeyAlt(text, text2))
					{
						try
						{
							string text3 = LicenseManager.GenerateKey();
							string url = string.Format(StringLookup.Get(1272067735), EncodeQuery(text), text2, text3);
							string text4 = FetchText(url);
							if (text4 == StringLookup.Get(1272067815))
							{
								LicenseManager.StoreKey(text, text2);
								LicenseManager.MarkAsRegistered();
								MessageBox.Show(this, StringLookup.Get(1272067958), StringLookup.Get(1272057930), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
							}
							else if (text4 == StringLookup.Get(1272067590))
							{
								MessageBox.Show(this, StringLookup.Get(1272067620), StringLookup.Get(1272057930), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
							}
							else
							{
								MessageBox.Show(this, StringLookup.Get(1272067693), StringLookup.Get(1272057930), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
							}
						}
						catch (Exception)
						{
							MessageBox.Show(this, StringLookup.Get(1272067512), StringLookup.Get(1272057930), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
						}
						Close();
					}
					else
					{
						MessageBox.Show(this, StringLookup.Get(1272067693), StringLookup.Get(1272057930), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
					}
				}
			}
		}
	}

	public static string FetchText(string url)
	{
		HttpWebRequest request = (HttpWebRequest)WebRequest.Create(url);
		using (WebResponse response = request.GetResponse())
		{
			using (Stream stream = response.GetResponseStream())
			{
				using (StreamReader streamReader = new StreamReader(stream))
				{
					return streamReader.ReadToEnd();
				}
			}
		}
	}

	private void closeButton_Click(object sender, EventArgs e)
	{
		Close();
	}

	private void websiteButton_Click(object sender, EventArgs e)
	{
		string url = Program.WebsiteUrl;
		try
		{
			Process.Start(url);
		}
		catch (Exception)
		{
			MessageBox.Show(this, StringLookup.Get(1272058075) + url, StringLookup.Get(1272057867), MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		}
	}

	protected override void Dispose(bool disposing)
	{
		if (disposing)
		{
			if (components != null)
			{
				components.Dispose();
			}
		}
		base.Dispose(disposing);
	}

	private void InitializeComponent()
	{
		activateButton = new Button();
		registrationGroupBox = new GroupBox();
		keyPart3TextBox = new TextBox();
		nameLabel = new Label();
		nameTextBox = new TextBox();
		keyLabel = new Label();
		secondDashLabel = new Label();
		keyPart1TextBox = new TextBox();
		firstDashLabel = new Label();
		keyPart2TextBox = new TextBox();
		websiteButton = new Button();
		closeButton = new Button();
		registrationGroupBox.SuspendLayout();
		SuspendLayout();
		activateButton.Location = new Point(314, 51);
		activateButton.Name = StringLookup.Get(1272056034);
		activateButton.Size = new Size(86, 30);
		activateButton.TabIndex = 6;
		activateButton.Text = StringLookup.Get(1272055826);
		activateButton.UseVisualStyleBackColor = true;
		activateButton.Click += activateButton_Click;
		registrationGroupBox.Controls.Add(keyPart3TextBox);
		registrationGroupBox.Controls.Add(nameLabel);
		registrationGroupBox.Controls.Add(nameTextBox);
		registrationGroupBox.Controls.Add(keyLabel);
		registrationGroupBox.Controls.Add(secondDashLabel);
		registrationGroupBox.Controls.Add(keyPart1TextBox);
		registrationGroupBox.Controls.Add(firstDashLabel);
		registrationGroupBox.Controls.Add(keyPart2TextBox);
		registrationGroupBox.Location = new Point(12, 12);
		registrationGroupBox.Name = StringLookup.Get(1272060831);
		registrationGroupBox.Size = new Size(293, 103);
		registrationGroupBox.TabIndex = 12;
		registrationGroupBox.TabStop = false;
		registrationGroupBox.Text = StringLookup.Get(1272057930);
		keyPart3TextBox.Location = new Point(231, 57);
		keyPart3TextBox.MaxLength = 4;
		keyPart3TextBox.Name = StringLookup.Get(1272056062);
		keyPart3TextBox.Size = new Size(43, 20);
		keyPart3TextBox.TabIndex = 5;
		nameLabel.AutoSize = true;
		nameLabel.Location = new Point(44, 28);
		nameLabel.Name = StringLookup.Get(1272058712);
		nameLabel.Size = new Size(61, 13);
		nameLabel.TabIndex = 1;
		nameLabel.Text = StringLookup.Get(1272055810);
		nameTextBox.Location = new Point(111, 25);
		nameTextBox.Name = StringLookup.Get(1272055859);
		nameTextBox.Size = new Size(163, 20);
		nameTextBox.TabIndex = 2;
		keyLabel.AutoSize = true;
		keyLabel.Location = new Point(12, 60);
		keyLabel.Name = StringLookup.Get(1272059107);
		keyLabel.Size = new Size(93, 13);
		keyLabel.TabIndex = 3;
		keyLabel.Text = StringLookup.Get(1272055840);
		secondDashLabel.AutoSize = true;
		secondDashLabel.Location = new Point(215, 56);
		secondDashLabel.Name = StringLookup.Get(1272059218);
		secondDashLabel.Size = new Size(13, 13);
		secondDashLabel.TabIndex = 8;
		secondDashLabel.Text = StringLookup.Get(1272055881);
		keyPart1TextBox.Location = new Point(111, 57);
		keyPart1TextBox.MaxLength = 4;
		keyPart1TextBox.Name = StringLookup.Get(1272055873);
		keyPart1TextBox.Size = new Size(43, 20);
		keyPart1TextBox.TabIndex = 3;
		firstDashLabel.AutoSize = true;
		firstDashLabel.Location = new Point(156, 56);
		firstDashLabel.Name = StringLookup.Get(1272058942);
		firstDashLabel.Size = new Size(13, 13);
		firstDashLabel.TabIndex = 7;
		firstDashLabel.Text = StringLookup.Get(1272055881);
		keyPart2TextBox.Location = new Point(170, 57);
		keyPart2TextBox.MaxLength = 4;
		keyPart2TextBox.Name = StringLookup.Get(1272055925);
		keyPart2TextBox.Size = new Size(43, 20);
		keyPart2TextBox.TabIndex = 4;
		websiteButton.Location = new Point(314, 17);
		websiteButton.Name = StringLookup.Get(1272068633);
		websiteButton.Size = new Size(86, 30);
		websiteButton.TabIndex = 10;
		websiteButton.Text = StringLookup.Get(1272068617);
		websiteButton.UseVisualStyleBackColor = true;
		websiteButton.Click += websiteButton_Click;
		closeButton.Location = new Point(314, 85);
		closeButton.Name = StringLookup.Get(1272068670);
		closeButton.Size = new Size(86, 30);
		closeButton.TabIndex = 13;
		closeButton.Text = StringLookup.Get(1272056102);
		closeButton.UseVisualStyleBackColor = true;
		closeButton.Click += closeButton_Click;
		AutoScaleDimensions = new SizeF(6f, 13f);
		AutoScaleMode = AutoScaleMode.Font;
		ClientSize = new Size(412, 129);
		Controls.Add(closeButton);
		Controls.Add(websiteButton);
		Controls.Add(registrationGroupBox);
		Controls.Add(activateButton);
		FormBorderStyle = FormBorderStyle.FixedSingle;
		MaximizeBox = false;
		MinimizeBox = false;
		Name = StringLookup.Get(1272068651);
		StartPosition = FormStartPosition.CenterParent;
		Text = StringLookup.Get(1272068651);
		registrationGroupBox.ResumeLayout(false);
		registrationGroupBox.PerformLayout();
		ResumeLayout(false);
	}
}
