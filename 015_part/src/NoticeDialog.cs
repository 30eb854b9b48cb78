using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// Modal notice that ActivationForm shows for a key that this version does not accept.
/// </summary>
public sealed class NoticeDialog : Form
{
	public NoticeDialog()
	{
		var message = new Label { Text = "This key is not valid for this version.", AutoSize = true, Location = new Point(12, 15) };
		var okButton = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new Point(222, 45), Size = new Size(75, 25) };
		Controls.Add(message);
		Controls.Add(okButton);
		AcceptButton = okButton;
		ClientSize = new Size(309, 82);
		FormBorderStyle = FormBorderStyle.FixedDialog;
		MaximizeBox = false;
		MinimizeBox = false;
		ShowInTaskbar = false;
		StartPosition = FormStartPosition.CenterParent;
		Text = StringLookup.Get(1272057930);
	}
}
