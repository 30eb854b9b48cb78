using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// Asks for a path or file-name mask and a note to add to the scan list, or to change one of its rows.
/// </summary>
public sealed class AddFileDialog : Form
{
	private TextBox fileDirectoryTextBox = new TextBox();
	private TextBox noteTextBox = new TextBox();

	public AddFileDialog()
	{
		Text = "新增";
		FormBorderStyle = FormBorderStyle.FixedDialog;
		MaximizeBox = MinimizeBox = false;
		StartPosition = FormStartPosition.CenterParent;
		ClientSize = new Size(360, 110);
		Controls.Add(new Label { Text = "檔案路徑:", Location = new Point(10, 12), AutoSize = true });
		fileDirectoryTextBox.SetBounds(90, 10, 260, 20);
		Controls.Add(fileDirectoryTextBox);
		Controls.Add(new Label { Text = "備註:", Location = new Point(10, 42), AutoSize = true });
		noteTextBox.SetBounds(90, 40, 260, 20);
		Controls.Add(noteTextBox);
		Button okButton = new Button { Text = "確 定", DialogResult = DialogResult.OK, Location = new Point(194, 75) };
		Button cancelButton = new Button { Text = "取 消", DialogResult = DialogResult.Cancel, Location = new Point(275, 75) };
		Controls.Add(okButton);
		Controls.Add(cancelButton);
		AcceptButton = okButton;
		CancelButton = cancelButton;
	}

	/// <summary>
	/// Opens filled with an existing row's path and note, to modify them.
	/// </summary>
	public AddFileDialog(string file, string note) : this()
	{
		Text = "修改";
		fileDirectoryTextBox.Text = file;
		noteTextBox.Text = note;
	}

	public string GetFileDirectoryTextBoxText()
	{
		return fileDirectoryTextBox.Text;
	}

	public string GetNoteTextBoxText()
	{
		return noteTextBox.Text;
	}
}
