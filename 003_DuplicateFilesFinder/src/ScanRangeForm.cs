/*
 * Shows and edits the scan range: a mode choice between all paths and a listed set of paths, plus
 * a grid of path entries with tick boxes loaded from AppState.Instance.FileTypes. Each grid row
 * keeps its FileTypeRule in Tag, and all edits stay in the grid until OK. OK writes the mode,
 * rebuilds FileTypes from the rows in grid order, saves and closes. OnRowColumnStateChanged is the
 * shared refresh that every change to ticks, rows or mode calls, to re-enable buttons and re-sync
 * the radios with the scanMode field.
 */
using System;
using System.Collections;
using System.Drawing;
using System.Windows.Forms;
using System.Management;
using Snippets.System.IO;

public sealed class ScanRangeForm : Form
{
	#region Private
	private System.ComponentModel.IContainer        components = null;
	private System.Windows.Forms.GroupBox groupBox1;
	private System.Windows.Forms.RadioButton radioButtonUsrDefined;
	private System.Windows.Forms.RadioButton radioButtonAllLogicalDrive;
	private System.Windows.Forms.GroupBox groupBox2;
	private System.Windows.Forms.DataGridView dataGridView1;
	private System.Windows.Forms.DataGridViewCheckBoxColumn checkBox;
	private System.Windows.Forms.DataGridViewTextBoxColumn path;
	private System.Windows.Forms.DataGridViewTextBoxColumn note;
	private System.Windows.Forms.Button buttonOK;
	private System.Windows.Forms.Button buttonCancel;
	private System.Windows.Forms.Button buttonUnselectAll;
	private System.Windows.Forms.Button buttonCheckAll;
	private System.Windows.Forms.Button buttonAdd;
	private System.Windows.Forms.Button buttonRemove;
	private System.Windows.Forms.Button buttonModify;
	private System.Windows.Forms.Button buttonSelectAll;
	private System.Windows.Forms.Button buttonSelectInvert;
	private System.Windows.Forms.Button buttonSelectNone;

	/// <summary>
	/// Mode chosen in this form, starting from the app's current mode; it reaches AppState only in
	/// buttonOK_Click.
	/// </summary>
	private DuplicateFilesFinder.ScanMode scanMode = AppState.Instance.CurrentScanMode;
	#endregion

	public ScanRangeForm()
	{
		// Must run before InitForm, which fills dataGridView1 and reads the buttons created here.
		InitializeComponent();
		this.InitForm();
	}

	private void InitForm()
	{
		this.Text = AppInfo.GetProductName() + " - " + "磁碟機設定";

		//  Windows 小視窗 Icon
		this.Icon = AppIcons.GetIcon02();

		// 加入磁碟機列表
		//
		this.AddClientArea();

		// After the rows are in, so the tick buttons match them.
		this.OnRowColumnStateChanged();
	}


	/// <summary>
	/// Adds one row per stored entry, in the store's order.
	/// </summary>
	private void AddClientArea()
	{
		foreach(FileTypeRule fileEntry in AppState.Instance.FileTypes)
		{
			this.AddOneRow( fileEntry );
		}
	}

	/// <summary>
	/// Cells are added as tick, path, note; the rest of the form reads Cells[0], [1] and [2] by
	/// that order. Tag keeps the entry so Modify and OK can recover it.
	/// </summary>
	private void AddOneRow(FileTypeRule fileEntry)
	{
		DataGridViewRow row = new DataGridViewRow();
		row.Tag = fileEntry;

		DataGridViewCheckBoxCell checkBoxCell = new DataGridViewCheckBoxCell();
		checkBoxCell.Value = fileEntry.isScaned;
		row.Cells.Add( checkBoxCell );

		DataGridViewTextBoxCell pathCell = new DataGridViewTextBoxCell();
		pathCell.Value = fileEntry.path;
		row.Cells.Add( pathCell );

		DataGridViewTextBoxCell noteCell = new DataGridViewTextBoxCell();
		noteCell.Value = fileEntry.note;
		row.Cells.Add( noteCell );

		this.dataGridView1.Rows.Add( row );
	}

	private void ScanRangeForm_Load(object sender, EventArgs e)
	{
	}

	/// <summary>
	/// Reads each tick by parsing its value's text with bool.Parse, so text other than True or
	/// False (any case) throws FormatException.
	/// </summary>
	private ArrayList GetCheckedRows()
	{
		ArrayList checkedRows = new ArrayList();

		foreach (DataGridViewRow row in this.dataGridView1.Rows )
		{
			DataGridViewCheckBoxCell checkBoxCell = (DataGridViewCheckBoxCell)row.Cells[0];

			if ( bool.Parse(checkBoxCell.Value.ToString()) == true )
			{
				checkedRows.Add(row);
			}
		}

		return checkedRows;
	}

	/// <summary>
	/// Recomputes the tick buttons from the number of ticked rows, then matches the radio buttons
	/// and list group to scanMode. Example: with 3 rows and 3 ticked, unselect-all is disabled; with
	/// 0 ticked, select-all is disabled. Both are the twins under the visible buttons of those labels.
	/// </summary>
	private void OnRowColumnStateChanged()
	{
		#region EnableControls
		// With an empty grid, all three tick buttons are off.
		if ( this.dataGridView1.Rows.Count == 0 )
		{
			this.buttonSelectAll.Enabled = this.buttonUnselectAll.Enabled = 
				this.buttonSelectInvert.Enabled = false;
		}
		else if ( this.dataGridView1.Rows.Count >0 )
		{
			// Default before the counts refine it: 3 rows with 1 ticked gives count 1, so
			// select-all stays on and, since 1 < 3, unselect-all stays on.
			this.buttonUnselectAll.Enabled = this.buttonSelectInvert.Enabled = true;

			int count = this.GetCheckedRows().Count;

			if ( count == 0 )
			{
				this.buttonSelectAll.Enabled = false;
				this.buttonUnselectAll.Enabled = true;
			}
			else if ( count > 0 )
			{
				this.buttonSelectAll.Enabled = true;

				if ( count == this.dataGridView1.Rows.Count )
				{
					this.buttonUnselectAll.Enabled = false;
				}
				else if ( count < this.dataGridView1.Rows.Count )
				{
					this.buttonUnselectAll.Enabled = true;
				}

			}
			
		}
		#endregion


		#region EnableRadios

		if ( this.scanMode == DuplicateFilesFinder.ScanMode.ScanAllFiles )
		{
			// Handlers are detached while Checked is set in code, so they do not overwrite
			// scanMode and call this method again from inside itself.
			this.radioButtonAllLogicalDrive.CheckedChanged -= new EventHandler(radioButtonAllLogicalDrive_CheckedChanged);
			this.radioButtonUsrDefined.CheckedChanged -= new EventHandler(radioButtonUsrDefined_CheckedChanged);

			this.radioButtonAllLogicalDrive.Checked = true;
			this.radioButtonUsrDefined.Checked =false;
			// In all-paths mode the whole list group is disabled, so the rows cannot be edited.
			this.groupBox2.Enabled = false;

			this.radioButtonAllLogicalDrive.CheckedChanged += new EventHandler(radioButtonAllLogicalDrive_CheckedChanged);
			this.radioButtonUsrDefined.CheckedChanged += new EventHandler(radioButtonUsrDefined_CheckedChanged);

		}
		else if ( this.scanMode == DuplicateFilesFinder.ScanMode.ScanOnlyUserDefinedFiles )
		{
			this.radioButtonAllLogicalDrive.CheckedChanged -= new EventHandler(radioButtonAllLogicalDrive_CheckedChanged);
			this.radioButtonUsrDefined.CheckedChanged -= new EventHandler(radioButtonUsrDefined_CheckedChanged);

			this.radioButtonAllLogicalDrive.Checked = false;
			this.radioButtonUsrDefined.Checked = true;
			this.groupBox2.Enabled = true;

			this.radioButtonAllLogicalDrive.CheckedChanged += new EventHandler(radioButtonAllLogicalDrive_CheckedChanged);
			this.radioButtonUsrDefined.CheckedChanged += new EventHandler(radioButtonUsrDefined_CheckedChanged);

		}
		else
		{
			// Any other mode value stops the form with an exception.
			throw new Exception("程式內部錯誤, 無效的掃描模式值: " + AppState.Instance.CurrentScanMode.ToString() );
		}
		#endregion
	}

	/// <summary>
	/// Writes the same bool into every tick cell, then refreshes.
	/// </summary>
	private void SetAllChecked(bool checkBoxState)
	{
		foreach (DataGridViewRow row in this.dataGridView1.Rows )
		{
			DataGridViewCheckBoxCell checkBoxCell = (DataGridViewCheckBoxCell)row.Cells[0];

			checkBoxCell.Value = checkBoxState;
		}

		this.OnRowColumnStateChanged();

		return ;
	}

	/// <summary>
	/// The tick column is read-only, so ticks change only through this handler.
	/// </summary>
	private void dataGridView1_MouseDown(object sender, MouseEventArgs e)
	{
		DataGridView.HitTestInfo hitTestInfo = this.dataGridView1.HitTest(e.X, e.Y);

		// Clicks on the header or on empty space give RowIndex -1 and change nothing.
		if( hitTestInfo.RowIndex == -1 )
		{
			return ;
		}

		this.dataGridView1.Rows[hitTestInfo.RowIndex].Selected = true;

		// MultiSelect is off and selection is by full row, so SelectedRows[0] is the row just
		// selected.
		DataGridViewCheckBoxCell checkBoxCell = (DataGridViewCheckBoxCell)this.dataGridView1.SelectedRows[0].Cells[0];
		bool check = Boolean.Parse(checkBoxCell.Value.ToString());

		// Any button selects the row; only a left click in column 0 flips its tick.
		if(e.Button == MouseButtons.Left && hitTestInfo.ColumnIndex ==  0 )
		{
			checkBoxCell.Value = !check;
			this.OnRowColumnStateChanged();
			return ;
		}

		return ;
	}

	private void buttonSelectAll_Click(object sender, EventArgs e)
	{
		this.SetAllChecked(true);
		this.OnRowColumnStateChanged();
	}

	private void buttonSelectNone_Click(object sender, EventArgs e)
	{
		this.SetAllChecked(false);
		this.OnRowColumnStateChanged();
	}

	/// <summary>
	/// Flips each tick: True, False, False becomes False, True, True.
	/// </summary>
	private void buttonSelectInvert_Click(object sender, EventArgs e)
	{
		foreach (DataGridViewRow row in this.dataGridView1.Rows )
		{
			DataGridViewCheckBoxCell checkBoxCell = (DataGridViewCheckBoxCell)row.Cells[0];

			checkBoxCell.Value = !bool.Parse(checkBoxCell.Value.ToString());
		}

		this.OnRowColumnStateChanged();
	}

	private void buttonAdd_Click(object sender, EventArgs e)
	{
		AddFileDialog addForm = new AddFileDialog();

		// Closing the dialog without OK adds nothing.
		if ( DialogResult.OK != addForm.ShowDialog( this ) )
		{
			return ;
		}

		string newFile = addForm.GetFileDirectoryTextBoxText().Trim();
		string newNote = addForm.GetNoteTextBoxText().Trim();

		if ( newFile == string.Empty )
		{
			MessageBox.Show( this, "欲新增之檔案路徑不可為空白." ,"", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
			return ;
		}

		// A path equal to the string that StringDecoder.ResolveString returns for this constant is
		// refused as invalid.
		if ( newFile == StringDecoder.ResolveString(-1624137556) )
		{
			MessageBox.Show( this, "無效的檔案路徑" ,"", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
			return ;
		}

		// Duplicates are checked against the stored list.
		if( AppState.Instance.FileTypes.Contains( newFile ) )
		{
			MessageBox.Show( this, "此路徑名稱之玆料已存在;如無法找出此檔案儲存位置, 請關閉此視窗後, 以搜尋功能查出此檔案路徑" ,"", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
			return ;
		}

		// New entries start ticked; the row exists only in the grid until OK rebuilds the store.
		FileTypeRule fileEntry = new FileTypeRule ( newFile, newNote, true );

		this.AddOneRow( fileEntry );
		
		this.OnRowColumnStateChanged();

		return ;
	}

	/// <summary>
	/// Edits the first selected row's path and note. The row gets a new entry, so the store changes
	/// only at OK, as with added rows.
	/// </summary>
	private void buttonModify_Click(object sender, EventArgs e)
	{
		// With no selected row there is nothing to edit.
		if ( this.dataGridView1.SelectedRows.Count <= 0 )
		{
			return ;
		}

		DataGridViewRow row = this.dataGridView1.SelectedRows[0];
		FileTypeRule fileEntry = (FileTypeRule)row.Tag;
		AddFileDialog modifyForm = new AddFileDialog( fileEntry.path, fileEntry.note );

		if ( DialogResult.OK != modifyForm.ShowDialog( this ) )
		{
			return ;
		}

		string newFile = modifyForm.GetFileDirectoryTextBoxText().Trim();
		string newNote = modifyForm.GetNoteTextBoxText().Trim();

		if ( newFile == string.Empty )
		{
			MessageBox.Show( this, "檔案路徑不可為空白." ,"", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
			return ;
		}

		// The tick cell is left as it is; OK takes the tick from the cell, not from isScaned.
		row.Tag = new FileTypeRule( newFile, newNote, fileEntry.isScaned );
		row.Cells[1].Value = newFile;
		row.Cells[2].Value = newNote;
	}

	private void RemoveOneRow()
	{
		if ( this.dataGridView1.SelectedRows.Count <= 0 )
		{
			return ;
		}

		// Removes only the grid row; the stored entry goes when OK rebuilds the list without it.
		this.dataGridView1.Rows.Remove( this.dataGridView1.SelectedRows[0] ) ;

		this.OnRowColumnStateChanged();
	}

	private void buttonRemove_Click(object sender, EventArgs e)
	{
		this.RemoveOneRow();

		return ;
	}

	private void radioButtonAllLogicalDrive_CheckedChanged(object sender, EventArgs e)
	{
		// Sets a fixed mode whatever the radio's new Checked value, then refreshes.
		this.scanMode = DuplicateFilesFinder.ScanMode.ScanAllFiles;
		this.OnRowColumnStateChanged();
	}

	private void radioButtonUsrDefined_CheckedChanged(object sender, EventArgs e)
	{
		this.scanMode = DuplicateFilesFinder.ScanMode.ScanOnlyUserDefinedFiles;

		this.OnRowColumnStateChanged();

		// Forces the grid to repaint after the list group is enabled again.
		this.dataGridView1.Invalidate();

	}

	private void buttonOK_Click(object sender, EventArgs e)
	{
		try
		{
			// The mode is written first, then FileTypes is cleared and refilled with one entry per
			// row, whose isScaned is taken from that row's tick cell.
			AppState.Instance.CurrentScanMode = this.scanMode;

			AppState.Instance.FileTypes.Clear();

			foreach (DataGridViewRow row in this.dataGridView1.Rows )
			{
				DataGridViewCheckBoxCell checkBoxCell = (DataGridViewCheckBoxCell)row.Cells[0];

						FileTypeRule fileEntry = (FileTypeRule)row.Tag;

						fileEntry.isScaned= 
							bool.Parse(checkBoxCell.Value.ToString());

				AppState.Instance.FileTypes.Add( fileEntry );
			}

			AppState.Save();
		}
		catch
		{
		}

		finally
		{
			this.Close();
		}

	}

	private void OnCancel(object sender, EventArgs e)
	{
		// Closes once without writing anything to AppState; Esc also reaches this handler because
		// buttonCancel is the CancelButton.
		for(;;)
		{
			this.Close();
			break;
		};

		return ;
	}



	/// <summary>
	/// Clean up any resources being used.
	/// </summary>
	protected override void Dispose(bool disposing)
	{
		if (disposing && (this.components != null))
		{
			this.components.Dispose();
		}
		base.Dispose(disposing);
	}

	#region Windows Form Designer generated code
	
	/// <summary>
	/// Required method for Designer support - do not modify
	/// the contents of this method with the code editor.
	/// </summary>
	private void InitializeComponent()
	{
		this.groupBox1 = new System.Windows.Forms.GroupBox();
		this.radioButtonUsrDefined = new System.Windows.Forms.RadioButton();
		this.radioButtonAllLogicalDrive = new System.Windows.Forms.RadioButton();
		this.groupBox2 = new System.Windows.Forms.GroupBox();
		this.buttonSelectNone = new System.Windows.Forms.Button();
		this.buttonUnselectAll = new System.Windows.Forms.Button();
		this.buttonRemove = new System.Windows.Forms.Button();
		this.buttonCheckAll = new System.Windows.Forms.Button();
		this.buttonSelectInvert = new System.Windows.Forms.Button();
		this.buttonModify = new System.Windows.Forms.Button();
		this.buttonSelectAll = new System.Windows.Forms.Button();
		this.buttonAdd = new System.Windows.Forms.Button();
		this.dataGridView1 = new System.Windows.Forms.DataGridView();
		this.checkBox = new System.Windows.Forms.DataGridViewCheckBoxColumn();
		this.path = new System.Windows.Forms.DataGridViewTextBoxColumn();
		this.note = new System.Windows.Forms.DataGridViewTextBoxColumn();
		this.buttonOK = new System.Windows.Forms.Button();
		this.buttonCancel = new System.Windows.Forms.Button();
		this.groupBox1.SuspendLayout();
		this.groupBox2.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)(this.dataGridView1)).BeginInit();
		this.SuspendLayout();
		// 
		// groupBox1
		// 
		this.groupBox1.Controls.Add(this.radioButtonUsrDefined);
		this.groupBox1.Controls.Add(this.radioButtonAllLogicalDrive);
		this.groupBox1.Location = new System.Drawing.Point(12, 12);
		this.groupBox1.Name = "groupBox1";
		this.groupBox1.Size = new System.Drawing.Size(325, 83);
		this.groupBox1.TabIndex = 14;
		this.groupBox1.TabStop = false;
		this.groupBox1.Text = "檔案掃描範圍";
		// 
		// radioButtonUsrDefined
		// 
		this.radioButtonUsrDefined.AutoSize = true;
		this.radioButtonUsrDefined.Location = new System.Drawing.Point(17, 52);
		this.radioButtonUsrDefined.Name = "radioButtonUsrDefined";
		this.radioButtonUsrDefined.Size = new System.Drawing.Size(177, 17);
		this.radioButtonUsrDefined.TabIndex = 14;
		this.radioButtonUsrDefined.TabStop = true;
		this.radioButtonUsrDefined.Text = "搜尋下列檔案及子目錄";
		this.radioButtonUsrDefined.UseVisualStyleBackColor = true;
		this.radioButtonUsrDefined.CheckedChanged += new System.EventHandler(this.radioButtonUsrDefined_CheckedChanged);
		// 
		// radioButtonAllLogicalDrive
		// 
		this.radioButtonAllLogicalDrive.AutoSize = true;
		this.radioButtonAllLogicalDrive.Location = new System.Drawing.Point(17, 25);
		this.radioButtonAllLogicalDrive.Name = "radioButtonAllLogicalDrive";
		this.radioButtonAllLogicalDrive.Size = new System.Drawing.Size(107, 17);
		this.radioButtonAllLogicalDrive.TabIndex = 13;
		this.radioButtonAllLogicalDrive.TabStop = true;
		this.radioButtonAllLogicalDrive.Text = "搜尋所有檔案路徑";
		this.radioButtonAllLogicalDrive.UseVisualStyleBackColor = true;
		this.radioButtonAllLogicalDrive.CheckedChanged += new System.EventHandler(this.radioButtonAllLogicalDrive_CheckedChanged);
		// 
		// groupBox2
		// 
		this.groupBox2.Controls.Add(this.buttonSelectNone);
		this.groupBox2.Controls.Add(this.buttonUnselectAll);
		this.groupBox2.Controls.Add(this.buttonRemove);
		this.groupBox2.Controls.Add(this.buttonCheckAll);
		this.groupBox2.Controls.Add(this.buttonSelectInvert);
		this.groupBox2.Controls.Add(this.buttonModify);
		this.groupBox2.Controls.Add(this.buttonSelectAll);
		this.groupBox2.Controls.Add(this.buttonAdd);
		this.groupBox2.Controls.Add(this.dataGridView1);
		this.groupBox2.Location = new System.Drawing.Point(12, 101);
		this.groupBox2.Name = "groupBox2";
		this.groupBox2.Size = new System.Drawing.Size(429, 286);
		this.groupBox2.TabIndex = 15;
		this.groupBox2.TabStop = false;
		this.groupBox2.Text = "檔案路徑列表:";
		// 
		// buttonSelectNone
		// 
		this.buttonSelectNone.Location = new System.Drawing.Point(345, 164);
		this.buttonSelectNone.Name = "buttonSelectNone";
		this.buttonSelectNone.Size = new System.Drawing.Size(73, 23);
		this.buttonSelectNone.TabIndex = 13;
		this.buttonSelectNone.Text = "全不選(&O)";
		this.buttonSelectNone.UseVisualStyleBackColor = true;
		this.buttonSelectNone.Click += new System.EventHandler(this.buttonSelectNone_Click);
		// 
		// buttonUnselectAll
		// 
		this.buttonUnselectAll.Location = new System.Drawing.Point(345, 164);
		this.buttonUnselectAll.Name = "buttonUnselectAll";
		this.buttonUnselectAll.Size = new System.Drawing.Size(73, 23);
		this.buttonUnselectAll.TabIndex = 13;
		this.buttonUnselectAll.Text = "全不選(&O)";
		this.buttonUnselectAll.UseVisualStyleBackColor = true;
		this.buttonUnselectAll.Click += new System.EventHandler(this.buttonSelectNone_Click);
		// 
		// buttonRemove
		// 
		this.buttonRemove.Location = new System.Drawing.Point(345, 251);
		this.buttonRemove.Name = "buttonRemove";
		this.buttonRemove.Size = new System.Drawing.Size(73, 23);
		this.buttonRemove.TabIndex = 16;
		this.buttonRemove.Text = "移除(&R)";
		this.buttonRemove.UseVisualStyleBackColor = true;
		this.buttonRemove.Click += new System.EventHandler(this.buttonRemove_Click);
		// 
		// buttonCheckAll
		// 
		this.buttonCheckAll.Location = new System.Drawing.Point(345, 193);
		this.buttonCheckAll.Name = "buttonCheckAll";
		this.buttonCheckAll.Size = new System.Drawing.Size(73, 23);
		this.buttonCheckAll.TabIndex = 14;
		this.buttonCheckAll.Text = "全選(&M)";
		this.buttonCheckAll.UseVisualStyleBackColor = true;
		this.buttonCheckAll.Click += new System.EventHandler(this.buttonSelectAll_Click);
		// 
		// buttonSelectInvert
		// 
		this.buttonSelectInvert.Location = new System.Drawing.Point(345, 135);
		this.buttonSelectInvert.Name = "buttonSelectInvert";
		this.buttonSelectInvert.Size = new System.Drawing.Size(73, 23);
		this.buttonSelectInvert.TabIndex = 16;
		this.buttonSelectInvert.Text = "反向選(&V)";
		this.buttonSelectInvert.UseVisualStyleBackColor = true;
		this.buttonSelectInvert.Click += new System.EventHandler(this.buttonSelectInvert_Click);
		// 
		// buttonModify
		// 
		this.buttonModify.Location = new System.Drawing.Point(345, 222);
		this.buttonModify.Name = "buttonModify";
		this.buttonModify.Size = new System.Drawing.Size(73, 23);
		this.buttonModify.TabIndex = 15;
		this.buttonModify.Text = "修改(&I)";
		this.buttonModify.UseVisualStyleBackColor = true;
		this.buttonModify.Click += new System.EventHandler(this.buttonModify_Click);
		// 
		// buttonSelectAll
		// 
		this.buttonSelectAll.Location = new System.Drawing.Point(345, 193);
		this.buttonSelectAll.Name = "buttonSelectAll";
		this.buttonSelectAll.Size = new System.Drawing.Size(73, 23);
		this.buttonSelectAll.TabIndex = 14;
		this.buttonSelectAll.Text = "全選(&M)";
		this.buttonSelectAll.UseVisualStyleBackColor = true;
		this.buttonSelectAll.Click += new System.EventHandler(this.buttonSelectAll_Click);
		// 
		// buttonAdd
		// 
		this.buttonAdd.Location = new System.Drawing.Point(345, 106);
		this.buttonAdd.Name = "buttonAdd";
		this.buttonAdd.Size = new System.Drawing.Size(73, 23);
		this.buttonAdd.TabIndex = 15;
		this.buttonAdd.Text = "新增(&A)";
		this.buttonAdd.UseVisualStyleBackColor = true;
		this.buttonAdd.Click += new System.EventHandler(this.buttonAdd_Click);
		// 
		// dataGridView1
		// 
		this.dataGridView1.AllowUserToAddRows = false;
		this.dataGridView1.AllowUserToDeleteRows = false;
		this.dataGridView1.AllowUserToOrderColumns = true;
		this.dataGridView1.AllowUserToResizeRows = false;
		this.dataGridView1.BackgroundColor = System.Drawing.SystemColors.Control;
		this.dataGridView1.CausesValidation = false;
		this.dataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
		this.dataGridView1.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
        this.checkBox,
        this.path,
        this.note});
		this.dataGridView1.Location = new System.Drawing.Point(13, 31);
		this.dataGridView1.MultiSelect = false;
		this.dataGridView1.Name = "dataGridView1";
		this.dataGridView1.ReadOnly = true;
		this.dataGridView1.RowHeadersVisible = false;
		this.dataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
		this.dataGridView1.ShowCellErrors = false;
		this.dataGridView1.ShowEditingIcon = false;
		this.dataGridView1.ShowRowErrors = false;
		this.dataGridView1.Size = new System.Drawing.Size(320, 243);
		this.dataGridView1.TabIndex = 12;
		this.dataGridView1.MouseDown += new System.Windows.Forms.MouseEventHandler(this.dataGridView1_MouseDown);
		// 
		// checkBox
		// 
		this.checkBox.HeaderText = "";
		this.checkBox.MinimumWidth = 20;
		this.checkBox.Name = "checkBox";
		this.checkBox.ReadOnly = true;
		this.checkBox.Resizable = System.Windows.Forms.DataGridViewTriState.False;
		this.checkBox.Width = 20;
		// 
		// path
		// 
		this.path.HeaderText = "選擇";
		this.path.Name = "path";
		this.path.ReadOnly = true;
		this.path.Resizable = System.Windows.Forms.DataGridViewTriState.True;
		this.path.Width = 140;
		// 
		// note
		// 
		this.note.HeaderText = "備註";
		this.note.Name = "note";
		this.note.ReadOnly = true;
		this.note.Width = 140;
		// 
		// buttonOK
		// 
		this.buttonOK.Location = new System.Drawing.Point(285, 395);
		this.buttonOK.Name = "buttonOK";
		this.buttonOK.Size = new System.Drawing.Size(75, 23);
		this.buttonOK.TabIndex = 16;
		this.buttonOK.Text = "確 定";
		this.buttonOK.UseVisualStyleBackColor = true;
		this.buttonOK.Click += new System.EventHandler(this.buttonOK_Click);
		// 
		// buttonCancel
		// 
		this.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
		this.buttonCancel.Location = new System.Drawing.Point(366, 395);
		this.buttonCancel.Name = "buttonCancel";
		this.buttonCancel.Size = new System.Drawing.Size(75, 23);
		this.buttonCancel.TabIndex = 17;
		this.buttonCancel.Text = "取 消";
		this.buttonCancel.UseVisualStyleBackColor = true;
		this.buttonCancel.Click += new System.EventHandler(this.OnCancel);
		// 
		// ScanRangeForm
		// 
		this.AcceptButton = this.buttonOK;
		this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
		this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
		this.CancelButton = this.buttonCancel;
		this.ClientSize = new System.Drawing.Size(453, 426);
		this.Controls.Add(this.buttonCancel);
		this.Controls.Add(this.buttonOK);
		this.Controls.Add(this.groupBox2);
		this.Controls.Add(this.groupBox1);
		this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
		this.MaximizeBox = false;
		this.MinimizeBox = false;
		this.Name = "ScanRangeForm";
		this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
		this.Text = "Form";
		this.Load += new System.EventHandler(this.ScanRangeForm_Load);
		this.groupBox1.ResumeLayout(false);
		this.groupBox1.PerformLayout();
		this.groupBox2.ResumeLayout(false);
		((System.ComponentModel.ISupportInitialize)(this.dataGridView1)).EndInit();
		this.ResumeLayout(false);

	}
	#endregion
}
