/*
 * A Windows Forms window for picking cache categories and deleting the cache entries listed for
 * them. The category tree feeds CollectEntries, which fills ServiceHost.Instance.Store and opens
 * OptionsDialog modally. The entry grid holds one row per Packet, with a checkbox in column 0 and
 * the Packet in the row's Tag. Check and clear commands read or change that checkbox column, then
 * call UpdateCommandStates to re-enable the matching buttons and menu items. Deletion goes through
 * DeleteEntries, which shares deletedCount with CollectEntries and caps deletions while
 * EnvironmentGuard.IsRegistrationValid() is false.
 */
using System;
using System.Collections;
using System.Drawing;
using System.Management;
using System.Diagnostics;
using System.Threading;
using System.Windows.Forms;

using PrivacyCleaner;

public sealed class MainForm : Form
{
	/// <summary>
	/// Holds entryContextMenu, the only component created with this container, so Dispose releases
	/// it.
	/// </summary>
	private System.ComponentModel.IContainer components = null;

	#region Constructors
	/// <summary>
	/// InitializeComponent must run first, because InitializeForm sets images and tree nodes on the
	/// controls it creates.
	/// </summary>
	public MainForm()
	{
		InitializeComponent();
		InitializeForm();
	}
	#endregion

	#region Variables
	/// <summary>
	/// These are static, so both strings are read from the localization class once, when the type
	/// is first used.
	/// </summary>
	private static string closeBrowserPrompt = PrivacyCleaner.Localization.Strings.closebrowser;
	private static string closeBrowserTimeout = PrivacyCleaner.Localization.Strings.closebrowser2;
	private ToolStrip toolStrip;
	private ToolStripButton clearAllButton;
	private StatusStrip statusStrip;
	private MenuStrip menuStrip;
	private ToolStripMenuItem fileMenu;
	private ToolStripMenuItem actionsMenu;
	private ToolStripMenuItem helpMenu;
	private SplitContainer splitContainer;
	private TreeView categoryTree;
	private Button categoryHeaderButton;
	private Button entryHeaderButton;
	/// <summary>
	/// Public, so code outside this class that holds the form can read or change the grid and the
	/// status text.
	/// </summary>
	public DataGridView entryGrid;
	public ToolStripStatusLabel statusLabel;
	private ToolStripButton clearSelectedButton;
	private ToolStripSeparator toolStripSeparator;
	private ToolStripButton checkAllButton;
	private ToolStripButton uncheckAllButton;
	private ToolStripMenuItem clearAllMenuItem;
	private ToolStripSeparator actionsSeparator1;
	private ToolStripMenuItem checkAllMenuItem;
	private ToolStripMenuItem uncheckAllMenuItem;
	private ToolStripSeparator actionsSeparator2;
	private ToolStripMenuItem clearSelectedMenuItem;
	private ToolStripMenuItem translateMenuItem;
	private ToolStripSeparator helpSeparator;
	private ToolStripMenuItem aboutMenuItem;
	private ToolStripMenuItem exitMenuItem;
	private DataGridViewCheckBoxColumn checkColumn;
	private DataGridViewTextBoxColumn fileNameColumn;
	private DataGridViewTextBoxColumn fullPathColumn;
	private ContextMenuStrip entryContextMenu;
	private ToolStripMenuItem clearEntryMenuItem;
	private ToolStripSeparator contextSeparator;
	private ToolStripMenuItem checkEntryMenuItem;
	private ToolStripMenuItem uncheckEntryMenuItem;
	/// <summary>
	/// Counts calls to DeleteUrlCacheEntry that returned. Only CollectEntries resets it,
	/// DeleteEntries compares it with 5, and it appears in the status and summary texts.
	/// </summary>
	private int deletedCount = 0;
	#endregion

	#region Pulic void methods
	protected override void Dispose(bool disposing)
	{
		if (disposing && (components != null))
		{
			components.Dispose();
		}
		base.Dispose(disposing);
	}
	#endregion

	#region Private void methods
	/// <summary>
	/// Builds every control between SuspendLayout and ResumeLayout and wires their handlers. Column
	/// 0 of entryGrid is the checkbox column that every cast to DataGridViewCheckBoxCell relies on.
	/// The resource images and the "gm" title set here are replaced in InitializeForm.
	/// </summary>
	private void InitializeComponent()
	{
		components = new System.ComponentModel.Container();
		System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm));
		this.toolStrip = new System.Windows.Forms.ToolStrip();
		this.clearAllButton = new System.Windows.Forms.ToolStripButton();
		this.clearSelectedButton = new System.Windows.Forms.ToolStripButton();
		this.toolStripSeparator = new System.Windows.Forms.ToolStripSeparator();
		this.checkAllButton = new System.Windows.Forms.ToolStripButton();
		this.uncheckAllButton = new System.Windows.Forms.ToolStripButton();
		this.statusStrip = new System.Windows.Forms.StatusStrip();
		this.statusLabel = new System.Windows.Forms.ToolStripStatusLabel();
		this.menuStrip = new System.Windows.Forms.MenuStrip();
		this.fileMenu = new System.Windows.Forms.ToolStripMenuItem();
		this.exitMenuItem = new System.Windows.Forms.ToolStripMenuItem();
		this.actionsMenu = new System.Windows.Forms.ToolStripMenuItem();
		this.clearAllMenuItem = new System.Windows.Forms.ToolStripMenuItem();
		this.actionsSeparator1 = new System.Windows.Forms.ToolStripSeparator();
		this.checkAllMenuItem = new System.Windows.Forms.ToolStripMenuItem();
		this.uncheckAllMenuItem = new System.Windows.Forms.ToolStripMenuItem();
		this.actionsSeparator2 = new System.Windows.Forms.ToolStripSeparator();
		this.clearSelectedMenuItem = new System.Windows.Forms.ToolStripMenuItem();
		this.helpMenu = new System.Windows.Forms.ToolStripMenuItem();
		this.translateMenuItem = new System.Windows.Forms.ToolStripMenuItem();
		this.helpSeparator = new System.Windows.Forms.ToolStripSeparator();
		this.aboutMenuItem = new System.Windows.Forms.ToolStripMenuItem();
		this.splitContainer = new System.Windows.Forms.SplitContainer();
		this.categoryTree = new System.Windows.Forms.TreeView();
		this.categoryHeaderButton = new System.Windows.Forms.Button();
		this.entryGrid = new System.Windows.Forms.DataGridView();
		this.checkColumn = new System.Windows.Forms.DataGridViewCheckBoxColumn();
		this.fileNameColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
		this.fullPathColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
		this.entryHeaderButton = new System.Windows.Forms.Button();
		this.entryContextMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
		this.clearEntryMenuItem = new System.Windows.Forms.ToolStripMenuItem();
		this.contextSeparator = new System.Windows.Forms.ToolStripSeparator();
		this.checkEntryMenuItem = new System.Windows.Forms.ToolStripMenuItem();
		this.uncheckEntryMenuItem = new System.Windows.Forms.ToolStripMenuItem();
		this.toolStrip.SuspendLayout();
		this.statusStrip.SuspendLayout();
		this.menuStrip.SuspendLayout();
		this.splitContainer.Panel1.SuspendLayout();
		this.splitContainer.Panel2.SuspendLayout();
		this.splitContainer.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)(this.entryGrid)).BeginInit();
		this.entryContextMenu.SuspendLayout();
		this.SuspendLayout();
		this.toolStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.clearAllButton, this.clearSelectedButton, this.toolStripSeparator, this.checkAllButton, this.uncheckAllButton });
		this.toolStrip.Location = new System.Drawing.Point(0, 24);
		this.toolStrip.Name = "ToolStrip1";
		this.toolStrip.Size = new System.Drawing.Size(834, 25);
		this.toolStrip.TabIndex = 0;
		this.toolStrip.Text = "ToolStrip1";
		this.clearAllButton.Image = ((System.Drawing.Image)(resources.GetObject("gp.Image")));
		this.clearAllButton.ImageTransparentColor = System.Drawing.Color.Magenta;
		this.clearAllButton.Name = "gp";
		this.clearAllButton.Size = new System.Drawing.Size(131, 22);
		this.clearAllButton.Text = PrivacyCleaner.Localization.Strings.clearall;
		this.clearAllButton.Click += new System.EventHandler(clearAllButton_Click);
		this.clearSelectedButton.Image = ((System.Drawing.Image)(resources.GetObject("gq.Image")));
		this.clearSelectedButton.ImageTransparentColor = System.Drawing.Color.Magenta;
		this.clearSelectedButton.Name = "gq";
		this.clearSelectedButton.Size = new System.Drawing.Size(200, 22);
		this.clearSelectedButton.Text = PrivacyCleaner.Localization.Strings.clearselected;
		this.clearSelectedButton.Click += new System.EventHandler(clearSelectedButton_Click);
		this.toolStripSeparator.Name = "gr";
		this.toolStripSeparator.Size = new System.Drawing.Size(6, 25);
		this.checkAllButton.Image = ((System.Drawing.Image)(resources.GetObject("gs.Image")));
		this.checkAllButton.ImageTransparentColor = System.Drawing.Color.Magenta;
		this.checkAllButton.Name = "gs";
		this.checkAllButton.Size = new System.Drawing.Size(152, 22);
		this.checkAllButton.Text = PrivacyCleaner.Localization.Strings.checkall;
		this.checkAllButton.Click += new System.EventHandler(checkAllButton_Click);
		this.uncheckAllButton.Image = ((System.Drawing.Image)(resources.GetObject("gt.Image")));
		this.uncheckAllButton.ImageTransparentColor = System.Drawing.Color.Magenta;
		this.uncheckAllButton.Name = "gt";
		this.uncheckAllButton.Size = new System.Drawing.Size(165, 22);
		this.uncheckAllButton.Text = PrivacyCleaner.Localization.Strings.uncheckall;
		this.uncheckAllButton.Click += new System.EventHandler(uncheckAllButton_Click);
		this.statusStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.statusLabel });
		this.statusStrip.Location = new System.Drawing.Point(0, 495);
		this.statusStrip.Name = "StatusStrip1";
		this.statusStrip.Size = new System.Drawing.Size(834, 22);
		this.statusStrip.TabIndex = 1;
		this.statusStrip.Text = "StatusStrip1";
		this.statusLabel.Name = "l";
		this.statusLabel.Size = new System.Drawing.Size(52, 17);
		this.statusLabel.Text = "l";
		this.menuStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.fileMenu, this.actionsMenu, this.helpMenu });
		this.menuStrip.Location = new System.Drawing.Point(0, 0);
		this.menuStrip.Name = "MenuStrip1";
		this.menuStrip.Size = new System.Drawing.Size(834, 24);
		this.menuStrip.TabIndex = 2;
		this.menuStrip.Text = "MenuStrip1";
		this.fileMenu.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] { this.exitMenuItem });
		this.fileMenu.Name = "gu";
		this.fileMenu.Size = new System.Drawing.Size(37, 20);
		this.fileMenu.Text = PrivacyCleaner.Localization.Strings.file;
		this.exitMenuItem.Name = "gv";
		this.exitMenuItem.Size = new System.Drawing.Size(92, 22);
		this.exitMenuItem.Text = PrivacyCleaner.Localization.Strings.exit;
		this.exitMenuItem.Click += new System.EventHandler(exitMenuItem_Click);
		this.actionsMenu.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] { this.clearAllMenuItem, this.actionsSeparator1, this.checkAllMenuItem, this.uncheckAllMenuItem, this.actionsSeparator2, this.clearSelectedMenuItem });
		this.actionsMenu.Name = "gw";
		this.actionsMenu.Size = new System.Drawing.Size(59, 20);
		this.actionsMenu.Text = PrivacyCleaner.Localization.Strings.actions;
		this.clearAllMenuItem.Name = "gx";
		this.clearAllMenuItem.Size = new System.Drawing.Size(247, 22);
		this.clearAllMenuItem.Text = PrivacyCleaner.Localization.Strings.clearall;
		this.clearAllMenuItem.Click += new System.EventHandler(clearAllMenuItem_Click);
		this.actionsSeparator1.Name = "gy";
		this.actionsSeparator1.Size = new System.Drawing.Size(244, 6);
		this.checkAllMenuItem.Name = "gz";
		this.checkAllMenuItem.Size = new System.Drawing.Size(247, 22);
		this.checkAllMenuItem.Text = PrivacyCleaner.Localization.Strings.checkall;
		this.checkAllMenuItem.Click += new System.EventHandler(checkAllMenuItem_Click);
		this.uncheckAllMenuItem.Name = "ha";
		this.uncheckAllMenuItem.Size = new System.Drawing.Size(247, 22);
		this.uncheckAllMenuItem.Text = PrivacyCleaner.Localization.Strings.uncheckall;
		this.uncheckAllMenuItem.Click += new System.EventHandler(uncheckAllMenuItem_Click);
		this.actionsSeparator2.Name = "hb";
		this.actionsSeparator2.Size = new System.Drawing.Size(244, 6);
		this.clearSelectedMenuItem.Name = "hc";
		this.clearSelectedMenuItem.Size = new System.Drawing.Size(247, 22);
		this.clearSelectedMenuItem.Text = PrivacyCleaner.Localization.Strings.clearselected;
		this.clearSelectedMenuItem.Click += new System.EventHandler(clearSelectedMenuItem_Click);
		this.helpMenu.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] { this.translateMenuItem, this.helpSeparator, this.aboutMenuItem });
		this.helpMenu.Name = "hd";
		this.helpMenu.Size = new System.Drawing.Size(44, 20);
		this.helpMenu.Text = PrivacyCleaner.Localization.Strings.help3;
		this.translateMenuItem.Name = "he";
		this.translateMenuItem.Size = new System.Drawing.Size(122, 22);
		this.translateMenuItem.Text = PrivacyCleaner.Localization.Strings.translate;
		this.translateMenuItem.Click += new System.EventHandler(translateMenuItem_Click);
		this.helpSeparator.Name = "hf";
		this.helpSeparator.Size = new System.Drawing.Size(119, 6);
		this.aboutMenuItem.Name = "hg";
		this.aboutMenuItem.Size = new System.Drawing.Size(122, 22);
		this.aboutMenuItem.Text = PrivacyCleaner.Localization.Strings.about;
		this.aboutMenuItem.Click += new System.EventHandler(aboutMenuItem_Click);
		this.splitContainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
		this.splitContainer.Dock = System.Windows.Forms.DockStyle.Fill;
		this.splitContainer.Location = new System.Drawing.Point(0, 49);
		this.splitContainer.Name = "SplitContainer1";
		this.splitContainer.Panel1.Controls.Add(this.categoryTree);
		this.splitContainer.Panel1.Controls.Add(this.categoryHeaderButton);
		this.splitContainer.Panel2.Controls.Add(this.entryGrid);
		this.splitContainer.Panel2.Controls.Add(this.entryHeaderButton);
		this.splitContainer.Size = new System.Drawing.Size(834, 446);
		this.splitContainer.SplitterDistance = 277;
		this.splitContainer.TabIndex = 3;
		this.categoryTree.CheckBoxes = true;
		this.categoryTree.Dock = System.Windows.Forms.DockStyle.Fill;
		this.categoryTree.Location = new System.Drawing.Point(0, 23);
		this.categoryTree.Name = "TreeView1";
		this.categoryTree.Size = new System.Drawing.Size(275, 421);
		this.categoryTree.TabIndex = 1;
		this.categoryHeaderButton.Dock = System.Windows.Forms.DockStyle.Top;
		this.categoryHeaderButton.Enabled = false;
		this.categoryHeaderButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
		this.categoryHeaderButton.Location = new System.Drawing.Point(0, 0);
		this.categoryHeaderButton.Name = "gn";
		this.categoryHeaderButton.Size = new System.Drawing.Size(275, 23);
		this.categoryHeaderButton.TabIndex = 0;
		this.categoryHeaderButton.Text = PrivacyCleaner.Localization.Strings.files;
		this.categoryHeaderButton.UseVisualStyleBackColor = true;
		this.entryGrid.AllowUserToAddRows = false;
		this.entryGrid.AllowUserToDeleteRows = false;
		this.entryGrid.AllowUserToOrderColumns = true;
		this.entryGrid.AllowUserToResizeRows = false;
		this.entryGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
		this.entryGrid.BackgroundColor = System.Drawing.SystemColors.Control;
		this.entryGrid.BorderStyle = System.Windows.Forms.BorderStyle.None;
		this.entryGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
		this.entryGrid.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] { this.checkColumn, this.fileNameColumn, this.fullPathColumn });
		this.entryGrid.Dock = System.Windows.Forms.DockStyle.Fill;
		this.entryGrid.Location = new System.Drawing.Point(0, 23);
		this.entryGrid.MultiSelect = false;
		this.entryGrid.Name = "DataGridView1";
		this.entryGrid.ReadOnly = true;
		this.entryGrid.RowHeadersVisible = false;
		this.entryGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
		this.entryGrid.Size = new System.Drawing.Size(551, 421);
		this.entryGrid.TabIndex = 1;
		this.entryGrid.MouseDown += new System.Windows.Forms.MouseEventHandler(entryGrid_MouseDown);
		this.entryGrid.KeyDown += new System.Windows.Forms.KeyEventHandler(entryGrid_KeyDown);
		this.checkColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
		this.checkColumn.FillWeight = 30.45685F;
		this.checkColumn.Frozen = true;
		this.checkColumn.HeaderText = "";
		this.checkColumn.MinimumWidth = 20;
		this.checkColumn.Name = "f";
		this.checkColumn.ReadOnly = true;
		this.checkColumn.Width = 20;
		this.fileNameColumn.HeaderText = PrivacyCleaner.Localization.Strings.filename;
		this.fileNameColumn.Name = "g";
		this.fileNameColumn.ReadOnly = true;
		this.fullPathColumn.HeaderText = PrivacyCleaner.Localization.Strings.fullpath;
		this.fullPathColumn.Name = "h";
		this.fullPathColumn.ReadOnly = true;
		this.entryHeaderButton.Dock = System.Windows.Forms.DockStyle.Top;
		this.entryHeaderButton.Enabled = false;
		this.entryHeaderButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
		this.entryHeaderButton.Location = new System.Drawing.Point(0, 0);
		this.entryHeaderButton.Name = "gl";
		this.entryHeaderButton.Size = new System.Drawing.Size(551, 23);
		this.entryHeaderButton.TabIndex = 0;
		this.entryHeaderButton.Text = PrivacyCleaner.Localization.Strings.empty;
		this.entryHeaderButton.UseVisualStyleBackColor = true;
		this.entryContextMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.clearEntryMenuItem, this.contextSeparator, this.checkEntryMenuItem, this.uncheckEntryMenuItem });
		this.entryContextMenu.Name = "ContextMenuStrip1";
		this.entryContextMenu.Size = new System.Drawing.Size(171, 76);
		this.clearEntryMenuItem.Name = "fi";
		this.clearEntryMenuItem.Size = new System.Drawing.Size(170, 22);
		this.clearEntryMenuItem.Text = PrivacyCleaner.Localization.Strings.clearselected;
		this.clearEntryMenuItem.Click += new System.EventHandler(clearEntryMenuItem_Click);
		this.contextSeparator.Name = "fx";
		this.contextSeparator.Size = new System.Drawing.Size(167, 6);
		this.checkEntryMenuItem.Name = "im";
		this.checkEntryMenuItem.Size = new System.Drawing.Size(170, 22);
		this.checkEntryMenuItem.Text = PrivacyCleaner.Localization.Strings.checkselected;
		this.checkEntryMenuItem.Click += new System.EventHandler(checkEntryMenuItem_Click);
		this.uncheckEntryMenuItem.Name = "in";
		this.uncheckEntryMenuItem.Size = new System.Drawing.Size(170, 22);
		this.uncheckEntryMenuItem.Text = PrivacyCleaner.Localization.Strings.uncheckselected;
		this.uncheckEntryMenuItem.Click += new System.EventHandler(uncheckEntryMenuItem_Click);
		this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
		this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
		ClientSize = new System.Drawing.Size(834, 517);
		this.Controls.Add(this.splitContainer);
		this.Controls.Add(this.statusStrip);
		this.Controls.Add(this.toolStrip);
		this.Controls.Add(this.menuStrip);
		MainMenuStrip = this.menuStrip;
		this.Name = "gm";
		StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
		this.Text = "gm";
		this.Load += new System.EventHandler(MainForm_Load);
		this.toolStrip.ResumeLayout(false);
		this.toolStrip.PerformLayout();
		this.statusStrip.ResumeLayout(false);
		this.statusStrip.PerformLayout();
		this.menuStrip.ResumeLayout(false);
		this.menuStrip.PerformLayout();
		this.splitContainer.Panel1.ResumeLayout(false);
		this.splitContainer.Panel2.ResumeLayout(false);
		this.splitContainer.ResumeLayout(false);
		((System.ComponentModel.ISupportInitialize)(this.entryGrid)).EndInit();
		this.entryContextMenu.ResumeLayout(false);
		this.ResumeLayout(false);
		this.PerformLayout();
	}

	/// <summary>
	/// Replaces the images and title, then builds a root node with three category children, each
	/// tagged with a CacheCategory.
	/// </summary>
	private void InitializeForm()
	{
		Text = ApplicationInfo.GetProductName();
		Icon = IconLibrary.AppIcon();
		clearAllButton.Image = IconLibrary.ClearAll().ToBitmap();
		clearSelectedButton.Image = IconLibrary.ClearSelected().ToBitmap();
		checkAllButton.Image = IconLibrary.CheckAll().ToBitmap();
		uncheckAllButton.Image = IconLibrary.UncheckAll().ToBitmap();
		exitMenuItem.Image = IconLibrary.Exit().ToBitmap();
		clearAllMenuItem.Image = IconLibrary.ClearAll().ToBitmap();
		checkAllMenuItem.Image = IconLibrary.CheckAll().ToBitmap();
		uncheckAllMenuItem.Image = IconLibrary.UncheckAll().ToBitmap();
		clearSelectedMenuItem.Image = IconLibrary.ClearSelected().ToBitmap();
		translateMenuItem.Image = IconLibrary.Translate().ToBitmap();
		aboutMenuItem.Image = IconLibrary.About().ToBitmap();
		checkEntryMenuItem.Image = IconLibrary.CheckAll().ToBitmap();
		uncheckEntryMenuItem.Image = IconLibrary.UncheckAll().ToBitmap();
		clearEntryMenuItem.Image = IconLibrary.ClearSelected().ToBitmap();
		// AfterCheck recognises the root by comparing a node's text with this same string.
		TreeNode node = new TreeNode(PrivacyCleaner.Localization.Strings.selectall);
		node.Nodes.Add(CreateCategoryNode(PrivacyCleaner.Localization.Strings.visited_urls, CacheCategory.visited_urls));
		node.Nodes.Add(CreateCategoryNode(PrivacyCleaner.Localization.Strings.cookies, CacheCategory.cookies));
		node.Nodes.Add(CreateCategoryNode(PrivacyCleaner.Localization.Strings.temp_cache_files, CacheCategory.temp_cache_files));
		this.categoryTree.Nodes.Add(node);
		// The handler is attached before the root is checked, so checking the root cascades and
		// all three children start checked.
		this.categoryTree.AfterCheck += new System.Windows.Forms.TreeViewEventHandler(categoryTree_AfterCheck);
		node.Checked = true;
		node.ExpandAll();
		// Cancels every collapse, so after ExpandAll the tree stays fully expanded.
		this.categoryTree.BeforeCollapse += new System.Windows.Forms.TreeViewCancelEventHandler(categoryTree_BeforeCollapse);
		this.statusLabel.Text = PrivacyCleaner.Localization.Strings.version + ApplicationInfo.GetProductName();
		// Sets the static reference before CollectEntries can create any OptionsDialog.
		OptionsDialog.MainWindow = this;
		UpdateCommandStates();
	}

	/// <summary>
	/// Starts a fresh collection: it resets deletedCount, clears the store and adds one record
	/// request per checked category. When the store reports no records, it shows a message and
	/// returns without opening the dialog. Otherwise it refreshes the command states once the modal
	/// dialog closes.
	/// </summary>
	private void CollectEntries()
	{
		this.deletedCount = 0;
		ServiceHost.Instance.Store.Clear();
		foreach (TreeNode node in this.categoryTree.Nodes[0].Nodes)
		{
			if (node.Checked)
			{
				CacheCategory item = (CacheCategory)node.Tag;
				ServiceHost.Instance.Store.AddRecord(item);
			}
		}
		if (ServiceHost.Instance.Store.GetRecordCount() == 0)
		{
			MessageBox.Show(this, PrivacyCleaner.Localization.Strings.nothinglist, PrivacyCleaner.Localization.Strings.information, MessageBoxButtons.OK, MessageBoxIcon.Information);
			return;
		}
		new OptionsDialog().ShowDialog(this);
		UpdateCommandStates();
	}

	/// <summary>
	/// Counts checked rows by parsing each column-0 value's text with bool.Parse, so every row
	/// needs a value there. The counts choose one of four states. For example, 3 rows with 1
	/// checked enables everything, 3 of 3 disables only Check All, 0 of 3 enables only Check All,
	/// and an empty grid disables all six. The Clear All commands are never touched here.
	/// </summary>
	private void UpdateCommandStates()
	{
		int total = this.entryGrid.Rows.Count;
		int selected = 0;
		foreach (DataGridViewRow row in this.entryGrid.Rows)
		{
			DataGridViewCheckBoxCell cell = (DataGridViewCheckBoxCell)row.Cells[0];
			if (bool.Parse(cell.Value.ToString()))
			{
				selected++;
			}
		}
		// Reloads the current cell's displayed value from its stored value, so code-set checkbox
		// values show at once.
		this.entryGrid.RefreshEdit();
		if (total == 0)
		{
			this.checkAllButton.Enabled = false;
			this.checkAllMenuItem.Enabled = false;
			this.uncheckAllButton.Enabled = false;
			this.uncheckAllMenuItem.Enabled = false;
			this.clearSelectedButton.Enabled = false;
			this.clearSelectedMenuItem.Enabled = false;
			return;
		}
		if (selected == 0)
		{
			this.checkAllButton.Enabled = true;
			this.checkAllMenuItem.Enabled = true;
			this.uncheckAllButton.Enabled = false;
			this.uncheckAllMenuItem.Enabled = false;
			this.clearSelectedButton.Enabled = false;
			this.clearSelectedMenuItem.Enabled = false;
			return;
		}
		if (total == selected)
		{
			this.checkAllButton.Enabled = false;
			this.checkAllMenuItem.Enabled = false;
			this.uncheckAllButton.Enabled = true;
			this.uncheckAllMenuItem.Enabled = true;
			this.clearSelectedButton.Enabled = true;
			this.clearSelectedMenuItem.Enabled = true;
			return;
		}
		this.checkAllButton.Enabled = true;
		this.checkAllMenuItem.Enabled = true;
		this.uncheckAllButton.Enabled = true;
		this.uncheckAllMenuItem.Enabled = true;
		this.clearSelectedButton.Enabled = true;
		this.clearSelectedMenuItem.Enabled = true;
	}

	/// <summary>
	/// Removes the first row whose Packet has this Id. The break matters, because continuing to
	/// enumerate Rows after a removal would fail.
	/// </summary>
	private void RemoveRow(Guid id)
	{
		foreach (DataGridViewRow row in this.entryGrid.Rows)
		{
			Packet result = (Packet)row.Tag;
			if (result.Id == id)
			{
				this.entryGrid.Rows.Remove(row);
				break;
			}
		}
	}

	/// <summary>
	/// While EnvironmentGuard.IsRegistrationValid() is false, deletion stops once deletedCount reaches 5. Only
	/// CollectEntries resets the count, so deletions from several clear-selected runs add up toward
	/// that limit.
	/// </summary>
	private void DeleteEntries(EntryList packets)
	{
		// When not registered and 5 deletions have already been made, it warns and returns before
		// any dialog appears.
		bool enabled = EnvironmentGuard.IsRegistrationValid();
		if (!enabled && this.deletedCount >= 5)
		{
			MessageBox.Show(this, closeBrowserTimeout, PrivacyCleaner.Localization.Strings.close_browser_window, MessageBoxButtons.OK, MessageBoxIcon.Warning);
			this.statusLabel.Text = PrivacyCleaner.Localization.Strings.closebrowser1;
			return;
		}
		// Only unregistered runs see this prompt, and Cancel returns before anything is deleted.
		if (!enabled)
		{
			DialogResult dr = MessageBox.Show(this, closeBrowserPrompt, PrivacyCleaner.Localization.Strings.close_browser_window, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning);
			this.statusLabel.Text = PrivacyCleaner.Localization.Strings.waitplease;
			if (dr == DialogResult.Cancel)
				return;
		}
		// Disabling the form blocks input while DoEvents pumps messages. The finally re-enables it
		// even when the loop returns early.
		using (ProgressDialog progress = new ProgressDialog())
		{
			this.Enabled = false;
			try
			{
				int i = 0;
				progress.SetAnimation(ProgressAnimation.FileNuke);
				progress.StartWithLines(0, PrivacyCleaner.Localization.Strings.wait, PrivacyCleaner.Localization.Strings.clearing);
				// DoEvents lets the progress dialog and the status label paint before the loop
				// starts.
				Application.DoEvents();
				this.statusLabel.Text = PrivacyCleaner.Localization.Strings.cleaning;
				Application.DoEvents();
				// The enumerator is walked by hand and disposed in the finally below if it
				// implements IDisposable.
				IEnumerator entries = packets.GetEnumerator();
				try
				{
					while (entries.MoveNext())
					{
						Packet result = (Packet)entries.Current;
						// A true result from progress.UpdateProgress ends the loop early, and the summary is still
						// shown.
						if (progress.UpdateProgress(i, packets.Count, PrivacyCleaner.Localization.Strings.deleting + result.Title))
						{
							break;
						}
						// Checked before each deletion. For example, an unregistered run that
						// starts with deletedCount 3 and has four packets deletes two, then warns
						// and returns on the third. That path skips the summary.
						if ((!enabled) && (this.deletedCount >= 5))
						{
							MessageBox.Show(this, closeBrowserTimeout, PrivacyCleaner.Localization.Strings.close_browser_window, MessageBoxButtons.OK, MessageBoxIcon.Warning);
							this.statusLabel.Text = PrivacyCleaner.Localization.Strings.closebrowser1;
							return;
						}
						try
						{
							// Only packets tagged with INTERNET_CACHE_ENTRY_INFO are deleted.
							// Others keep their row and are not counted, though i still advances.
							// Any exception is swallowed, and the count rises whenever the call
							// returns, whatever it returns.
							if (result.Tag.GetType() == typeof(INTERNET_CACHE_ENTRY_INFO))
							{
								INTERNET_CACHE_ENTRY_INFO cacheitem = (INTERNET_CACHE_ENTRY_INFO)result.Tag;
								NativeMethods.DeleteUrlCacheEntry(ref cacheitem.lpszSourceUrlName);
								Thread.Sleep(50);
								this.deletedCount++;
								// The row is removed from the grid only. The packets list being
								// enumerated is a separate list, so the loop is unaffected.
								RemoveRow(result.Id);
							}
						}
						catch
						{
						}
						this.statusLabel.Text = this.deletedCount + PrivacyCleaner.Localization.Strings.filedeleted;
						i++;
						Application.DoEvents();
					}
				}
				finally
				{
					IDisposable disposable = entries as IDisposable;
					if (disposable != null)
					{
						disposable.Dispose();
					}
				}
			}
			finally
			{
				this.Enabled = true;
			}
		}
		// The summary shows deletedCount, which includes deletions from earlier runs since the
		// last CollectEntries.
		Application.DoEvents();
		MessageBox.Show(this, PrivacyCleaner.Localization.Strings.cleancomplete1 + this.deletedCount + PrivacyCleaner.Localization.Strings.cleancomplete2, PrivacyCleaner.Localization.Strings.information, MessageBoxButtons.OK, MessageBoxIcon.Information);
		this.statusLabel.Text = PrivacyCleaner.Localization.Strings.cleancomplete1 + this.deletedCount + PrivacyCleaner.Localization.Strings.cleancomplete2;
		Application.DoEvents();
	}

	/// <summary>
	/// Gathers the Packet from every checked row into a new EntryList. With none, it shows a
	/// message and stops. Otherwise it deletes and then refreshes the command states, because rows
	/// may have been removed.
	/// </summary>
	private void DeleteCheckedEntries()
	{
		EntryList packets = new EntryList();
		foreach (DataGridViewRow row in this.entryGrid.Rows)
		{
			DataGridViewCheckBoxCell cell = (DataGridViewCheckBoxCell)row.Cells[0];
			if (bool.Parse(cell.Value.ToString()))
			{
				Packet result = (Packet)row.Tag;
				packets.Add(result);
			}
		}
		if (packets.Count == 0)
		{
			MessageBox.Show(this, PrivacyCleaner.Localization.Strings.nothingselected, PrivacyCleaner.Localization.Strings.information, MessageBoxButtons.OK, MessageBoxIcon.Information);
			return;
		}
		DeleteEntries(packets);
		UpdateCommandStates();
	}

	/// <summary>
	/// The Tag is cast back to CacheCategory in CollectEntries.
	/// </summary>
	private TreeNode CreateCategoryNode(string text, CacheCategory value)
	{
		TreeNode result = new TreeNode(text);
		result.Tag = value;
		return result;
	}

	/// <summary>
	/// Writes the same value into every checkbox cell, then refreshes which commands are enabled.
	/// </summary>
	private void SetAllChecked(bool state)
	{
		foreach (DataGridViewRow row in this.entryGrid.Rows)
		{
			DataGridViewCheckBoxCell Cell = (DataGridViewCheckBoxCell)row.Cells[0];
			Cell.Value = state;
		}
		UpdateCommandStates();
	}

	/// <summary>
	/// When not registered and GetTrialDaysLeft() returns 0, it asks a yes/no question. Yes passes
	/// AppLinks.fp to Process.Start and reports that value if the start throws. The application
	/// exits whichever answer is given.
	/// </summary>
	private void MainForm_Load(object sender, EventArgs e)
	{
		if ((!EnvironmentGuard.IsRegistrationValid()) && (EnvironmentGuard.GetTrialDaysLeft() == 0))
		{
			if (DialogResult.Yes == MessageBox.Show(this, PrivacyCleaner.Localization.Strings.runuac, PrivacyCleaner.Localization.Strings.restart, MessageBoxButtons.YesNo, MessageBoxIcon.Information))
			{
				string link = AppLinks.fp;
				try
				{
					Process.Start(link);
				}
				catch
				{
					MessageBox.Show(this, PrivacyCleaner.Localization.Strings.errlaunch + link, PrivacyCleaner.Localization.Strings.errlaunchsystem, MessageBoxButtons.OK, MessageBoxIcon.Warning);
				}
			}
			System.Windows.Forms.Application.Exit();
		}
	}

	private void categoryTree_BeforeCollapse(object sender, TreeViewCancelEventArgs e)
	{
		e.Cancel = true;
	}

	/// <summary>
	/// Unsubscribes first because setting Checked inside raises AfterCheck again, and the finally
	/// always re-subscribes. A root change copies its state to every child. A child change sets the
	/// root true only when all children are checked. For example, unchecking cookies unchecks the
	/// root but leaves the other children as they are.
	/// </summary>
	private void categoryTree_AfterCheck(object sender, TreeViewEventArgs e)
	{
		try
		{
			this.categoryTree.AfterCheck -= new System.Windows.Forms.TreeViewEventHandler(categoryTree_AfterCheck);
			if (e.Node.Text == PrivacyCleaner.Localization.Strings.selectall)
			{
				foreach (TreeNode node in e.Node.Nodes)
				{
					node.Checked = e.Node.Checked;
				}
			}
			else
			{
				bool check = true;
				foreach (TreeNode node in this.categoryTree.Nodes[0].Nodes)
				{
					if (!node.Checked)
					{
						check = false;
						break;
					}
				}
				this.categoryTree.Nodes[0].Checked = check;
			}
		}
		finally
		{
			this.categoryTree.AfterCheck += new System.Windows.Forms.TreeViewEventHandler(categoryTree_AfterCheck);
		}
	}

	/// <summary>
	/// MultiSelect is false, so SelectedRows[0] is the single selected row, and Space toggles its
	/// checkbox.
	/// </summary>
	private void entryGrid_KeyDown(object sender, KeyEventArgs e)
	{
		if (this.entryGrid.SelectedRows.Count > 0)
		{
			if (e.KeyCode == Keys.Space)
			{
				bool Checked = bool.Parse(this.entryGrid.SelectedRows[0].Cells[0].Value.ToString());
				this.entryGrid.SelectedRows[0].Cells[0].Value = !Checked;
				UpdateCommandStates();
			}
		}
	}

	/// <summary>
	/// Selects the row under the pointer first, so SelectedRows[0] is that row. The grid and column
	/// are read-only, so the checkbox changes only here, on a left click in column 0. A right click
	/// enables whichever of check or uncheck applies and attaches the context menu. A click outside
	/// any row detaches the menu.
	/// </summary>
	private void entryGrid_MouseDown(object sender, MouseEventArgs e)
	{
		DataGridView.HitTestInfo info = this.entryGrid.HitTest(e.X, e.Y);
		if (info.RowIndex != -1)
		{
			DataGridViewRow row = this.entryGrid.Rows[info.RowIndex];
			row.Selected = true;
			DataGridViewCheckBoxCell Cell = (DataGridViewCheckBoxCell)this.entryGrid.SelectedRows[0].Cells[0];
			bool Checked = bool.Parse(Cell.Value.ToString());
			if ((e.Button == MouseButtons.Left) && (info.ColumnIndex == 0))
			{
				Cell.Value = !Checked;
				UpdateCommandStates();
			}
			if (e.Button == MouseButtons.Right)
			{
				if (Checked)
				{
					this.checkEntryMenuItem.Enabled = false;
					this.uncheckEntryMenuItem.Enabled = true;
				}
				else
				{
					this.checkEntryMenuItem.Enabled = true;
					this.uncheckEntryMenuItem.Enabled = false;
				}
				this.entryGrid.ContextMenuStrip = this.entryContextMenu;
			}
		}
		else
		{
			this.entryGrid.ContextMenuStrip = null;
		}
	}
	#endregion

	#region Private void events
	/// <summary>
	/// Each toolbar button and its Actions menu item call the same method, so both behave alike.
	/// </summary>
	private void clearAllButton_Click(object sender, EventArgs e)
	{
		CollectEntries();
	}

	private void clearSelectedButton_Click(object sender, EventArgs e)
	{
		DeleteCheckedEntries();
	}

	private void checkAllButton_Click(object sender, EventArgs e)
	{
		SetAllChecked(true);
	}

	private void uncheckAllButton_Click(object sender, EventArgs e)
	{
		SetAllChecked(false);
	}

	private void exitMenuItem_Click(object sender, EventArgs e)
	{
		Close();
	}

	private void clearAllMenuItem_Click(object sender, EventArgs e)
	{
		CollectEntries();
	}

	private void checkAllMenuItem_Click(object sender, EventArgs e)
	{
		SetAllChecked(true);
	}

	private void uncheckAllMenuItem_Click(object sender, EventArgs e)
	{
		SetAllChecked(false);
	}

	private void clearSelectedMenuItem_Click(object sender, EventArgs e)
	{
		DeleteCheckedEntries();
	}

	/// <summary>
	/// Starts Translator.exe from the application's startup folder, and any exception becomes a
	/// message box.
	/// </summary>
	private void translateMenuItem_Click(object sender, EventArgs e)
	{
		try
		{
			Process proc = new Process();
			proc.StartInfo = new ProcessStartInfo(System.Windows.Forms.Application.StartupPath + @"\Translator.exe", string.Empty)
			{
				CreateNoWindow = false,
				ErrorDialog = false,
				LoadUserProfile = true
			};
			proc.Start();
		}
		catch (Exception)
		{
			MessageBox.Show(this, PrivacyCleaner.Localization.Strings.errloadtranslator, "Privacy Protection", MessageBoxButtons.OK, MessageBoxIcon.Stop);
		}
	}

	private void aboutMenuItem_Click(object sender, EventArgs e)
	{
		AboutDialog about = new AboutDialog();
		about.ShowDialog(this);
	}

	/// <summary>
	/// Deletes the selected row's packet whether or not it is checked, relying on MouseDown having
	/// selected the row. It goes through DeleteEntries, so the same prompt and limit apply.
	/// </summary>
	private void clearEntryMenuItem_Click(object sender, EventArgs e)
	{
		DataGridViewRow row = this.entryGrid.SelectedRows[0];
		Packet result = (Packet)row.Tag;
		EntryList packets = new EntryList();
		packets.Add(result);
		DeleteEntries(packets);
		UpdateCommandStates();
	}

	/// <summary>
	/// Acts on the row MouseDown selected before the context menu opened.
	/// </summary>
	private void checkEntryMenuItem_Click(object sender, EventArgs e)
	{
		DataGridViewCheckBoxCell cell = (DataGridViewCheckBoxCell)this.entryGrid.SelectedRows[0].Cells[0];
		cell.Value = true;
		UpdateCommandStates();
	}

	private void uncheckEntryMenuItem_Click(object sender, EventArgs e)
	{
		DataGridViewCheckBoxCell cell = (DataGridViewCheckBoxCell)this.entryGrid.SelectedRows[0].Cells[0];
		cell.Value = false;
		UpdateCommandStates();
	}
	#endregion
}
