extern alias DupFinder;
using System;
using System.Collections;
using System.Drawing;
using System.Windows.Forms;
using DupFinder::DuplicateFilesFinder;
using JunkFilesCleaner;

/// <summary>
/// The frame the option dialogs share: OK saves the settings and closes, Cancel closes.
/// </summary>
internal static class OptionsLayout
{
	internal static void Frame(Form form, string title, Size size, Action save)
	{
		form.Text = title;
		form.FormBorderStyle = FormBorderStyle.FixedDialog;
		form.MaximizeBox = form.MinimizeBox = false;
		form.StartPosition = FormStartPosition.CenterParent;
		form.ClientSize = size;
		form.AcceptButton = AddButton(form, "OK", size.Width - 170, size.Height - 33, delegate
		{
			save();
			Session.Save();
			form.DialogResult = DialogResult.OK;
			form.Close();
		});
		Button cancelButton = AddButton(form, "Cancel", size.Width - 85, size.Height - 33, delegate { form.Close(); });
		form.CancelButton = cancelButton;
	}

	internal static Button AddButton(Form form, string text, int x, int y, EventHandler click)
	{
		Button button = new Button();
		button.Text = text;
		button.Location = new Point(x, y);
		button.Click += click;
		form.Controls.Add(button);
		return button;
	}

	internal static ListBox AddList(Form form, string title, int y, IEnumerable items)
	{
		form.Controls.Add(new Label { Text = title, Location = new Point(10, y), AutoSize = true });
		ListBox list = new ListBox();
		list.SetBounds(10, y + 18, 310, 110);
		foreach (object item in items)
		{
			list.Items.Add(item.ToString());
		}
		form.Controls.Add(list);
		AddButton(form, "Remove", 330, y + 18, delegate { list.Items.Remove(list.SelectedItem); });
		return list;
	}

	internal static ArrayList Texts(IEnumerable items)
	{
		ArrayList texts = new ArrayList();
		foreach (DupFinder::SerializableText item in items)
		{
			texts.Add(item.Text);
		}
		return texts;
	}
}

/// <summary>
/// File masks that the custom-mask search looks for.
/// </summary>
public sealed class FileMasksDialog : Form
{
	internal ListBox masksList;
	internal TextBox maskTextBox = new TextBox();

	public FileMasksDialog()
	{
		OptionsLayout.Frame(this, "File masks", new Size(420, 200), delegate { Session.Current.Masks = new ArrayList(masksList.Items); });
		masksList = OptionsLayout.AddList(this, "Masks:", 10, Session.Current.Masks);
		maskTextBox.SetBounds(10, 140, 310, 20);
		Controls.Add(maskTextBox);
		OptionsLayout.AddButton(this, "Add", 330, 138, delegate
		{
			if (maskTextBox.Text.Trim().Length > 0)
			{
				masksList.Items.Add(maskTextBox.Text.Trim());
			}
			maskTextBox.Clear();
		});
	}
}

/// <summary>
/// File options: what cleaning does with an item, and the folder that moved items go to.
/// </summary>
public sealed class FileOptionsDialog : Form
{
	internal RadioButton recycleRadioButton = new RadioButton();
	internal RadioButton deleteRadioButton = new RadioButton();
	internal RadioButton moveRadioButton = new RadioButton();
	internal TextBox folderTextBox = new TextBox();

	public FileOptionsDialog()
	{
		OptionsLayout.Frame(this, "File options", new Size(420, 150), Save);
		RadioButton[] buttons = { recycleRadioButton, deleteRadioButton, moveRadioButton };
		string[] texts = { "Move to the recycle bin", "Delete", "Move to folder:" };
		for (int i = 0; i < buttons.Length; i++)
		{
			buttons[i].Text = texts[i];
			buttons[i].SetBounds(10, 10 + i * 24, 300, 22);
			Controls.Add(buttons[i]);
		}
		buttons[(int)Session.Current.mq].Checked = true;
		folderTextBox.SetBounds(10, 84, 310, 20);
		folderTextBox.Text = Session.Current.ms;
		Controls.Add(folderTextBox);
		OptionsLayout.AddButton(this, "Browse...", 330, 82, delegate
		{
			FolderBrowserDialog folderBrowserDialog = new FolderBrowserDialog();
			if (folderBrowserDialog.ShowDialog(this) == DialogResult.OK)
			{
				folderTextBox.Text = folderBrowserDialog.SelectedPath;
			}
		});
	}

	private void Save()
	{
		Session.Current.mq = deleteRadioButton.Checked ? JunkDeleteType.Delete : moveRadioButton.Checked ? JunkDeleteType.MoveToFolder : JunkDeleteType.Recycle;
		Session.Current.ms = folderTextBox.Text;
	}
}

/// <summary>
/// The skip lists: files and folders that the scan leaves alone.
/// </summary>
public sealed class SkipListsDialog : Form
{
	internal ListBox filesList;
	internal ListBox foldersList;

	public SkipListsDialog()
	{
		OptionsLayout.Frame(this, "Skip files and folders", new Size(420, 320), Save);
		filesList = OptionsLayout.AddList(this, "Files:", 10, OptionsLayout.Texts(Session.Current.mp));
		foldersList = OptionsLayout.AddList(this, "Folders:", 145, OptionsLayout.Texts(Session.Current.mo));
	}

	private void Save()
	{
		Session.Current.mp.Clear();
		foreach (string file in filesList.Items)
		{
			Session.Current.mp.Add(new DupFinder::SerializableText(file));
		}
		Session.Current.mo.Clear();
		foreach (string folder in foldersList.Items)
		{
			Session.Current.mo.Add(new DupFinder::SerializableText(folder));
		}
	}
}

/// <summary>
/// About box: product name and version.
/// </summary>
public sealed class AboutDialog : Form
{
	public AboutDialog()
	{
		Text = "About";
		FormBorderStyle = FormBorderStyle.FixedDialog;
		MaximizeBox = MinimizeBox = false;
		StartPosition = FormStartPosition.CenterParent;
		ClientSize = new Size(300, 90);
		Controls.Add(new Label { Text = DupFinder::AppInfo.GetProductName() + " " + DupFinder::AppInfo.GetMajorVersion() + "." + DupFinder::AppInfo.GetMinorVersion(), Location = new Point(10, 15), AutoSize = true });
		Button okButton = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new Point(215, 57) };
		Controls.Add(okButton);
		AcceptButton = CancelButton = okButton;
	}
}
