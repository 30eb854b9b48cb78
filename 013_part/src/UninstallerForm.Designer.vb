Partial Class UninstallerForm
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UninstallerForm))
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me._statusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.tsbUninstall = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.tsbSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbAdd = New System.Windows.Forms.ToolStripButton()
        Me.tsbOptions = New System.Windows.Forms.ToolStripSplitButton()
        Me.ExpertPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeginnerPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbHelp = New System.Windows.Forms.ToolStripButton()
        Me.tsbSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbRestore = New System.Windows.Forms.ToolStripButton()
        Me.tsbbackup = New System.Windows.Forms.ToolStripButton()
        Me.tsbSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbRefresh = New System.Windows.Forms.ToolStripButton()
        Me.tsbSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbExit = New System.Windows.Forms.ToolStripButton()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.lblLoading = New System.Windows.Forms.LinkLabel()
        Me.gbSearch = New System.Windows.Forms.GroupBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.llLoad = New System.Windows.Forms.LinkLabel()
        Me.gbHidden = New System.Windows.Forms.GroupBox()
        Me.chkHideMicrosoftUpdate = New System.Windows.Forms.CheckBox()
        Me.chkHideSystemComponents = New System.Windows.Forms.CheckBox()
        Me.gbName = New System.Windows.Forms.GroupBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblPublisher = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblPreviews = New System.Windows.Forms.LinkLabel()
        Me.tools = New System.Windows.Forms.GroupBox()
        Me.lblInstallRegistry = New System.Windows.Forms.LinkLabel()
        Me.lblRestoreRegistry = New System.Windows.Forms.LinkLabel()
        Me._itemList = New System.Windows.Forms.ListView()
        Me.ClmName = New System.Windows.Forms.ColumnHeader()
        Me.ClmSize = New System.Windows.Forms.ColumnHeader()
        Me.ClmDate = New System.Windows.Forms.ColumnHeader()
        Me.ClmFileName = New System.Windows.Forms.ColumnHeader()
        Me.ClmEditor = New System.Windows.Forms.ColumnHeader()
        Me.ClmCatregory = New System.Windows.Forms.ColumnHeader()
        Me.ClmProperties = New System.Windows.Forms.ColumnHeader()
        Me.popMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UninstallToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShortCutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._largeImages = New System.Windows.Forms.ImageList(Me.components)
        Me.ilsmall = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonAdd = New System.Windows.Forms.Button()
        Me.TmrStart = New System.Windows.Forms.Timer(Me.components)
        Me.sfdReg = New System.Windows.Forms.SaveFileDialog()
        Me.opfReg = New System.Windows.Forms.OpenFileDialog()
        Me.StatusStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.gbSearch.SuspendLayout()
        Me.gbHidden.SuspendLayout()
        Me.gbName.SuspendLayout()
        Me.tools.SuspendLayout()
        Me.popMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._statusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 541)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(774, 22)
        Me.StatusStrip.TabIndex = 0
        Me.StatusStrip.Text = "StatusStrip"
        '
        '_statusLabel
        '
        Me._statusLabel.Name = "_statusLabel"
        Me._statusLabel.Size = New System.Drawing.Size(52, 17)
        Me._statusLabel.Text = "Message"
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbUninstall, Me.tsbDelete, Me.tsbSeparator1, Me.tsbAdd, Me.tsbOptions, Me.tsbHelp, Me.tsbSeparator2, Me.tsbRestore, Me.tsbbackup, Me.tsbSeparator3, Me.tsbRefresh, Me.tsbSeparator4, Me.tsbExit})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(774, 25)
        Me.ToolStrip.TabIndex = 1
        Me.ToolStrip.Text = "ToolStrip"
        '
        'tsbUninstall
        '
        Me.tsbUninstall.Image = CType(resources.GetObject("tsbUninstall.Image"), System.Drawing.Image)
        Me.tsbUninstall.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUninstall.Name = "tsbUninstall"
        Me.tsbUninstall.Size = New System.Drawing.Size(73, 22)
        Me.tsbUninstall.Text = "Uninstall"
        '
        'tsbDelete
        '
        Me.tsbDelete.Image = CType(resources.GetObject("tsbDelete.Image"), System.Drawing.Image)
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(62, 22)
        Me.tsbDelete.Text = "Delete"
        '
        'tsbSeparator1
        '
        Me.tsbSeparator1.Name = "tsbSeparator1"
        Me.tsbSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbAdd
        '
        Me.tsbAdd.Image = CType(resources.GetObject("tsbAdd.Image"), System.Drawing.Image)
        Me.tsbAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAdd.Name = "tsbAdd"
        Me.tsbAdd.Size = New System.Drawing.Size(62, 22)
        Me.tsbAdd.Text = "GetApp"
        '
        'tsbOptions
        '
        Me.tsbOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExpertPreviewToolStripMenuItem, Me.DetailsToolStripMenuItem, Me.BeginnerPreviewToolStripMenuItem})
        Me.tsbOptions.Image = CType(resources.GetObject("tsbOptions.Image"), System.Drawing.Image)
        Me.tsbOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOptions.Name = "tsbOptions"
        Me.tsbOptions.Size = New System.Drawing.Size(64, 22)
        Me.tsbOptions.Text = "Options"
        '
        'ExpertPreviewToolStripMenuItem
        '
        Me.ExpertPreviewToolStripMenuItem.Checked = True
        Me.ExpertPreviewToolStripMenuItem.Name = "ExpertPreviewToolStripMenuItem"
        Me.ExpertPreviewToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExpertPreviewToolStripMenuItem.Text = "Expert Preview"
        '
        'DetailsToolStripMenuItem
        '
        Me.DetailsToolStripMenuItem.Name = "DetailsToolStripMenuItem"
        Me.DetailsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DetailsToolStripMenuItem.Text = "Details"
        '
        'BeginnerPreviewToolStripMenuItem
        '
        Me.BeginnerPreviewToolStripMenuItem.Name = "BeginnerPreviewToolStripMenuItem"
        Me.BeginnerPreviewToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.BeginnerPreviewToolStripMenuItem.Text = "Preview"
        '
        'tsbHelp
        '
        Me.tsbHelp.Image = CType(resources.GetObject("tsbHelp.Image"), System.Drawing.Image)
        Me.tsbHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbHelp.Name = "tsbHelp"
        Me.tsbHelp.Size = New System.Drawing.Size(66, 22)
        Me.tsbHelp.Text = "Update"
        '
        'tsbSeparator2
        '
        Me.tsbSeparator2.Name = "tsbSeparator2"
        Me.tsbSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbRestore
        '
        Me.tsbRestore.Image = CType(resources.GetObject("tsbRestore.Image"), System.Drawing.Image)
        Me.tsbRestore.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRestore.Name = "tsbRestore"
        Me.tsbRestore.Size = New System.Drawing.Size(111, 22)
        Me.tsbRestore.Text = "Restore Regs"
        '
        'tsbbackup
        '
        Me.tsbbackup.Image = CType(resources.GetObject("tsbbackup.Image"), System.Drawing.Image)
        Me.tsbbackup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbbackup.Name = "tsbbackup"
        Me.tsbbackup.Size = New System.Drawing.Size(111, 22)
        Me.tsbbackup.Text = "Backup Regs"
        '
        'tsbSeparator3
        '
        Me.tsbSeparator3.Name = "tsbSeparator3"
        Me.tsbSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsbRefresh
        '
        Me.tsbRefresh.Image = CType(resources.GetObject("tsbRefresh.Image"), System.Drawing.Image)
        Me.tsbRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRefresh.Name = "tsbRefresh"
        Me.tsbRefresh.Size = New System.Drawing.Size(60, 22)
        Me.tsbRefresh.Text = "Refresh"
        '
        'tsbSeparator4
        '
        Me.tsbSeparator4.Name = "tsbSeparator4"
        Me.tsbSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tsbExit
        '
        Me.tsbExit.Image = CType(resources.GetObject("tsbExit.Image"), System.Drawing.Image)
        Me.tsbExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExit.Name = "tsbExit"
        Me.tsbExit.Size = New System.Drawing.Size(45, 22)
        Me.tsbExit.Text = "Exit"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblLoading)
        Me.SplitContainer2.Panel1.Controls.Add(Me.gbSearch)
        Me.SplitContainer2.Panel1.Controls.Add(Me.gbHidden)
        Me.SplitContainer2.Panel1.Controls.Add(Me.gbName)
        Me.SplitContainer2.Panel1.Controls.Add(Me.tools)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me._itemList)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ButtonAdd)
        Me.SplitContainer2.Size = New System.Drawing.Size(774, 516)
        Me.SplitContainer2.SplitterDistance = 217
        Me.SplitContainer2.TabIndex = 2
        '
        'lblLoading
        '
        Me.lblLoading.AutoSize = True
        Me.lblLoading.Location = New System.Drawing.Point(11, 362)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(155, 13)
        Me.lblLoading.TabIndex = 6
        Me.lblLoading.TabStop = True
        Me.lblLoading.Text = "Refresh list with application"
        '
        'gbSearch
        '
        Me.gbSearch.Controls.Add(Me.txtSearch)
        Me.gbSearch.Controls.Add(Me.llLoad)
        Me.gbSearch.Location = New System.Drawing.Point(11, 267)
        Me.gbSearch.Name = "gbSearch"
        Me.gbSearch.Size = New System.Drawing.Size(200, 77)
        Me.gbSearch.TabIndex = 3
        Me.gbSearch.TabStop = False
        Me.gbSearch.Text = "Search App"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(15, 19)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(163, 20)
        Me.txtSearch.TabIndex = 0
        '
        'llLoad
        '
        Me.llLoad.AutoSize = True
        Me.llLoad.Location = New System.Drawing.Point(12, 51)
        Me.llLoad.Name = "llLoad"
        Me.llLoad.Size = New System.Drawing.Size(27, 13)
        Me.llLoad.TabIndex = 3
        Me.llLoad.TabStop = True
        Me.llLoad.Text = "Find"
        '
        'gbHidden
        '
        Me.gbHidden.Controls.Add(Me.chkHideMicrosoftUpdate)
        Me.gbHidden.Controls.Add(Me.chkHideSystemComponents)
        Me.gbHidden.Location = New System.Drawing.Point(11, 184)
        Me.gbHidden.Name = "gbHidden"
        Me.gbHidden.Size = New System.Drawing.Size(200, 77)
        Me.gbHidden.TabIndex = 2
        Me.gbHidden.TabStop = False
        Me.gbHidden.Text = "Options"
        '
        'chkHideMicrosoftUpdate
        '
        Me.chkHideMicrosoftUpdate.AutoSize = True
        Me.chkHideMicrosoftUpdate.Location = New System.Drawing.Point(15, 50)
        Me.chkHideMicrosoftUpdate.Name = "chkHideMicrosoftUpdate"
        Me.chkHideMicrosoftUpdate.Size = New System.Drawing.Size(163, 17)
        Me.chkHideMicrosoftUpdate.TabIndex = 1
        Me.chkHideMicrosoftUpdate.Text = "Show Microsoft Type Updates"
        Me.chkHideMicrosoftUpdate.UseVisualStyleBackColor = True
        '
        'chkHideSystemComponents
        '
        Me.chkHideSystemComponents.AutoSize = True
        Me.chkHideSystemComponents.Location = New System.Drawing.Point(15, 24)
        Me.chkHideSystemComponents.Name = "chkHideSystemComponents"
        Me.chkHideSystemComponents.Size = New System.Drawing.Size(157, 17)
        Me.chkHideSystemComponents.TabIndex = 0
        Me.chkHideSystemComponents.Text = "Show System Components"
        Me.chkHideSystemComponents.UseVisualStyleBackColor = True
        '
        'gbName
        '
        Me.gbName.Controls.Add(Me.lblDate)
        Me.gbName.Controls.Add(Me.lblPublisher)
        Me.gbName.Controls.Add(Me.lblName)
        Me.gbName.Controls.Add(Me.lblPreviews)
        Me.gbName.Location = New System.Drawing.Point(11, 78)
        Me.gbName.Name = "gbName"
        Me.gbName.Size = New System.Drawing.Size(200, 90)
        Me.gbName.TabIndex = 1
        Me.gbName.TabStop = False
        Me.gbName.Text = "Selected"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(12, 16)
        Me.lblDate.Name = "Label2"
        Me.lblDate.Size = New System.Drawing.Size(38, 13)
        Me.lblDate.TabIndex = 1
        Me.lblDate.Text = "Name"
        '
        'lblPublisher
        '
        Me.lblPublisher.AutoSize = True
        Me.lblPublisher.Location = New System.Drawing.Point(12, 32)
        Me.lblPublisher.Name = "Label4"
        Me.lblPublisher.Size = New System.Drawing.Size(30, 13)
        Me.lblPublisher.TabIndex = 1
        Me.lblPublisher.Text = "State"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(12, 49)
        Me.lblName.Name = "Label6"
        Me.lblName.Size = New System.Drawing.Size(33, 13)
        Me.lblName.TabIndex = 3
        Me.lblName.Text = "Info"
        '
        'lblPreviews
        '
        Me.lblPreviews.AutoSize = True
        Me.lblPreviews.Enabled = False
        Me.lblPreviews.Location = New System.Drawing.Point(12, 67)
        Me.lblPreviews.Name = "lblPreviews"
        Me.lblPreviews.Size = New System.Drawing.Size(39, 13)
        Me.lblPreviews.TabIndex = 2
        Me.lblPreviews.TabStop = True
        Me.lblPreviews.Text = "Delete"
        '
        'tools
        '
        Me.tools.Controls.Add(Me.lblInstallRegistry)
        Me.tools.Controls.Add(Me.lblRestoreRegistry)
        Me.tools.Location = New System.Drawing.Point(11, 12)
        Me.tools.Name = "tools"
        Me.tools.Size = New System.Drawing.Size(200, 60)
        Me.tools.TabIndex = 0
        Me.tools.TabStop = False
        Me.tools.Text = "Tools"
        '
        'lblInstallRegistry
        '
        Me.lblInstallRegistry.AutoSize = True
        Me.lblInstallRegistry.Location = New System.Drawing.Point(12, 37)
        Me.lblInstallRegistry.Name = "lblInstallRegistry"
        Me.lblInstallRegistry.Size = New System.Drawing.Size(120, 13)
        Me.lblInstallRegistry.TabIndex = 1
        Me.lblInstallRegistry.TabStop = True
        Me.lblInstallRegistry.Text = "Save Registry"
        '
        'lblRestoreRegistry
        '
        Me.lblRestoreRegistry.AutoSize = True
        Me.lblRestoreRegistry.Location = New System.Drawing.Point(12, 16)
        Me.lblRestoreRegistry.Name = "lblRestoreRegistry"
        Me.lblRestoreRegistry.Size = New System.Drawing.Size(88, 13)
        Me.lblRestoreRegistry.TabIndex = 0
        Me.lblRestoreRegistry.TabStop = True
        Me.lblRestoreRegistry.Text = "Restore Regs"
        '
        '_itemList
        '
        Me._itemList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ClmName, Me.ClmSize, Me.ClmDate, Me.ClmFileName, Me.ClmEditor, Me.ClmCatregory, Me.ClmProperties})
        Me._itemList.ContextMenuStrip = Me.popMenu
        Me._itemList.Dock = System.Windows.Forms.DockStyle.Fill
        Me._itemList.FullRowSelect = True
        Me._itemList.LargeImageList = Me._largeImages
        Me._itemList.Location = New System.Drawing.Point(0, 23)
        Me._itemList.Name = "_itemList"
        Me._itemList.Size = New System.Drawing.Size(551, 491)
        Me._itemList.SmallImageList = Me.ilsmall
        Me._itemList.TabIndex = 2
        Me._itemList.UseCompatibleStateImageBehavior = False
        '
        'ClmName
        '
        Me.ClmName.Text = "Name"
        Me.ClmName.Width = 300
        '
        'ClmSize
        '
        Me.ClmSize.Text = "Size"
        Me.ClmSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ClmSize.Width = 75
        '
        'ClmDate
        '
        Me.ClmDate.Text = "Date"
        '
        'ClmFileName
        '
        Me.ClmFileName.Text = "File Name"
        '
        'ClmEditor
        '
        Me.ClmEditor.Text = "Editor"
        '
        'ClmCatregory
        '
        Me.ClmCatregory.Text = "Category"
        '
        'ClmProperties
        '
        Me.ClmProperties.Text = "Properties"
        '
        'popMenu
        '
        Me.popMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem, Me.UninstallToolStripMenuItem, Me.ToolStripSeparator10, Me.ShortCutToolStripMenuItem, Me.ImageFileToolStripMenuItem, Me.ToolStripSeparator11, Me.ExportToolStripMenuItem, Me.RefreshToolStripMenuItem, Me.ToolStripSeparator12, Me.CloseToolStripMenuItem})
        Me.popMenu.Name = "popMenu"
        Me.popMenu.Size = New System.Drawing.Size(159, 176)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'UninstallToolStripMenuItem
        '
        Me.UninstallToolStripMenuItem.Name = "UninstallToolStripMenuItem"
        Me.UninstallToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.UninstallToolStripMenuItem.Text = "Uninstall"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(155, 6)
        '
        'ShortCutToolStripMenuItem
        '
        Me.ShortCutToolStripMenuItem.Name = "ShortCutToolStripMenuItem"
        Me.ShortCutToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.ShortCutToolStripMenuItem.Text = "Short Cut"
        '
        'ImageFileToolStripMenuItem
        '
        Me.ImageFileToolStripMenuItem.Name = "ImageFileToolStripMenuItem"
        Me.ImageFileToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.ImageFileToolStripMenuItem.Text = "File Properties"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(155, 6)
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.ExportToolStripMenuItem.Text = "Export"
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(155, 6)
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.CloseToolStripMenuItem.Text = "Exit"
        '
        '_largeImages
        '
        Me._largeImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me._largeImages.ImageSize = New System.Drawing.Size(32, 32)
        Me._largeImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'ilsmall
        '
        Me.ilsmall.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilsmall.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilsmall.TransparentColor = System.Drawing.Color.Transparent
        '
        'ButtonAdd
        '
        Me.ButtonAdd.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonAdd.Enabled = False
        Me.ButtonAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonAdd.Location = New System.Drawing.Point(0, 0)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(551, 23)
        Me.ButtonAdd.TabIndex = 1
        Me.ButtonAdd.UseVisualStyleBackColor = True
        '
        'TmrStart
        '
        '
        'sfdReg
        '
        '
        'opfReg
        '
        '
        'UninstallerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(774, 563)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Name = "UninstallerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Smart Uninstaller 8.2"
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.gbSearch.ResumeLayout(False)
        Me.gbSearch.PerformLayout()
        Me.gbHidden.ResumeLayout(False)
        Me.gbHidden.PerformLayout()
        Me.gbName.ResumeLayout(False)
        Me.gbName.PerformLayout()
        Me.tools.ResumeLayout(False)
        Me.tools.PerformLayout()
        Me.popMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Private WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Private WithEvents tsbUninstall As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsbAdd As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbOptions As System.Windows.Forms.ToolStripSplitButton
    Private WithEvents ExpertPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents DetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents BeginnerPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsbHelp As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsbRestore As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbbackup As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsbExit As System.Windows.Forms.ToolStripButton
    Private WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Private WithEvents gbSearch As System.Windows.Forms.GroupBox
    Private WithEvents gbHidden As System.Windows.Forms.GroupBox
    Private WithEvents gbName As System.Windows.Forms.GroupBox
    Private WithEvents tools As System.Windows.Forms.GroupBox
    Private WithEvents txtSearch As System.Windows.Forms.TextBox
    Private WithEvents llLoad As System.Windows.Forms.LinkLabel
    Private WithEvents chkHideMicrosoftUpdate As System.Windows.Forms.CheckBox
    Private WithEvents chkHideSystemComponents As System.Windows.Forms.CheckBox
    Private WithEvents lblPreviews As System.Windows.Forms.LinkLabel
    Private WithEvents lblInstallRegistry As System.Windows.Forms.LinkLabel
    Private WithEvents lblRestoreRegistry As System.Windows.Forms.LinkLabel
    Private WithEvents lblLoading As System.Windows.Forms.LinkLabel
    Private WithEvents lblDate As System.Windows.Forms.Label
    Private WithEvents lblPublisher As System.Windows.Forms.Label
    Private WithEvents lblName As System.Windows.Forms.Label
    Private WithEvents TmrStart As System.Windows.Forms.Timer
    Private WithEvents sfdReg As System.Windows.Forms.SaveFileDialog
    Private WithEvents opfReg As System.Windows.Forms.OpenFileDialog
    Private WithEvents ilsmall As System.Windows.Forms.ImageList
    Private WithEvents ButtonAdd As System.Windows.Forms.Button
    Private WithEvents ClmName As System.Windows.Forms.ColumnHeader
    Private WithEvents ClmSize As System.Windows.Forms.ColumnHeader
    Private WithEvents ClmDate As System.Windows.Forms.ColumnHeader
    Private WithEvents ClmFileName As System.Windows.Forms.ColumnHeader
    Private WithEvents ClmEditor As System.Windows.Forms.ColumnHeader
    Private WithEvents ClmCatregory As System.Windows.Forms.ColumnHeader
#Disable Warning BC41999 ' No se generó documentación básica de Visual Basic IntelliSense para este elemento público. Agregue un comentario "'''" antes de sus palabras clave de declaración.
    Public WithEvents _itemList As System.Windows.Forms.ListView
#Enable Warning BC41999 ' No se generó documentación básica de Visual Basic IntelliSense para este elemento público. Agregue un comentario "'''" antes de sus palabras clave de declaración.
#Disable Warning BC41999 ' No se generó documentación básica de Visual Basic IntelliSense para este elemento público. Agregue un comentario "'''" antes de sus palabras clave de declaración.
    Public WithEvents _largeImages As System.Windows.Forms.ImageList
#Enable Warning BC41999 ' No se generó documentación básica de Visual Basic IntelliSense para este elemento público. Agregue un comentario "'''" antes de sus palabras clave de declaración.
#Disable Warning BC41999 ' No se generó documentación básica de Visual Basic IntelliSense para este elemento público. Agregue un comentario "'''" antes de sus palabras clave de declaración.
    Public WithEvents _statusLabel As System.Windows.Forms.ToolStripStatusLabel
#Enable Warning BC41999 ' No se generó documentación básica de Visual Basic IntelliSense para este elemento público. Agregue un comentario "'''" antes de sus palabras clave de declaración.
    Private WithEvents popMenu As System.Windows.Forms.ContextMenuStrip
    Private WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents UninstallToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ShortCutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ImageFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ClmProperties As System.Windows.Forms.ColumnHeader
    Private WithEvents tsbRefresh As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbSeparator3 As System.Windows.Forms.ToolStripSeparator

End Class
