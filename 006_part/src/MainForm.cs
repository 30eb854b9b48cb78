/*
 * Runs the main window of a cleaner that deletes, recycles or moves paths listed in a grid. It
 * lists ready fixed and removable drives and offers a tree of scan categories. A scan passes the
 * checked drives to a modal ScanDialog through JunkCleaner.Options.IncludedPaths, and ScanDialog
 * gets this form through ScanDialog.MainWindow. Row checkboxes are toggled in code by the mouse,
 * Space and menu handlers. Each toggle ends in UpdateCommandStates, so toolbar and menu enablement
 * follows the checked count. CleanItems removes each cleared row, counts successes in clearedCount
 * and reloads the drive list once it finishes.
 */
extern alias DupFinder;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Threading;
using System.Windows.Forms;

/// <summary>
/// Column 0 of fileGrid holds each row's check value, which is read with bool.Parse. Column 2 holds
/// the full path that the clean, open, locate and skip actions read back.
/// </summary>
public sealed class MainForm : Form
{

    #region Design
    private System.ComponentModel.IContainer components;
    private ToolStrip toolStrip1;
    private StatusStrip statusStrip1;
    private ToolStripButton selectAllButton;
    private ToolStripButton unselectAllButton;
    private ToolStripButton deleteSelectedButton;
    private ToolStripSeparator toolStripSeparator1;
    public ToolStripStatusLabel statusLabel;
    public ImageList driveIcons;
    private MenuStrip menuStrip1;
    private ToolStripMenuItem fileMenu;
    private ToolStripMenuItem exitMenuItem;
    private ToolStripMenuItem helpMenu;
    private ToolStripMenuItem aboutMenuItem;
    private ContextMenuStrip gridContextMenu;
    private ToolStripMenuItem deleteItemMenuItem;
    private ToolStripMenuItem openItemMenuItem;
    private ToolStripSeparator contextSeparator1;
    private ToolStripMenuItem selectItemMenuItem;
    private ToolStripMenuItem unselectItemMenuItem;
    private ToolStripSeparator contextSeparator2;
    private ToolStripMenuItem openLocationMenuItem;
    private ToolStripButton scanButton;
    private ToolStripMenuItem actionsMenu;
    private ToolStripMenuItem scanMenuItem;
    private ToolStripSeparator actionsSeparator1;
    private ToolStripMenuItem selectAllMenuItem;
    private ToolStripMenuItem unselectAllMenuItem;
    private ToolStripSeparator actionsSeparator2;
    private ToolStripMenuItem deleteSelectedMenuItem;
    private SplitContainer mainSplitContainer;
    private SplitContainer rightSplitContainer;
    /// <summary>
    /// Public, as are scanTree, statusLabel and driveIcons, so code outside this class that holds
    /// the form can reach them.
    /// </summary>
    public DataGridView fileGrid;
    private ListView driveList;
    private ColumnHeader columnHeader1;
    private ColumnHeader columnHeader2;
    private ColumnHeader columnHeader3;
    private ColumnHeader columnHeader4;
    private ColumnHeader columnHeader5;
    private ColumnHeader columnHeader6;
    private ToolStripMenuItem optionsMenu;
    private ToolStripMenuItem fileMasksMenuItem;
    private ToolStripMenuItem fileOptionsMenuItem;
    private ToolStripMenuItem skipOptionsMenuItem;
    private Button selectDrivesButton;
    private Button selectDuplicatesButton;
    private Button selectOptionsButton;
    private ToolStripSeparator contextSeparator3;
    private ToolStripMenuItem addToSkipMenuItem;
    private DataGridViewCheckBoxColumn dataGridViewCheckBoxColumn1;
    private DataGridViewImageColumn dataGridViewImageColumn1;
    private DataGridViewTextBoxColumn dataGridViewTextBoxColumn1;
    private DataGridViewTextBoxColumn dataGridViewTextBoxColumn2;
    private DataGridViewTextBoxColumn dataGridViewTextBoxColumn3;
    public TreeView scanTree;
    private ToolStripMenuItem freeUpMenuItem;
    private ToolStripSeparator helpSeparator;
    /// <summary>
    /// Builds the layout: a tree on the left, and on the right the drive list above the file grid.
    /// It also wires every click and key handler. gridContextMenu is not attached to the grid here;
    /// FileGrid_MouseDown attaches it on a right-click over a row and detaches it elsewhere. The
    /// check column is read-only, so checks change only through code. The three disabled flat
    /// buttons docked at the top of each pane have no Click handlers.
    /// </summary>
    private void InitializeComponent()
    {
        this.components = new System.ComponentModel.Container();
        System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm));
        this.toolStrip1 = new System.Windows.Forms.ToolStrip();
        this.scanButton = new System.Windows.Forms.ToolStripButton();
        this.deleteSelectedButton = new System.Windows.Forms.ToolStripButton();
        this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
        this.selectAllButton = new System.Windows.Forms.ToolStripButton();
        this.unselectAllButton = new System.Windows.Forms.ToolStripButton();
        this.statusStrip1 = new System.Windows.Forms.StatusStrip();
        this.statusLabel = new System.Windows.Forms.ToolStripStatusLabel();
        this.driveIcons = new System.Windows.Forms.ImageList(this.components);
        this.menuStrip1 = new System.Windows.Forms.MenuStrip();
        this.fileMenu = new System.Windows.Forms.ToolStripMenuItem();
        this.exitMenuItem = new System.Windows.Forms.ToolStripMenuItem();
        this.actionsMenu = new System.Windows.Forms.ToolStripMenuItem();
        this.scanMenuItem = new System.Windows.Forms.ToolStripMenuItem();
        this.actionsSeparator1 = new System.Windows.Forms.ToolStripSeparator();
        this.selectAllMenuItem = new System.Windows.Forms.ToolStripMenuItem();
        this.unselectAllMenuItem = new System.Windows.Forms.ToolStripMenuItem();
        this.actionsSeparator2 = new System.Windows.Forms.ToolStripSeparator();
        this.deleteSelectedMenuItem = new System.Windows.Forms.ToolStripMenuItem();
        this.optionsMenu = new System.Windows.Forms.ToolStripMenuItem();
        this.fileMasksMenuItem = new System.Windows.Forms.ToolStripMenuItem();
        this.fileOptionsMenuItem = new System.Windows.Forms.ToolStripMenuItem();
        this.skipOptionsMenuItem = new System.Windows.Forms.ToolStripMenuItem();
        this.helpMenu = new System.Windows.Forms.ToolStripMenuItem();
        this.freeUpMenuItem = new System.Windows.Forms.ToolStripMenuItem();
        this.helpSeparator = new System.Windows.Forms.ToolStripSeparator();
        this.aboutMenuItem = new System.Windows.Forms.ToolStripMenuItem();
        this.gridContextMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
        this.deleteItemMenuItem = new System.Windows.Forms.ToolStripMenuItem();
        this.contextSeparator1 = new System.Windows.Forms.ToolStripSeparator();
        this.selectItemMenuItem = new System.Windows.Forms.ToolStripMenuItem();
        this.unselectItemMenuItem = new System.Windows.Forms.ToolStripMenuItem();
        this.contextSeparator2 = new System.Windows.Forms.ToolStripSeparator();
        this.openItemMenuItem = new System.Windows.Forms.ToolStripMenuItem();
        this.openLocationMenuItem = new System.Windows.Forms.ToolStripMenuItem();
        this.contextSeparator3 = new System.Windows.Forms.ToolStripSeparator();
        this.addToSkipMenuItem = new System.Windows.Forms.ToolStripMenuItem();
        this.mainSplitContainer = new System.Windows.Forms.SplitContainer();
        this.scanTree = new System.Windows.Forms.TreeView();
        this.selectOptionsButton = new System.Windows.Forms.Button();
        this.rightSplitContainer = new System.Windows.Forms.SplitContainer();
        this.driveList = new System.Windows.Forms.ListView();
        this.columnHeader1 = new System.Windows.Forms.ColumnHeader();
        this.columnHeader2 = new System.Windows.Forms.ColumnHeader();
        this.columnHeader3 = new System.Windows.Forms.ColumnHeader();
        this.columnHeader4 = new System.Windows.Forms.ColumnHeader();
        this.columnHeader5 = new System.Windows.Forms.ColumnHeader();
        this.columnHeader6 = new System.Windows.Forms.ColumnHeader();
        this.selectDrivesButton = new System.Windows.Forms.Button();
        this.fileGrid = new System.Windows.Forms.DataGridView();
        this.dataGridViewCheckBoxColumn1 = new System.Windows.Forms.DataGridViewCheckBoxColumn();
        this.dataGridViewImageColumn1 = new System.Windows.Forms.DataGridViewImageColumn();
        this.dataGridViewTextBoxColumn1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.dataGridViewTextBoxColumn2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.dataGridViewTextBoxColumn3 = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.selectDuplicatesButton = new System.Windows.Forms.Button();
        this.toolStrip1.SuspendLayout();
        this.statusStrip1.SuspendLayout();
        this.menuStrip1.SuspendLayout();
        this.gridContextMenu.SuspendLayout();
        this.mainSplitContainer.Panel1.SuspendLayout();
        this.mainSplitContainer.Panel2.SuspendLayout();
        this.mainSplitContainer.SuspendLayout();
        this.rightSplitContainer.Panel1.SuspendLayout();
        this.rightSplitContainer.Panel2.SuspendLayout();
        this.rightSplitContainer.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.fileGrid)).BeginInit();
        this.SuspendLayout();
        // 
        // toolStrip1
        // 
        this.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
        this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
        this.scanButton,
        this.deleteSelectedButton,
        this.toolStripSeparator1,
        this.selectAllButton,
        this.unselectAllButton});
        this.toolStrip1.Location = new System.Drawing.Point(0, 24);
        this.toolStrip1.Name = StringResources.ResolveString(-1199455039);
        this.toolStrip1.Size = new System.Drawing.Size(817, 25);
        this.toolStrip1.TabIndex = 0;
        this.toolStrip1.Text = StringResources.ResolveString(-1199455039);
        // 
        // scanButton
        // 
        this.scanButton.Image = ((System.Drawing.Image)(resources.GetObject(StringResources.ResolveString(-1199455010))));
        this.scanButton.ImageTransparentColor = System.Drawing.Color.Magenta;
        this.scanButton.Name = StringResources.ResolveString(-1199455000);
        this.scanButton.Size = new System.Drawing.Size(182, 22);
        this.scanButton.Text = StringResources.ResolveString(-1199454984);
        this.scanButton.Click += new System.EventHandler(this.ScanButton_Click);
        // 
        // deleteSelectedButton
        // 
        this.deleteSelectedButton.Image = ((System.Drawing.Image)(resources.GetObject(StringResources.ResolveString(-1199455069))));
        this.deleteSelectedButton.ImageTransparentColor = System.Drawing.Color.Magenta;
        this.deleteSelectedButton.Name = StringResources.ResolveString(-1199455045);
        this.deleteSelectedButton.Size = new System.Drawing.Size(233, 22);
        this.deleteSelectedButton.Text = StringResources.ResolveString(-1199455159);
        this.deleteSelectedButton.Click += new System.EventHandler(this.DeleteButton_Click);
        // 
        // toolStripSeparator1
        // 
        this.toolStripSeparator1.Name = StringResources.ResolveString(-1199455225);
        this.toolStripSeparator1.Size = new System.Drawing.Size(6, 25);
        // 
        // selectAllButton
        // 
        this.selectAllButton.Image = ((System.Drawing.Image)(resources.GetObject(StringResources.ResolveString(-1199455203))));
        this.selectAllButton.ImageTransparentColor = System.Drawing.Color.Magenta;
        this.selectAllButton.Name = StringResources.ResolveString(-1199455184);
        this.selectAllButton.Size = new System.Drawing.Size(185, 22);
        this.selectAllButton.Text = StringResources.ResolveString(-1199454771);
        this.selectAllButton.Click += new System.EventHandler(this.SelectAllButton_Click);
        // 
        // unselectAllButton
        // 
        this.unselectAllButton.Image = ((System.Drawing.Image)(resources.GetObject(StringResources.ResolveString(-1199454734))));
        this.unselectAllButton.ImageTransparentColor = System.Drawing.Color.Magenta;
        this.unselectAllButton.Name = StringResources.ResolveString(-1199454825);
        this.unselectAllButton.Size = new System.Drawing.Size(198, 22);
        this.unselectAllButton.Text = StringResources.ResolveString(-1199454802);
        this.unselectAllButton.Click += new System.EventHandler(this.UnselectAllButton_Click);
        // 
        // statusStrip1
        // 
        this.statusStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
        this.statusLabel});
        this.statusStrip1.Location = new System.Drawing.Point(0, 547);
        this.statusStrip1.Name = StringResources.ResolveString(-1199454891);
        this.statusStrip1.Size = new System.Drawing.Size(817, 22);
        this.statusStrip1.TabIndex = 1;
        this.statusStrip1.Text = StringResources.ResolveString(-1199454891);
        // 
        // statusLabel
        // 
        this.statusLabel.Name = StringResources.ResolveString(-1199454880);
        this.statusLabel.Size = new System.Drawing.Size(52, 17);
        this.statusLabel.Text = StringResources.ResolveString(-1199454880);
        // 
        // driveIcons
        // 
        this.driveIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit;
        this.driveIcons.ImageSize = new System.Drawing.Size(16, 16);
        this.driveIcons.TransparentColor = System.Drawing.Color.Transparent;
        // 
        // menuStrip1
        // 
        this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
        this.fileMenu,
        this.actionsMenu,
        this.optionsMenu,
        this.helpMenu});
        this.menuStrip1.Location = new System.Drawing.Point(0, 0);
        this.menuStrip1.Name = StringResources.ResolveString(-1199454864);
        this.menuStrip1.Size = new System.Drawing.Size(817, 24);
        this.menuStrip1.TabIndex = 3;
        this.menuStrip1.Text = StringResources.ResolveString(-1199454864);
        // 
        // fileMenu
        // 
        this.fileMenu.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
        this.exitMenuItem});
        this.fileMenu.Name = StringResources.ResolveString(-1199454975);
        this.fileMenu.Size = new System.Drawing.Size(37, 20);
        this.fileMenu.Text = StringResources.ResolveString(-1199454939);
        // 
        // exitMenuItem
        // 
        this.exitMenuItem.Name = StringResources.ResolveString(-1199454935);
        this.exitMenuItem.Size = new System.Drawing.Size(92, 22);
        this.exitMenuItem.Text = StringResources.ResolveString(-1199454918);
        this.exitMenuItem.Click += new System.EventHandler(this.ExitMenuItem_Click);
        // 
        // actionsMenu
        // 
        this.actionsMenu.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
        this.scanMenuItem,
        this.actionsSeparator1,
        this.selectAllMenuItem,
        this.unselectAllMenuItem,
        this.actionsSeparator2,
        this.deleteSelectedMenuItem});
        this.actionsMenu.Name = StringResources.ResolveString(-1199449394);
        this.actionsMenu.Size = new System.Drawing.Size(59, 20);
        this.actionsMenu.Text = StringResources.ResolveString(-1199449375);
        // 
        // scanMenuItem
        // 
        this.scanMenuItem.Name = StringResources.ResolveString(-1199449360);
        this.scanMenuItem.Size = new System.Drawing.Size(280, 22);
        this.scanMenuItem.Text = StringResources.ResolveString(-1199454984);
        this.scanMenuItem.Click += new System.EventHandler(this.ScanMenuItem_Click);
        // 
        // actionsSeparator1
        // 
        this.actionsSeparator1.Name = StringResources.ResolveString(-1199449463);
        this.actionsSeparator1.Size = new System.Drawing.Size(277, 6);
        // 
        // selectAllMenuItem
        // 
        this.selectAllMenuItem.Name = StringResources.ResolveString(-1199449425);
        this.selectAllMenuItem.Size = new System.Drawing.Size(280, 22);
        this.selectAllMenuItem.Text = StringResources.ResolveString(-1199449534);
        this.selectAllMenuItem.Click += new System.EventHandler(this.SelectAllMenuItem_Click);
        // 
        // unselectAllMenuItem
        // 
        this.unselectAllMenuItem.Name = StringResources.ResolveString(-1199449493);
        this.unselectAllMenuItem.Size = new System.Drawing.Size(280, 22);
        this.unselectAllMenuItem.Text = StringResources.ResolveString(-1199454802);
        this.unselectAllMenuItem.Click += new System.EventHandler(this.UnselectAllMenuItem_Click);
        // 
        // actionsSeparator2
        // 
        this.actionsSeparator2.Name = StringResources.ResolveString(-1199449588);
        this.actionsSeparator2.Size = new System.Drawing.Size(277, 6);
        // 
        // deleteSelectedMenuItem
        // 
        this.deleteSelectedMenuItem.Name = StringResources.ResolveString(-1199449566);
        this.deleteSelectedMenuItem.Size = new System.Drawing.Size(280, 22);
        this.deleteSelectedMenuItem.Text = StringResources.ResolveString(-1199449150);
        this.deleteSelectedMenuItem.Click += new System.EventHandler(this.DeleteSelectedMenuItem_Click);
        // 
        // optionsMenu
        // 
        this.optionsMenu.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
        this.fileMasksMenuItem,
        this.fileOptionsMenuItem,
        this.skipOptionsMenuItem});
        this.optionsMenu.Name = StringResources.ResolveString(-1199449104);
        this.optionsMenu.Size = new System.Drawing.Size(61, 20);
        this.optionsMenu.Text = StringResources.ResolveString(-1199449197);
        // 
        // fileMasksMenuItem
        // 
        this.fileMasksMenuItem.Name = StringResources.ResolveString(-1199449182);
        this.fileMasksMenuItem.Size = new System.Drawing.Size(197, 22);
        this.fileMasksMenuItem.Text = StringResources.ResolveString(-1199449273);
        this.fileMasksMenuItem.Click += new System.EventHandler(this.FileMasksMenuItem_Click);
        // 
        // fileOptionsMenuItem
        // 
        this.fileOptionsMenuItem.Name = StringResources.ResolveString(-1199449255);
        this.fileOptionsMenuItem.Size = new System.Drawing.Size(197, 22);
        this.fileOptionsMenuItem.Text = StringResources.ResolveString(-1199449218);
        this.fileOptionsMenuItem.Click += new System.EventHandler(this.FileOptionsMenuItem_Click);
        // 
        // skipOptionsMenuItem
        // 
        this.skipOptionsMenuItem.Name = StringResources.ResolveString(-1199449329);
        this.skipOptionsMenuItem.Size = new System.Drawing.Size(197, 22);
        this.skipOptionsMenuItem.Text = StringResources.ResolveString(-1199449300);
        this.skipOptionsMenuItem.Click += new System.EventHandler(this.SkipOptionsMenuItem_Click);
        // 
        // helpMenu
        // 
        this.helpMenu.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
        this.freeUpMenuItem,
        this.helpSeparator,
        this.aboutMenuItem});
        this.helpMenu.Name = StringResources.ResolveString(-1199449918);
        this.helpMenu.Size = new System.Drawing.Size(44, 20);
        this.helpMenu.Text = StringResources.ResolveString(-1199449882);
        // 
        // freeUpMenuItem
        // 
        this.freeUpMenuItem.Name = StringResources.ResolveString(-1199449878);
        this.freeUpMenuItem.Size = new System.Drawing.Size(203, 22);
        this.freeUpMenuItem.Text = StringResources.ResolveString(-1199449980);
        this.freeUpMenuItem.Click += new System.EventHandler(this.FreeUpMenuItem_Click);
        // 
        // helpSeparator
        // 
        this.helpSeparator.Name = StringResources.ResolveString(-1199449964);
        this.helpSeparator.Size = new System.Drawing.Size(200, 6);
        // 
        // aboutMenuItem
        // 
        this.aboutMenuItem.Name = StringResources.ResolveString(-1199449942);
        this.aboutMenuItem.Size = new System.Drawing.Size(203, 22);
        this.aboutMenuItem.Text = StringResources.ResolveString(-1199449927);
        this.aboutMenuItem.Click += new System.EventHandler(this.AboutMenuItem_Click);
        // 
        // gridContextMenu
        // 
        this.gridContextMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
        this.deleteItemMenuItem,
        this.contextSeparator1,
        this.selectItemMenuItem,
        this.unselectItemMenuItem,
        this.contextSeparator2,
        this.openItemMenuItem,
        this.openLocationMenuItem,
        this.contextSeparator3,
        this.addToSkipMenuItem});
        this.gridContextMenu.Name = StringResources.ResolveString(-1199450023);
        this.gridContextMenu.Size = new System.Drawing.Size(213, 154);
        // 
        // deleteItemMenuItem
        // 
        this.deleteItemMenuItem.Name = StringResources.ResolveString(-1199449995);
        this.deleteItemMenuItem.Size = new System.Drawing.Size(212, 22);
        this.deleteItemMenuItem.Text = StringResources.ResolveString(-1199450095);
        this.deleteItemMenuItem.Click += new System.EventHandler(this.DeleteItemMenuItem_Click);
        // 
        // contextSeparator1
        // 
        this.contextSeparator1.Name = StringResources.ResolveString(-1199450072);
        this.contextSeparator1.Size = new System.Drawing.Size(209, 6);
        // 
        // selectItemMenuItem
        // 
        this.selectItemMenuItem.Name = StringResources.ResolveString(-1199449650);
        this.selectItemMenuItem.Size = new System.Drawing.Size(212, 22);
        this.selectItemMenuItem.Text = StringResources.ResolveString(-1199449622);
        this.selectItemMenuItem.Click += new System.EventHandler(this.SelectItemMenuItem_Click);
        // 
        // unselectItemMenuItem
        // 
        this.unselectItemMenuItem.Name = StringResources.ResolveString(-1199449723);
        this.unselectItemMenuItem.Size = new System.Drawing.Size(212, 22);
        this.unselectItemMenuItem.Text = StringResources.ResolveString(-1199449681);
        this.unselectItemMenuItem.Click += new System.EventHandler(this.UnselectItemMenuItem_Click);
        // 
        // contextSeparator2
        // 
        this.contextSeparator2.Name = StringResources.ResolveString(-1199449788);
        this.contextSeparator2.Size = new System.Drawing.Size(209, 6);
        // 
        // openItemMenuItem
        // 
        this.openItemMenuItem.Name = StringResources.ResolveString(-1199449765);
        this.openItemMenuItem.Size = new System.Drawing.Size(212, 22);
        this.openItemMenuItem.Text = StringResources.ResolveString(-1199449841);
        this.openItemMenuItem.Click += new System.EventHandler(this.OpenItemMenuItem_Click);
        // 
        // openLocationMenuItem
        // 
        this.openLocationMenuItem.Name = StringResources.ResolveString(-1199449812);
        this.openLocationMenuItem.Size = new System.Drawing.Size(212, 22);
        this.openLocationMenuItem.Text = StringResources.ResolveString(-1199448376);
        this.openLocationMenuItem.Click += new System.EventHandler(this.OpenLocationMenuItem_Click);
        // 
        // contextSeparator3
        // 
        this.contextSeparator3.Name = StringResources.ResolveString(-1199448350);
        this.contextSeparator3.Size = new System.Drawing.Size(209, 6);
        // 
        // addToSkipMenuItem
        // 
        this.addToSkipMenuItem.Name = StringResources.ResolveString(-1199448328);
        this.addToSkipMenuItem.Size = new System.Drawing.Size(212, 22);
        this.addToSkipMenuItem.Text = StringResources.ResolveString(-1199448409);
        this.addToSkipMenuItem.Click += new System.EventHandler(this.AddToSkipMenuItem_Click);
        // 
        // mainSplitContainer
        // 
        this.mainSplitContainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
        this.mainSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill;
        this.mainSplitContainer.Location = new System.Drawing.Point(0, 49);
        this.mainSplitContainer.Name = StringResources.ResolveString(-1199448386);
        // 
        // mainSplitContainer.Panel1
        // 
        this.mainSplitContainer.Panel1.Controls.Add(this.scanTree);
        this.mainSplitContainer.Panel1.Controls.Add(this.selectOptionsButton);
        // 
        // mainSplitContainer.Panel2
        // 
        this.mainSplitContainer.Panel2.Controls.Add(this.rightSplitContainer);
        this.mainSplitContainer.Size = new System.Drawing.Size(817, 498);
        this.mainSplitContainer.SplitterDistance = 255;
        this.mainSplitContainer.TabIndex = 4;
        // 
        // scanTree
        // 
        this.scanTree.CheckBoxes = true;
        this.scanTree.Dock = System.Windows.Forms.DockStyle.Fill;
        this.scanTree.Location = new System.Drawing.Point(0, 23);
        this.scanTree.Name = StringResources.ResolveString(-1199448504);
        this.scanTree.Size = new System.Drawing.Size(253, 473);
        this.scanTree.TabIndex = 6;
        // 
        // selectOptionsButton
        // 
        this.selectOptionsButton.Dock = System.Windows.Forms.DockStyle.Top;
        this.selectOptionsButton.Enabled = false;
        this.selectOptionsButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
        this.selectOptionsButton.Location = new System.Drawing.Point(0, 0);
        this.selectOptionsButton.Name = StringResources.ResolveString(-1199448478);
        this.selectOptionsButton.Size = new System.Drawing.Size(253, 23);
        this.selectOptionsButton.TabIndex = 0;
        this.selectOptionsButton.Text = StringResources.ResolveString(-1199448460);
        this.selectOptionsButton.UseVisualStyleBackColor = true;
        // 
        // rightSplitContainer
        // 
        this.rightSplitContainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
        this.rightSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill;
        this.rightSplitContainer.Location = new System.Drawing.Point(0, 0);
        this.rightSplitContainer.Name = StringResources.ResolveString(-1199448573);
        this.rightSplitContainer.Orientation = System.Windows.Forms.Orientation.Horizontal;
        // 
        // rightSplitContainer.Panel1
        // 
        this.rightSplitContainer.Panel1.Controls.Add(this.driveList);
        this.rightSplitContainer.Panel1.Controls.Add(this.selectDrivesButton);
        // 
        // rightSplitContainer.Panel2
        // 
        this.rightSplitContainer.Panel2.Controls.Add(this.fileGrid);
        this.rightSplitContainer.Panel2.Controls.Add(this.selectDuplicatesButton);
        this.rightSplitContainer.Size = new System.Drawing.Size(558, 498);
        this.rightSplitContainer.SplitterDistance = 126;
        this.rightSplitContainer.TabIndex = 0;
        // 
        // driveList
        // 
        this.driveList.CheckBoxes = true;
        this.driveList.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
        this.columnHeader1,
        this.columnHeader2,
        this.columnHeader3,
        this.columnHeader4,
        this.columnHeader5,
        this.columnHeader6});
        this.driveList.Dock = System.Windows.Forms.DockStyle.Fill;
        this.driveList.FullRowSelect = true;
        this.driveList.Location = new System.Drawing.Point(0, 23);
        this.driveList.MultiSelect = false;
        this.driveList.Name = StringResources.ResolveString(-1199448547);
        this.driveList.Size = new System.Drawing.Size(556, 101);
        this.driveList.SmallImageList = this.driveIcons;
        this.driveList.TabIndex = 5;
        this.driveList.UseCompatibleStateImageBehavior = false;
        this.driveList.View = System.Windows.Forms.View.Details;
        this.driveList.ItemChecked += new System.Windows.Forms.ItemCheckedEventHandler(this.DriveList_ItemChecked);
        // 
        // columnHeader1
        // 
        this.columnHeader1.Text = StringResources.ResolveString(-1199448532);
        this.columnHeader1.Width = 80;
        // 
        // columnHeader2
        // 
        this.columnHeader2.Text = StringResources.ResolveString(-1199448525);
        this.columnHeader2.Width = 80;
        // 
        // columnHeader3
        // 
        this.columnHeader3.Text = StringResources.ResolveString(-1199448122);
        this.columnHeader3.Width = 109;
        // 
        // columnHeader4
        // 
        this.columnHeader4.Text = StringResources.ResolveString(-1199448107);
        this.columnHeader4.Width = 77;
        // 
        // columnHeader5
        // 
        this.columnHeader5.Text = StringResources.ResolveString(-1199448093);
        // 
        // columnHeader6
        // 
        this.columnHeader6.Text = StringResources.ResolveString(-1199448078);
        this.columnHeader6.Width = 100;
        // 
        // selectDrivesButton
        // 
        this.selectDrivesButton.Dock = System.Windows.Forms.DockStyle.Top;
        this.selectDrivesButton.Enabled = false;
        this.selectDrivesButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
        this.selectDrivesButton.Location = new System.Drawing.Point(0, 0);
        this.selectDrivesButton.Name = StringResources.ResolveString(-1199448189);
        this.selectDrivesButton.Size = new System.Drawing.Size(556, 23);
        this.selectDrivesButton.TabIndex = 6;
        this.selectDrivesButton.Text = StringResources.ResolveString(-1199448171);
        this.selectDrivesButton.UseVisualStyleBackColor = true;
        // 
        // fileGrid
        // 
        this.fileGrid.AllowUserToAddRows = false;
        this.fileGrid.AllowUserToDeleteRows = false;
        this.fileGrid.AllowUserToOrderColumns = true;
        this.fileGrid.AllowUserToResizeRows = false;
        this.fileGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
        this.fileGrid.BackgroundColor = System.Drawing.SystemColors.Control;
        this.fileGrid.BorderStyle = System.Windows.Forms.BorderStyle.None;
        this.fileGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        this.fileGrid.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
        this.dataGridViewCheckBoxColumn1,
        this.dataGridViewImageColumn1,
        this.dataGridViewTextBoxColumn1,
        this.dataGridViewTextBoxColumn2,
        this.dataGridViewTextBoxColumn3});
        this.fileGrid.Dock = System.Windows.Forms.DockStyle.Fill;
        this.fileGrid.Location = new System.Drawing.Point(0, 23);
        this.fileGrid.MultiSelect = false;
        this.fileGrid.Name = StringResources.ResolveString(-1199448152);
        this.fileGrid.ReadOnly = true;
        this.fileGrid.RowHeadersVisible = false;
        this.fileGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
        this.fileGrid.ShowEditingIcon = false;
        this.fileGrid.Size = new System.Drawing.Size(556, 343);
        this.fileGrid.TabIndex = 4;
        this.fileGrid.MouseDown += new System.Windows.Forms.MouseEventHandler(this.FileGrid_MouseDown);
        this.fileGrid.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.FileGrid_MouseDoubleClick);
        this.fileGrid.KeyDown += new System.Windows.Forms.KeyEventHandler(this.FileGrid_KeyDown);
        // 
        // dataGridViewCheckBoxColumn1
        // 
        this.dataGridViewCheckBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
        this.dataGridViewCheckBoxColumn1.Frozen = true;
        this.dataGridViewCheckBoxColumn1.HeaderText = "";
        this.dataGridViewCheckBoxColumn1.MinimumWidth = 20;
        this.dataGridViewCheckBoxColumn1.Name = StringResources.ResolveString(-1199453237);
        this.dataGridViewCheckBoxColumn1.ReadOnly = true;
        this.dataGridViewCheckBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.False;
        this.dataGridViewCheckBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
        this.dataGridViewCheckBoxColumn1.Width = 20;
        // 
        // dataGridViewImageColumn1
        // 
        this.dataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
        this.dataGridViewImageColumn1.Frozen = true;
        this.dataGridViewImageColumn1.HeaderText = "";
        this.dataGridViewImageColumn1.MinimumWidth = 17;
        this.dataGridViewImageColumn1.Name = StringResources.ResolveString(-1199453203);
        this.dataGridViewImageColumn1.ReadOnly = true;
        this.dataGridViewImageColumn1.Width = 17;
        // 
        // dataGridViewTextBoxColumn1
        // 
        this.dataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
        this.dataGridViewTextBoxColumn1.HeaderText = StringResources.ResolveString(-1199448250);
        this.dataGridViewTextBoxColumn1.MinimumWidth = 100;
        this.dataGridViewTextBoxColumn1.Name = StringResources.ResolveString(-1199453299);
        this.dataGridViewTextBoxColumn1.ReadOnly = true;
        this.dataGridViewTextBoxColumn1.Width = 250;
        // 
        // dataGridViewTextBoxColumn2
        // 
        this.dataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
        this.dataGridViewTextBoxColumn2.HeaderText = StringResources.ResolveString(-1199448228);
        this.dataGridViewTextBoxColumn2.MinimumWidth = 90;
        this.dataGridViewTextBoxColumn2.Name = StringResources.ResolveString(-1199448213);
        this.dataGridViewTextBoxColumn2.ReadOnly = true;
        this.dataGridViewTextBoxColumn2.Width = 90;
        // 
        // dataGridViewTextBoxColumn3
        // 
        this.dataGridViewTextBoxColumn3.HeaderText = StringResources.ResolveString(-1199448525);
        this.dataGridViewTextBoxColumn3.MinimumWidth = 100;
        this.dataGridViewTextBoxColumn3.Name = StringResources.ResolveString(-1199448195);
        this.dataGridViewTextBoxColumn3.ReadOnly = true;
        // 
        // selectDuplicatesButton
        // 
        this.selectDuplicatesButton.Dock = System.Windows.Forms.DockStyle.Top;
        this.selectDuplicatesButton.Enabled = false;
        this.selectDuplicatesButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
        this.selectDuplicatesButton.Location = new System.Drawing.Point(0, 0);
        this.selectDuplicatesButton.Name = StringResources.ResolveString(-1199448305);
        this.selectDuplicatesButton.Size = new System.Drawing.Size(556, 23);
        this.selectDuplicatesButton.TabIndex = 5;
        this.selectDuplicatesButton.Text = StringResources.ResolveString(-1199448303);
        this.selectDuplicatesButton.UseVisualStyleBackColor = true;
        // 
        // MainForm
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(817, 569);
        this.Controls.Add(this.mainSplitContainer);
        this.Controls.Add(this.statusStrip1);
        this.Controls.Add(this.toolStrip1);
        this.Controls.Add(this.menuStrip1);
        this.MainMenuStrip = this.menuStrip1;
        this.Name = StringResources.ResolveString(-1199448276);
        this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
        this.Text = StringResources.ResolveString(-1199448258);
        this.Load += new System.EventHandler(this.MainForm_Load);
        this.Resize += new System.EventHandler(this.MainForm_Resize);
        this.toolStrip1.ResumeLayout(false);
        this.toolStrip1.PerformLayout();
        this.statusStrip1.ResumeLayout(false);
        this.statusStrip1.PerformLayout();
        this.menuStrip1.ResumeLayout(false);
        this.menuStrip1.PerformLayout();
        this.gridContextMenu.ResumeLayout(false);
        this.mainSplitContainer.Panel1.ResumeLayout(false);
        this.mainSplitContainer.Panel2.ResumeLayout(false);
        this.mainSplitContainer.ResumeLayout(false);
        this.rightSplitContainer.Panel1.ResumeLayout(false);
        this.rightSplitContainer.Panel2.ResumeLayout(false);
        this.rightSplitContainer.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.fileGrid)).EndInit();
        this.ResumeLayout(false);
        this.PerformLayout();

    }
    #endregion

    /// <summary>
    /// Together with initialColumnWidth, this is captured once in InitializeView and serves as the
    /// baseline for MainForm_Resize.
    /// </summary>
    private int initialFormWidth;
    private int initialColumnWidth;
    /// <summary>
    /// A new ProgressDialog is created for each CleanItems run and disposed in that run's finally
    /// block.
    /// </summary>
    private ProgressDialog progressDialog;
    /// <summary>
    /// Set while LoadDrives checks items in code, so DriveList_ItemChecked does not rebuild
    /// Session.Current.mr from a half-filled list.
    /// </summary>
    private bool loadingDrives;
    private long totalFreeSpace;
    private long totalSize;
    /// <summary>
    /// Reset by StartScan and raised once for each item that is cleared successfully. It feeds the
    /// status text and the closing summary. The limit of 5 applies when licensed is false, so the
    /// limit counts across every clean since the last scan.
    /// </summary>
    private int clearedCount;

    /// <summary>
    /// Shown before each clean when licensed is false, and the user can decline it to stop the
    /// clean.
    /// </summary>
    private static string trialNoticeMessage = StringResources.ResolveString(-1199450567);
    /// <summary>
    /// Shown once clearedCount has reached 5 without a license, together with the offer to open
    /// ReportPaths.OutputPath.
    /// </summary>
    private static string buyFullVersionMessage = StringResources.ResolveString(-1199450942);

    /// <summary>
    /// InitializeComponent must run first, because InitializeView reads the grid's column widths
    /// and assigns images to controls that it creates.
    /// </summary>
    public MainForm()
    {
        InitializeComponent();
        InitializeView();
    }

    /// <summary>
    /// Disposes the designer container, which owns driveIcons and gridContextMenu, before the base
    /// form is disposed.
    /// </summary>
    protected override void Dispose(bool disposing)
    {
        if (disposing && (this.components != null))
        {
            this.components.Dispose();
        }
        base.Dispose(disposing);
    }
    /// <summary>
    /// Sets the title, the icon and the shared images, records the resize baselines and builds the
    /// fixed option tree under a single root.
    /// </summary>
    private void InitializeView()
    {
        this.Text = DupFinder::AppInfo.GetProductName();
        this.Icon = Resources2.GetFormIcon();
        this.initialFormWidth = this.Width;
        // Columns[2] is the 250-wide path column; it is the only column that MainForm_Resize
        // adjusts.
        this.initialColumnWidth = this.fileGrid.Columns[2].Width;
        // Each chained assignment converts the icon once and gives the same Bitmap object to the
        // toolbar button and its matching menu items.
        this.scanButton.Image = this.scanMenuItem.Image = Resources2.GetScanIcon().ToBitmap();
        this.selectAllButton.Image = this.selectAllMenuItem.Image = this.selectItemMenuItem.Image = Resources2.GetSelectIcon().ToBitmap();
        this.unselectAllButton.Image = this.unselectAllMenuItem.Image = this.unselectItemMenuItem.Image = Resources2.GetUnselectIcon().ToBitmap();
        this.deleteSelectedButton.Image = this.deleteSelectedMenuItem.Image = this.deleteItemMenuItem.Image = Resources2.GetDeleteIcon().ToBitmap();

        this.freeUpMenuItem.Image = Resources2.GetFreeUpIcon().ToBitmap();
        this.aboutMenuItem.Image = Resources2.GetAboutIcon().ToBitmap();
        this.exitMenuItem.Image = Resources2.GetExitIcon().ToBitmap();
        this.openItemMenuItem.Image = Resources2.GetOpenIcon().ToBitmap();
        this.openLocationMenuItem.Image = Resources2.GetOpenLocationIcon().ToBitmap();
        this.addToSkipMenuItem.Image = Resources2.GetAddToSkipIcon().ToBitmap();
        this.fileOptionsMenuItem.Image = Resources2.GetFileOptionsIcon().ToBitmap();
        this.skipOptionsMenuItem.Image = Resources2.GetSkipOptionsIcon().ToBitmap();
        this.fileMasksMenuItem.Image = Resources2.GetFileMasksIcon().ToBitmap();

        // ScanTree_AfterCheck recognises the root by comparing its text with this same resource
        // string, so both places must keep using the same string.
        TreeNode root = new TreeNode(StringResources.ResolveString(-1199448894));
        // Each child carries its CleanupSearchKind in Tag. Its text is only the label shown to the
        // user.
        root.Nodes.Add(this.CreateOptionNode(StringResources.ResolveString(-1199448860), CleanupSearchKind.search_by_custom_masks));
        root.Nodes.Add(this.CreateOptionNode(StringResources.ResolveString(-1199448839), CleanupSearchKind.search_invalid_start_menu));
        root.Nodes.Add(this.CreateOptionNode(StringResources.ResolveString(-1199448935), CleanupSearchKind.search_temporary_files));
        root.Nodes.Add(this.CreateOptionNode(StringResources.ResolveString(-1199448902), CleanupSearchKind.search_obsolete_files_in_Program_Files));
        root.Nodes.Add(this.CreateOptionNode(StringResources.ResolveString(-1199448977), CleanupSearchKind.search_invalid_shortcuts));
        root.Nodes.Add(this.CreateOptionNode(StringResources.ResolveString(-1199449074), CleanupSearchKind.search_invalid_msi_files));
        root.Nodes.Add(this.CreateOptionNode(StringResources.ResolveString(-1199449055), CleanupSearchKind.search_invalid_folders));
        root.Nodes.Add(this.CreateOptionNode(StringResources.ResolveString(-1199448638), CleanupSearchKind.search_empty_folder));
        root.Nodes.Add(this.CreateOptionNode(StringResources.ResolveString(-1199448616), CleanupSearchKind.search_empty_files));
        this.scanTree.Nodes.Add(root);
        // The handler is attached before root.Checked is set, so checking the root cascades
        // through the handler and checks all nine children.
        this.scanTree.AfterCheck += new TreeViewEventHandler(this.ScanTree_AfterCheck);
        root.Checked = true;
        root.ExpandAll();
        // This handler is attached after ExpandAll, and because it cancels every collapse the tree
        // stays fully expanded.
        this.scanTree.BeforeCollapse += new TreeViewCancelEventHandler(this.ScanTree_BeforeCollapse);
    }
    /// <summary>
    /// Cancels every collapse request, so the user cannot fold the option tree.
    /// </summary>
    private void ScanTree_BeforeCollapse(object sender, TreeViewCancelEventArgs e)
    {
        e.Cancel = true;
    }
    /// <summary>
    /// Keeps the root and its children in step. Checking or unchecking the root copies its state to
    /// every child. A change to a child makes the root checked only when all children are checked.
    /// For example, unchecking one of the nine children unchecks the root, and checking it again
    /// re-checks the root.
    /// </summary>
    private void ScanTree_AfterCheck(object sender, TreeViewEventArgs e)
    {
        try
        {
            // The handler detaches itself first. Otherwise each child.Checked or root.Checked
            // assignment below would raise AfterCheck again and recurse. The finally block
            // re-attaches it even if the body throws.
            this.scanTree.AfterCheck -= new TreeViewEventHandler(this.ScanTree_AfterCheck);

            if (e.Node.Text == StringResources.ResolveString(-1199448894))
            {
                foreach (TreeNode n in e.Node.Nodes)
                {
                    n.Checked = e.Node.Checked;
                }
            }
            else
            {
                bool allChecked = true;
                foreach (TreeNode node in scanTree.Nodes[0].Nodes)
                {
                    if (node.Checked == false)
                    {
                        allChecked = false;
                        break;
                    }
                }
                scanTree.Nodes[0].Checked = allChecked;
            }
        }
        finally
        {
            this.scanTree.AfterCheck += new TreeViewEventHandler(this.ScanTree_AfterCheck);
        }
    }
    /// <summary>
    /// Builds one leaf of the option tree. The search kind is stored in Tag so that later code can
    /// tell which category a checked node stands for.
    /// </summary>
    private TreeNode CreateOptionNode(string text, CleanupSearchKind kind)
    {
        TreeNode treeNode = new TreeNode(text);
        treeNode.Tag = kind;
        return treeNode;
    }
    /// <summary>
    /// Starts the process named by a resource string, passing a resource prefix followed by the
    /// path. Any exception is swallowed, so a failed open shows the user nothing.
    /// </summary>
    private void OpenFile(string fileName)
    {
        try
        {
            string parameter = StringResources.ResolveString(-1199448704) + fileName;
            Process.Start(StringResources.ResolveString(-1199448591), parameter);
        }
        catch
        {
        }
    }
    /// <summary>
    /// Rebuilds the drive list from DriveInfo.GetDrives. It keeps only drives that report IsReady
    /// and are Fixed or Removable, so empty card readers and network drives are left out. It then
    /// checks drives according to Session.Current.mr. A double-click, a menu item and the end of
    /// each CleanItems run all lead here, so the free-space figures are refreshed after each clean.
    /// </summary>
    private void LoadDrives()
    {
        loadingDrives = true;
        // Items are cleared, but driveIcons keeps its images across reloads. Each new icon is
        // therefore appended, and its index is taken as Count - 1 right after the add.
        this.driveList.Items.Clear();
        this.driveList.BeginUpdate();
        foreach (var n in DriveInfo.GetDrives())
        {
            if (n.IsReady && (n.DriveType == DriveType.Fixed || n.DriveType == DriveType.Removable))
            {
                totalSize += n.TotalSize;
                totalFreeSpace += n.TotalFreeSpace;


                string[] items = new string[6];
                items[0] = n.Name;
                items[1] = n.DriveType.ToString();
                items[2] = n.VolumeLabel;
                items[3] = n.DriveFormat;

                // The formatted size strings are parsed back to numbers to get the free-space
                // ratio. This relies on FormatGigabytes producing a value that Double.Parse accepts in the
                // current culture. For example, 50 free out of 200 total gives 0.25, which the
                // format string then renders.
                var freeSpace = Double.Parse(DupFinder::DriveSpaceFormatter.FormatGigabytes(n.TotalFreeSpace));
                // If the total formats to zero, the double division does not throw. It yields NaN
                // for 0/0 and Infinity otherwise, and the format string renders that value.
                var totalSpace = Double.Parse(DupFinder::DriveSpaceFormatter.FormatGigabytes(n.TotalSize));
                var freeSpacePercent = freeSpace / totalSpace;
                items[4] = DupFinder::DriveSpaceFormatter.FormatGigabytes(n.TotalSize) + StringResources.ResolveString(-1199448676);
                items[5] = DupFinder::DriveSpaceFormatter.FormatGigabytes(n.TotalFreeSpace) + StringResources.ResolveString(-1199448670) + string.Format(StringResources.ResolveString(-1199448663), freeSpacePercent);

                var i = new ListViewItem(items);
                try
                {
                    // When the shell icon lookup throws, the item is still added, but without an
                    // image index.
                    var icon = DupFinder::NativeIcons.GetShellFileIcon(items[0], DupFinder::IconSizeFlags.SmallIcon, string.Empty);
                    this.driveIcons.Images.Add(icon);
                    i.ImageIndex = this.driveIcons.Images.Count - 1;
                }
                catch
                {
                }
                this.driveList.Items.Add(i);
                // DoEvents keeps the window painting during a slow drive query. Other handlers can
                // run in the meantime, which is why loadingDrives stays true until the very end.
                Application.DoEvents();
            }

            Application.DoEvents();
        }
        if (this.driveList.Items.Count > 0)
        {
            // Selects the first drive so the list has a current row; this does not check it.
            this.driveList.SelectedIndices.Add(0);
        }
        if (Session.Current.mr.Count == 0)
        {
            // Mono's SystemDirectory is empty; the separator then stands for the root drive.
            char ch = (Environment.SystemDirectory + Path.DirectorySeparatorChar).ToLower()[0];
            // Compares only the first character in lower case. For example, a system directory
            // starting with "C" gives 'c' and matches the item whose name starts with "C".
            foreach (ListViewItem i in this.driveList.Items)
            {
                if (i.Text.ToLower()[0] == ch)
                {
                    i.Checked = true;
                }
                Application.DoEvents();
            }
        }
        else
        {
            foreach (ListViewItem i in this.driveList.Items)
            {
                // Trims the item text before calling mr.Contains, so a drive is checked when mr
                // reports that trimmed name.
                if (Session.Current.mr.Contains(i.Text.Trim()))
                {
                    i.Checked = true;
                    Application.DoEvents();
                }
                Application.DoEvents();
            }
        }
        this.driveList.EndUpdate();
        // Cleared only after EndUpdate, so user checks made from now on go through
        // DriveList_ItemChecked.
        loadingDrives = false;
    }
    /// <summary>
    /// Writes the same value into column 0 of every row and then refreshes the enablement of the
    /// toolbar and menu commands.
    /// </summary>
    private void SetAllChecked(bool isChecked)
    {
        foreach (DataGridViewRow r in this.fileGrid.Rows)
        {
            DataGridViewCheckBoxCell c = (DataGridViewCheckBoxCell)r.Cells[0];
            c.Value = isChecked;
        }
        this.UpdateCommandStates();
    }
    /// <summary>
    /// Finds the first row whose column 2 text equals fileName exactly (a case-sensitive
    /// comparison) and removes it. The loop breaks right after Remove, because the row indices
    /// shift. A path that is not in the grid leaves the grid unchanged.
    /// </summary>
    private void RemoveRow(string fileName)
    {
        for (int i = 0; i < this.fileGrid.Rows.Count; i++)
        {
            DataGridViewRow r = this.fileGrid.Rows[i];
            DataGridViewTextBoxCell c = (DataGridViewTextBoxCell)r.Cells[2];

            if (c.Value.ToString() == fileName)
            {
                this.fileGrid.Rows.Remove(r);
                break;
            }
        }
    }
    /// <summary>
    /// Clears each path in items using the mode held in Session.Current.mq. Before anything is
    /// touched, the user must confirm, and when licensed is false the user must also accept the
    /// trial notice. The three returns before the try block happen before any work starts, so they
    /// skip the summary and the drive reload. Once inside the try, the finally block always reports
    /// clearedCount, disposes the dialog, re-enables the form and reloads the drives, even when the
    /// loop breaks early.
    /// </summary>
    private void CleanItems(List<String> items)
    {
        // The mode and target folder are copied from the session before the confirmation, so they
        // are set even if the user answers No.
        JunkCleaner.Options.DeleteMode = Session.Current.mq;
        JunkCleaner.Options.MoveTargetFolder = Session.Current.ms;

        if (MessageBox.Show(this, StringResources.ResolveString(-1199448762), StringResources.ResolveString(-1199448807), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No)
        {
            return;
        }
        bool licensed = Prerequisites.oe();

        // This check happens before any dialog opens. If licensed is false and 5 items have
        // already been cleared since the last scan, nothing more is attempted in this call.
        if (!licensed && this.clearedCount >= 5)
        {
            this.statusLabel.Text = StringResources.ResolveString(-1199448774);
            if (DialogResult.Yes == MessageBox.Show(this, buyFullVersionMessage, StringResources.ResolveString(-1199451413), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk))
            {
                string openUrl = ReportPaths.OutputPath;
                try
                {
                    Process.Start(openUrl);
                }
                catch
                {
                    MessageBox.Show(this, StringResources.ResolveString(-1199451516) + openUrl, StringResources.ResolveString(-1199451564), MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
            }
            return;
        }
        if (!licensed)
        {
            this.statusLabel.Text = StringResources.ResolveString(-1199451547);
            var answer = MessageBox.Show(this, trialNoticeMessage, StringResources.ResolveString(-1199451587), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk);
            if (answer == DialogResult.No)
            {
                return;
            }
        }
        // The form is disabled so that no second clean or scan can start from the UI while
        // DoEvents runs inside the loops.
        this.Enabled = false;
        try
        {
            // i counts the items processed, whether or not they succeeded. It drives the progress
            // position against items.Count.
            int i = 0;
            this.progressDialog = new ProgressDialog();
            if (JunkCleaner.Options.DeleteMode == JunkFilesCleaner.JunkDeleteType.Delete)
            {
                this.progressDialog.SetAnimation(ProgressAnimation.FileNuke);
                this.progressDialog.StartWithLines(0, StringResources.ResolveString(-1199451189), StringResources.ResolveString(-1199451164));
                Application.DoEvents();
                this.statusLabel.Text = StringResources.ResolveString(-1199451254);
                Application.DoEvents();
                foreach (var item in items)
                {
                    // UpdateProgress returns true when the progress dialog was cancelled, and that ends the
                    // loop before the current item.
                    if (this.progressDialog.UpdateProgress(i, items.Count, StringResources.ResolveString(-1199451219) + item))
                    {
                        break;
                    }
                    try
                    {
                        // The limit is checked again before each item, so a clean can stop
                        // partway. For example, with licensed false and 3 items already cleared, a
                        // run of 4 clears the first two, which brings the count to 5, and stops at
                        // the third.
                        if (licensed == false && this.clearedCount >= 5)
                        {
                            this.progressDialog.StopDialog();
                            Application.DoEvents();
                            Application.DoEvents();
                            this.statusLabel.Text = StringResources.ResolveString(-1199448774);
                            if (DialogResult.Yes == MessageBox.Show(this, buyFullVersionMessage, StringResources.ResolveString(-1199451413), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk))
                            {
                                string openUrl = ReportPaths.OutputPath;
                                try
                                {
                                    Process.Start(openUrl);
                                }
                                catch
                                {
                                    MessageBox.Show(this, StringResources.ResolveString(-1199451516) + openUrl, StringResources.ResolveString(-1199451564), MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                }
                            }
                            break;
                        }
                        var fName = item;
                        // Only a return value of zero counts as cleared, and only a cleared item
                        // leaves the grid; an item that failed or threw stays listed.
                        if (DupFinder::ShellFileOperation.DeleteFiles(ref fName, false) == 0)
                        {
                            this.clearedCount++;
                            RemoveRow(item);
                        }
                    }
                    catch
                    {
                    }
                    // The status shows the running total after each item, including items that
                    // failed.
                    this.statusLabel.Text = this.clearedCount + StringResources.ResolveString(-1199451203);
                    i++;
                    Application.DoEvents();
                }
            }
            else if (JunkCleaner.Options.DeleteMode == JunkFilesCleaner.JunkDeleteType.Recycle)
            {
                // Before recycling, the user may confirm emptying the recycle bin first. The fixed
                // three-second pause gives it time before the first file is touched.
                if (MessageBox.Show(this, StringResources.ResolveString(-1199451305), StringResources.ResolveString(-1199451271), MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    DupFinder::RecycleBinEmptier.EmptyRecycleBin();
                    Thread.Sleep(3000);
                }
                this.progressDialog.SetAnimation(ProgressAnimation.FileDelete);
                // Unlike the delete and move branches, which use StartWithLines, recycling starts
                // the dialog with the item count.
                this.progressDialog.StartDialog(0, StringResources.ResolveString(-1199451189), StringResources.ResolveString(-1199451371), items.Count);
                Application.DoEvents();
                this.statusLabel.Text = StringResources.ResolveString(-1199451334);
                Application.DoEvents();
                foreach (var item in items)
                {
                    if (this.progressDialog.UpdateProgress(i, items.Count, StringResources.ResolveString(-1199451219) + item))
                    {

                        break;
                    }
                    try
                    {
                        // This is the same mid-run limit as in the delete branch: the loop stops
                        // before any item that would push clearedCount past 5 when licensed is
                        // false.
                        if (licensed == false && this.clearedCount >= 5)
                        {
                            this.progressDialog.StopDialog();
                            Application.DoEvents();
                            Application.DoEvents();
                            this.statusLabel.Text = StringResources.ResolveString(-1199448774);
                            if (DialogResult.Yes == MessageBox.Show(this, buyFullVersionMessage, StringResources.ResolveString(-1199451413), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk))
                            {
                                string openUrl = ReportPaths.OutputPath;
                                try
                                {
                                    Process.Start(openUrl);
                                }
                                catch
                                {
                                    MessageBox.Show(this, StringResources.ResolveString(-1199451516) + openUrl, StringResources.ResolveString(-1199451564), MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                }
                            }
                            break;
                        }
                        var fName = item;
                        // A zero return from RecycleFiles counts as cleared, the same rule as in
                        // the delete branch.
                        if (DupFinder::ShellFileOperation.RecycleFiles(ref fName, false) == 0)
                        {
                            this.clearedCount++;
                            RemoveRow(item);
                        }
                    }
                    catch
                    {
                    }
                    this.statusLabel.Text = this.clearedCount + StringResources.ResolveString(-1199451203);
                    i++;
                    Application.DoEvents();
                }
            }
            else if (JunkCleaner.Options.DeleteMode == JunkFilesCleaner.JunkDeleteType.MoveToFolder)
            {
                if (JunkCleaner.Options.DeleteMode == JunkFilesCleaner.JunkDeleteType.MoveToFolder)
                {
                    // An empty target folder falls back to a folder under the application's
                    // startup path. If the configured folder cannot be created, the fallback
                    // folder is created and used instead for this clean.
                    if (JunkCleaner.Options.MoveTargetFolder == string.Empty)
                    {
                        JunkCleaner.Options.MoveTargetFolder = Application.StartupPath + StringResources.ResolveString(-1199452728);
                    }
                    if (!Directory.Exists(JunkCleaner.Options.MoveTargetFolder))
                    {
                        try
                        {
                            Directory.CreateDirectory(JunkCleaner.Options.MoveTargetFolder);
                        }
                        catch
                        {
                            JunkCleaner.Options.MoveTargetFolder = Application.StartupPath + StringResources.ResolveString(-1199452728);
                            Directory.CreateDirectory(JunkCleaner.Options.MoveTargetFolder);
                        }
                    }
                }

                this.progressDialog.SetAnimation(ProgressAnimation.FileMove);
                // The progress dialog starts only after the target folder has been resolved or
                // created.
                this.progressDialog.StartWithLines(0, StringResources.ResolveString(-1199451917), StringResources.ResolveString(-1199452018));
                Application.DoEvents();
                this.statusLabel.Text = StringResources.ResolveString(-1199451979);
                Application.DoEvents();
                foreach (var item in items)
                {

                    if (this.progressDialog.UpdateProgress(i, items.Count, StringResources.ResolveString(-1199452051) + item))
                    {
                        break;
                    }
                    try
                    {
                        // The same mid-run limit applies when moving.
                        if (licensed == false && this.clearedCount >= 5)
                        {
                            this.progressDialog.StopDialog();
                            Application.DoEvents();
                            Application.DoEvents();
                            this.statusLabel.Text = StringResources.ResolveString(-1199448774);
                            if (DialogResult.Yes == MessageBox.Show(this, buyFullVersionMessage, StringResources.ResolveString(-1199451413), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk))
                            {
                                string openUrl = ReportPaths.OutputPath;
                                try
                                {
                                    Process.Start(openUrl);
                                }
                                catch
                                {
                                    MessageBox.Show(this, StringResources.ResolveString(-1199451516) + openUrl, StringResources.ResolveString(-1199451564), MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                }
                            }
                            break;
                        }
                        // MoveDirectory is used for every item in this mode, whether the path is a
                        // file or a folder.
                        if (DupFinder::ShellFileOperation.MoveDirectory(item, JunkCleaner.Options.MoveTargetFolder, false, true) == 0)
                        {
                            this.clearedCount++;
                            RemoveRow(item);
                        }
                    }
                    catch
                    {
                    }
                    // In this branch DoEvents runs before the status update, whereas the other two
                    // branches run it after the update.
                    Application.DoEvents();
                    this.statusLabel.Text = this.clearedCount + StringResources.ResolveString(-1199451203);
                    i++;
                }
            }
        }
        finally
        {
            Application.DoEvents();
            // The summary reports clearedCount since the last scan, not just the items cleared in
            // this call.
            MessageBox.Show(this, StringResources.ResolveString(-1199452033) + this.clearedCount + StringResources.ResolveString(-1199452160), StringResources.ResolveString(-1199453422), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            this.statusLabel.Text = StringResources.ResolveString(-1199452033) + this.clearedCount + StringResources.ResolveString(-1199452160);
            this.progressDialog.Dispose();
            this.Enabled = true;
            // Reloading the drives refreshes the sizes and free-space text after files have been
            // removed.
            this.LoadDrives();
            Application.DoEvents();
        }
    }
    /// <summary>
    /// Collects the column 2 paths of the checked rows, in grid order, and passes them to
    /// CleanItems. Every row's column 0 must hold a value that bool.Parse accepts; a null value
    /// throws. When nothing is checked, a message is shown and no clean starts.
    /// </summary>
    private void CleanSelected()
    {
        List<String> items = new List<String>();
        foreach (DataGridViewRow r in fileGrid.Rows)
        {
            DataGridViewCheckBoxCell c = (DataGridViewCheckBoxCell)r.Cells[0];
            if (bool.Parse(c.Value.ToString()) == true)
            {
                DataGridViewTextBoxCell c1 = (DataGridViewTextBoxCell)r.Cells[2];
                items.Add(c1.Value.ToString());
            }
        }

        if (items.Count == 0)
        {
            MessageBox.Show(this, StringResources.ResolveString(-1199452134), StringResources.ResolveString(-1199453422), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            return;
        }
        CleanItems(items);
        UpdateCommandStates();
    }
    /// <summary>
    /// Resets clearedCount, so the unlicensed limit of 5 starts over with each scan. The scan needs
    /// at least one checked drive and at least one checked category, and each check that fails
    /// shows a message and returns before any options are set.
    /// </summary>
    private void StartScan()
    {
        this.clearedCount = 0;
        if (this.driveList.CheckedItems.Count == 0)
        {
            MessageBox.Show(this, StringResources.ResolveString(-1199451678), StringResources.ResolveString(-1199453422), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            return;
        }
        bool anyChecked = false;
        foreach (TreeNode node in scanTree.Nodes[0].Nodes)
        {
            if (node.Checked == true)
            {
                anyChecked = true;
                break;
            }
        }
        if (anyChecked == false)
        {
            MessageBox.Show(this, StringResources.ResolveString(-1199451754), StringResources.ResolveString(-1199453422), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            return;
        }
        // The checked drive names are handed to the scan through Options.IncludedPaths. ScanDialog is
        // modal, and the three lists are cleared only after it closes, so the scan sees the drives
        // while the dialog is open and the next scan starts from empty lists.
        foreach (ListViewItem item in this.driveList.CheckedItems)
        {
            JunkCleaner.Options.IncludedPaths.Add(item.Text);
        }
        new ScanDialog().ShowDialog(this);

        JunkCleaner.Options.FileMasks.Clear();
        JunkCleaner.Options.ExcludedPathParts.Clear();
        JunkCleaner.Options.IncludedPaths.Clear();
        this.UpdateCommandStates();
    }
    /// <summary>
    /// Counts the checked rows and picks one of four states. With no rows, all three commands are
    /// disabled. With rows but none checked, only Select All is enabled. With all rows checked,
    /// Select All is disabled. Any other mix enables all three. For example, 10 rows with 4 checked
    /// enables select, unselect and delete.
    /// </summary>
    private void UpdateCommandStates()
    {
        int totalItems = this.fileGrid.Rows.Count;
        int i = 0;
        foreach (DataGridViewRow r in this.fileGrid.Rows)
        {
            DataGridViewCheckBoxCell c = (DataGridViewCheckBoxCell)r.Cells[0];
            if (bool.Parse(c.Value.ToString()) == true)
            {
                i++;
            }
        }
        // Repaints any cell in edit mode so a check value changed in code shows at once.
        this.fileGrid.RefreshEdit();

        if (totalItems == 0)
        {
            this.selectAllButton.Enabled = this.selectAllMenuItem.Enabled = false;
            this.unselectAllButton.Enabled = this.unselectAllMenuItem.Enabled = false;
            this.deleteSelectedButton.Enabled = this.deleteSelectedMenuItem.Enabled = false;
            return;
        }
        if (i == 0)
        {
            this.selectAllButton.Enabled = this.selectAllMenuItem.Enabled = true;
            this.unselectAllButton.Enabled = this.unselectAllMenuItem.Enabled = false;
            this.deleteSelectedButton.Enabled = this.deleteSelectedMenuItem.Enabled = false;
            return;
        }
        if (totalItems == i)
        {
            this.selectAllButton.Enabled = this.selectAllMenuItem.Enabled = false;
            this.unselectAllButton.Enabled = this.unselectAllMenuItem.Enabled = true;
            this.deleteSelectedButton.Enabled = this.deleteSelectedMenuItem.Enabled = true;
            return;
        }
        this.selectAllButton.Enabled = this.selectAllMenuItem.Enabled = true;
        this.unselectAllButton.Enabled = this.unselectAllMenuItem.Enabled = true;
        this.deleteSelectedButton.Enabled = this.deleteSelectedMenuItem.Enabled = true;
    }
    private void MainForm_Load(object sender, EventArgs e)
    {
        // When the product is unlicensed and the remaining count reported by Prerequisites.rw is
        // zero, the user may open the purchase location, and then the application exits.
        if (!Prerequisites.oe() && Prerequisites.rw() == 0)
        {
            if (DialogResult.Yes == MessageBox.Show(this, StringResources.ResolveString(-1199451717), StringResources.ResolveString(-1199451861), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk))
            {
                string p = ReportPaths.OutputPath;
                try
                {
                    Process.Start(p);
                }
                catch
                {
                    MessageBox.Show(this, StringResources.ResolveString(-1199451516) + p, StringResources.ResolveString(-1199451564), MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
            }
            // Exit is requested, and return stops the rest of Load from running, including
            // LoadDrives and the option-list setup.
            Application.Exit();
            return;
        }
        // Cross-thread checks are switched off before ScanDialog gets a reference to this
        // form, so other threads can write to the grid, tree and status label directly.
        Control.CheckForIllegalCrossThreadCalls = false;
        ScanDialog.MainWindow = this;
        // The status line starts as a resource string followed by the product name.
        this.statusLabel.Text = StringResources.ResolveString(-1199450417) + DupFinder::AppInfo.GetProductName();
        this.LoadDrives();
        // These three lists must exist before StartScan adds drive names to IncludedPaths and clears
        // FileMasks and ExcludedPathParts. Creating them here, after LoadDrives, keeps a scan from
        // starting against null lists.
        JunkCleaner.Options.ExcludedPathParts = new System.Collections.ArrayList();
        JunkCleaner.Options.FileMasks = new System.Collections.ArrayList();
        JunkCleaner.Options.IncludedPaths = new System.Collections.ArrayList();

        this.UpdateCommandStates();
    }
    /// <summary>
    /// The path column changes by half the change in form width, using integer division that
    /// truncates toward zero. For example, widening the form by 200 pixels adds 100 to the 250
    /// starting width. Narrowing it by 3 pixels takes off 1.
    /// </summary>
    private void MainForm_Resize(object sender, EventArgs e)
    {
        this.fileGrid.Columns[2].Width = this.initialColumnWidth + (this.Width - this.initialFormWidth) / 2;
    }
    private void ScanButton_Click(object sender, EventArgs e)
    {
        this.StartScan();
    }
    private void SelectAllButton_Click(object sender, EventArgs e)
    {
        this.SetAllChecked(true);
    }
    private void UnselectAllButton_Click(object sender, EventArgs e)
    {
        this.SetAllChecked(false);
    }
    private void DeleteButton_Click(object sender, EventArgs e)
    {
        this.CleanSelected();
    }
    /// <summary>
    /// Rebuilds Session.Current.mr from the full set of checked drives on every user check change,
    /// rather than adding or removing a single entry. Changes made during LoadDrives are ignored
    /// through loadingDrives.
    /// </summary>
    private void DriveList_ItemChecked(object sender, ItemCheckedEventArgs e)
    {
        if (this.loadingDrives == true)
        {
            return;
        }
        Session.Current.mr.Clear();
        foreach (ListViewItem checkedItem in this.driveList.CheckedItems)
        {
            Session.Current.mr.Add(new DupFinder::SerializableString(checkedItem.Text));
        }

    }
    /// <summary>
    /// Space toggles the check of the selected row. MultiSelect is off, so at most one row is
    /// selected. The read-only check column cannot be toggled by the grid itself.
    /// </summary>
    private void FileGrid_KeyDown(object sender, KeyEventArgs e)
    {
        if (this.fileGrid.SelectedRows.Count <= 0)
        {
            return;
        }
        if (e.KeyCode == Keys.Space)
        {
            bool v = bool.Parse(this.fileGrid.SelectedRows[0].Cells[0].Value.ToString());
            this.fileGrid.SelectedRows[0].Cells[0].Value = !v;
            this.UpdateCommandStates();
        }
    }
    /// <summary>
    /// Opens the selected row's path only when the double-click lands on that same row. A
    /// double-click on the header or an empty area gives a different RowIndex and is ignored.
    /// </summary>
    private void FileGrid_MouseDoubleClick(object sender, MouseEventArgs e)
    {
        if (this.fileGrid.SelectedRows.Count <= 0)
        {
            return;
        }
        var hit = this.fileGrid.HitTest(e.X, e.Y);
        if (hit.RowIndex == this.fileGrid.SelectedRows[0].Index)
        {
            string fileName = this.fileGrid.SelectedRows[0].Cells[2].Value.ToString();
            this.OpenFile(fileName);
        }
    }
    /// <summary>
    /// Any click on a row selects it first. Because MultiSelect is off, SelectedRows[0] is then
    /// that row. A left-click in column 0 toggles its check. A right-click leaves the check as it
    /// is: it enables only the context item that would change the check and attaches the menu. A
    /// click outside the rows detaches the menu, so no menu appears there.
    /// </summary>
    private void FileGrid_MouseDown(object sender, MouseEventArgs e)
    {
        var hit = this.fileGrid.HitTest(e.X, e.Y);
        if (hit.RowIndex != -1)
        {
            DataGridViewRow r = this.fileGrid.Rows[hit.RowIndex];
            r.Selected = true;
            DataGridViewCheckBoxCell c = (DataGridViewCheckBoxCell)this.fileGrid.SelectedRows[0].Cells[0];
            // The value is read before any toggle, so for a right-click the menu reflects the
            // row's current state.
            bool v = bool.Parse(c.Value.ToString());
            if (e.Button == System.Windows.Forms.MouseButtons.Left && hit.ColumnIndex == 0)
            {
                c.Value = !v;
                this.UpdateCommandStates();
            }

            if (e.Button == System.Windows.Forms.MouseButtons.Right)
            {
                if (v == true)
                {
                    this.selectItemMenuItem.Enabled = false;
                    this.unselectItemMenuItem.Enabled = true;
                }
                else
                {
                    this.selectItemMenuItem.Enabled = true;
                    this.unselectItemMenuItem.Enabled = false;
                }
                this.fileGrid.ContextMenuStrip = this.gridContextMenu;
            }
        }
        else
        {
            this.fileGrid.ContextMenuStrip = null;
        }
    }
    private void ExitMenuItem_Click(object sender, EventArgs e)
    {
        this.Close();
    }
    private void ScanMenuItem_Click(object sender, EventArgs e)
    {
        this.StartScan();
    }
    private void SelectAllMenuItem_Click(object sender, EventArgs e)
    {
        this.SetAllChecked(true);
    }
    private void UnselectAllMenuItem_Click(object sender, EventArgs e)
    {
        this.SetAllChecked(false);
    }
    private void DeleteSelectedMenuItem_Click(object sender, EventArgs e)
    {
        CleanSelected();
    }
    /// <summary>
    /// Cleans only the selected row, whether or not it is checked. Because it goes through
    /// CleanItems, the same confirmation, trial notice and limit of 5 apply.
    /// </summary>
    private void DeleteItemMenuItem_Click(object sender, EventArgs e)
    {
        string path = this.fileGrid.SelectedRows[0].Cells[2].Value.ToString();
        List<String> items = new List<string>();
        items.Add(path);
        CleanItems(items);
        UpdateCommandStates();
    }
    /// <summary>
    /// Uses OpenFile, so a failure to open the path is silent.
    /// </summary>
    private void OpenItemMenuItem_Click(object sender, EventArgs e)
    {
        this.OpenFile(this.fileGrid.SelectedRows[0].Cells[2].Value.ToString());
    }
    /// <summary>
    /// Checks the right-clicked row and refreshes the enablement of the toolbar and menu commands.
    /// </summary>
    private void SelectItemMenuItem_Click(object sender, EventArgs e)
    {
        DataGridViewCheckBoxCell c = (DataGridViewCheckBoxCell)this.fileGrid.SelectedRows[0].Cells[0];
        c.Value = true;
        UpdateCommandStates();
    }
    private void UnselectItemMenuItem_Click(object sender, EventArgs e)
    {
        DataGridViewCheckBoxCell c = (DataGridViewCheckBoxCell)this.fileGrid.SelectedRows[0].Cells[0];
        c.Value = false;
        UpdateCommandStates();
    }
    /// <summary>
    /// Unlike OpenFile, any exception here is shown to the user with its message.
    /// </summary>
    private void OpenLocationMenuItem_Click(object sender, EventArgs e)
    {
        try
        {
            String fPath = this.fileGrid.SelectedRows[0].Cells[2].Value.ToString();
            DupFinder::ShellHelper.OpenPath(fPath);
        }
        catch (Exception ex)
        {
            MessageBox.Show(this, ex.Message, StringResources.ResolveString(-1199450403), MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }
    private void AddToSkipMenuItem_Click(object sender, EventArgs e)
    {
        string path = this.fileGrid.SelectedRows[0].Cells[2].Value.ToString();
        // A path that still exists as a file goes to the skip-files list, and a folder goes to the
        // skip-folders list. Duplicates are reported and not added again, and a path that no
        // longer exists is only reported. Session.Save runs after an add, and any failure it raises
        // is ignored.
        if (System.IO.File.Exists(path))
        {
            JunkFilesCleaner.JunkSkipFiles skipFiles = Session.Current.mp;
            if (skipFiles.Contains(path))
            {
                MessageBox.Show(this, StringResources.ResolveString(-1199456238), StringResources.ResolveString(-1199453422), MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            Session.Current.mp.Add(new DupFinder::SerializableText(path));
            MessageBox.Show(this, StringResources.ResolveString(-1199450386), StringResources.ResolveString(-1199453422), MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
        else if (System.IO.Directory.Exists(path))
        {
            if (Session.Current.mo.Contains(path))
            {
                MessageBox.Show(this, StringResources.ResolveString(-1199456147), StringResources.ResolveString(-1199453422), MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            Session.Current.mo.Add(new DupFinder::SerializableText(path));
            MessageBox.Show(this, StringResources.ResolveString(-1199450469), StringResources.ResolveString(-1199453422), MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
        else
        {
            MessageBox.Show(this, StringResources.ResolveString(-1199450543), StringResources.ResolveString(-1199453422), MessageBoxButtons.OK, MessageBoxIcon.Information);
            return;
        }
        try
        {
            Session.Save();
        }
        catch
        {
        }
    }
    private void FileMasksMenuItem_Click(object sender, EventArgs e)
    {
        FileMasksDialog fileMaskDialog = new FileMasksDialog();
        fileMaskDialog.ShowDialog(this);
    }
    private void FileOptionsMenuItem_Click(object sender, EventArgs e)
    {
        FileOptionsDialog fileOptionDialog = new FileOptionsDialog();
        fileOptionDialog.ShowDialog(this);
    }
    private void SkipOptionsMenuItem_Click(object sender, EventArgs e)
    {
        SkipListsDialog skipFileDialog = new SkipListsDialog();
        skipFileDialog.ShowDialog(this);
    }
    /// <summary>
    /// Starts a program found under the application's startup path. Because ErrorDialog is false, a
    /// launch failure arrives as an exception, and the catch block turns it into this form's own
    /// error message.
    /// </summary>
    private void FreeUpMenuItem_Click(object sender, EventArgs e)
    {
        try
        {
            string startupPath = Application.StartupPath;
            System.Diagnostics.ProcessStartInfo startInfo = new System.Diagnostics.ProcessStartInfo(startupPath + StringResources.ResolveString(-1199450622), string.Empty);
            startInfo.CreateNoWindow = false;
            startInfo.ErrorDialog = false;
            startInfo.LoadUserProfile = true;
            System.Diagnostics.Process.Start(startInfo);
        }
        catch (Exception)
        {
            MessageBox.Show(this, StringResources.ResolveString(-1199450588), StringResources.ResolveString(-1199452795), MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }
    /// <summary>
    /// Shows the About dialog modally, owned by this form.
    /// </summary>
    private void AboutMenuItem_Click(object sender, EventArgs e)
    {
        AboutDialog aboutDialog = new AboutDialog();
        aboutDialog.ShowDialog(this);
    }
}
