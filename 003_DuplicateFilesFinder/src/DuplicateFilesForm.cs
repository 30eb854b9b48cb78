using System;
using System.IO;
using System.Windows.Forms;

public sealed class DuplicateFilesForm : System.Windows.Forms.Form
{
    private System.ComponentModel.IContainer components;
    private System.Windows.Forms.Button browseButton;
    private System.Windows.Forms.TextBox destinationFolderTextBox;
    private System.Windows.Forms.RadioButton recycleRadioButton;
    private System.Windows.Forms.RadioButton moveToFolderRadioButton;
    private System.Windows.Forms.RadioButton deleteRadioButton;
    private System.Windows.Forms.Label descriptionLabel;
    private System.Windows.Forms.Button okButton;
    private System.Windows.Forms.Button cancelButton;
    private System.Windows.Forms.FolderBrowserDialog folderBrowserDialog;
    
    public DuplicateFilesForm()
    {
        InitializeComponent();
        ApplySettingsToForm();
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
        browseButton = new System.Windows.Forms.Button();
        destinationFolderTextBox = new System.Windows.Forms.TextBox();
        recycleRadioButton = new System.Windows.Forms.RadioButton();
        moveToFolderRadioButton = new System.Windows.Forms.RadioButton();
        deleteRadioButton = new System.Windows.Forms.RadioButton();
        descriptionLabel = new System.Windows.Forms.Label();
        okButton = new System.Windows.Forms.Button();
        cancelButton = new System.Windows.Forms.Button();
        folderBrowserDialog = new System.Windows.Forms.FolderBrowserDialog();
        this.SuspendLayout();
        browseButton.Location = new System.Drawing.Point(309, 105);
        browseButton.Name = StringDecoder.ResolveString(-1624132800);
        browseButton.Size = new System.Drawing.Size(75, 23);
        browseButton.TabIndex = 15;
        browseButton.Text = StringDecoder.ResolveString(-1624132815);
        browseButton.UseVisualStyleBackColor = true;
        browseButton.Click += new System.EventHandler(BrowseButton_Click);
        destinationFolderTextBox.Location = new System.Drawing.Point(12, 107);
        destinationFolderTextBox.Name = StringDecoder.ResolveString(-1624132825);
        destinationFolderTextBox.ReadOnly = true;
        destinationFolderTextBox.Size = new System.Drawing.Size(291, 20);
        destinationFolderTextBox.TabIndex = 14;
        recycleRadioButton.AutoSize = true;
        recycleRadioButton.Location = new System.Drawing.Point(12, 61);
        recycleRadioButton.Name = StringDecoder.ResolveString(-1624132845);
        recycleRadioButton.Size = new System.Drawing.Size(145, 17);
        recycleRadioButton.TabIndex = 13;
        recycleRadioButton.Text = StringDecoder.ResolveString(-1624132861);
        recycleRadioButton.UseVisualStyleBackColor = true;
        recycleRadioButton.CheckedChanged += new System.EventHandler(DeleteOption_CheckedChanged);
        moveToFolderRadioButton.AutoSize = true;
        moveToFolderRadioButton.Location = new System.Drawing.Point(12, 84);
        moveToFolderRadioButton.Name = StringDecoder.ResolveString(-1624132893);
        moveToFolderRadioButton.Size = new System.Drawing.Size(138, 17);
        moveToFolderRadioButton.TabIndex = 12;
        moveToFolderRadioButton.Text = StringDecoder.ResolveString(-1624132913);
        moveToFolderRadioButton.UseVisualStyleBackColor = true;
        moveToFolderRadioButton.CheckedChanged += new System.EventHandler(DeleteOption_CheckedChanged);
        deleteRadioButton.AutoSize = true;
        deleteRadioButton.Checked = true;
        deleteRadioButton.Location = new System.Drawing.Point(12, 38);
        deleteRadioButton.Name = StringDecoder.ResolveString(-1624132946);
        deleteRadioButton.Size = new System.Drawing.Size(235, 17);
        deleteRadioButton.TabIndex = 11;
        deleteRadioButton.TabStop = true;
        deleteRadioButton.Text = StringDecoder.ResolveString(-1624132965);
        deleteRadioButton.UseVisualStyleBackColor = true;
        deleteRadioButton.CheckedChanged += new System.EventHandler(DeleteOption_CheckedChanged);
        descriptionLabel.AutoSize = true;
        descriptionLabel.Location = new System.Drawing.Point(9, 9);
        descriptionLabel.Name = StringDecoder.ResolveString(-1624135698);
        descriptionLabel.Size = new System.Drawing.Size(329, 13);
        descriptionLabel.TabIndex = 16;
        descriptionLabel.Text = StringDecoder.ResolveString(-1624133018);
        okButton.Location = new System.Drawing.Point(229, 134);
        okButton.Name = StringDecoder.ResolveString(-1624137566);
        okButton.Size = new System.Drawing.Size(75, 23);
        okButton.TabIndex = 17;
        okButton.Text = StringDecoder.ResolveString(-1624137580);
        okButton.UseVisualStyleBackColor = true;
        okButton.Click += new System.EventHandler(OkButton_Click);
        cancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel;
        cancelButton.Location = new System.Drawing.Point(309, 134);
        cancelButton.Name = StringDecoder.ResolveString(-1624137445);
        cancelButton.Size = new System.Drawing.Size(76, 23);
        cancelButton.TabIndex = 18;
        cancelButton.Text = StringDecoder.ResolveString(-1624137462);
        cancelButton.UseVisualStyleBackColor = true;
        cancelButton.Click += new System.EventHandler(CancelButton_Click);
        AcceptButton = okButton;
        AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        CancelButton = cancelButton;
        ClientSize = new System.Drawing.Size(397, 169);
        Controls.Add(cancelButton);
        Controls.Add(okButton);
        Controls.Add(descriptionLabel);
        Controls.Add(browseButton);
        Controls.Add(destinationFolderTextBox);
        Controls.Add(recycleRadioButton);
        Controls.Add(moveToFolderRadioButton);
        Controls.Add(deleteRadioButton);
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
        MaximizeBox = false;
        MinimizeBox = false;
        Name = StringDecoder.ResolveString(-1624133091);
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
        Text = StringDecoder.ResolveString(-1624133091);
        Load += new System.EventHandler(OnFormLoad);
        ResumeLayout(false);
        PerformLayout();
    }

    public void ApplySettingsToForm()
    {
        Text = StringDecoder.ResolveString(-1624133110);
        Icon = AppIcons.GetIcon02();
        switch (AppState.Instance.DeleteType)
        {
            case DuplicateFilesFinder.DupDeleteType.Recycle:
                recycleRadioButton.Checked = true;
                break;
            case DuplicateFilesFinder.DupDeleteType.Delete:
                deleteRadioButton.Checked = true;
                break;
            case DuplicateFilesFinder.DupDeleteType.MoveToFolder:
                moveToFolderRadioButton.Checked = true;
                destinationFolderTextBox.Text = AppState.Instance.DestinationFolderPath;
                moveToFolderRadioButton.Enabled = true;
                break;
        }

        if (destinationFolderTextBox.Text.Length == 0)
        {
            destinationFolderTextBox.Text = System.Windows.Forms.Application.StartupPath + StringDecoder.ResolveString(-1624132124);
        }
    }

    void OnFormLoad(object sender, EventArgs e)
    {
    }

    void OkButton_Click(object sender, EventArgs e)
    {
        if (deleteRadioButton.Checked)
        {
            AppState.Instance.DeleteType = DuplicateFilesFinder.DupDeleteType.Delete;
        }
        else
        {
            if (recycleRadioButton.Checked)
            {
                AppState.Instance.DeleteType = DuplicateFilesFinder.DupDeleteType.Recycle;
            }
            else
            {
                try
                {
                    if (!Directory.Exists(destinationFolderTextBox.Text))
                    {
                        Directory.CreateDirectory(destinationFolderTextBox.Text);
                    }
                    AppState.Instance.DeleteType = DuplicateFilesFinder.DupDeleteType.MoveToFolder;
                    AppState.Instance.DestinationFolderPath = destinationFolderTextBox.Text;
                }
                catch
                {
                    MessageBox.Show(this, StringDecoder.ResolveString(-1624132137), StringDecoder.ResolveString(-1624133472), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
                    destinationFolderTextBox.Focus();
                    Cursor = System.Windows.Forms.Cursors.Default;
                    return;
                }
            }
        }
        try
        {
            AppState.Save();
        }
        catch { }

        Close();
    }

    void CancelButton_Click(object sender, EventArgs e)
    {
        Close();
    }
    void BrowseButton_Click(object sender, EventArgs e)
    {
        if (folderBrowserDialog.ShowDialog() == DialogResult.OK)
        {
            destinationFolderTextBox.Text = folderBrowserDialog.SelectedPath;
        }
    }

    void DeleteOption_CheckedChanged(object sender, EventArgs e)
    {
        if (moveToFolderRadioButton.Checked)
        {
            destinationFolderTextBox.Enabled = true;
            browseButton.Enabled = true;
        }
        else
        {
            destinationFolderTextBox.Enabled = false;
            browseButton.Enabled = false;
        }
    }
}
