Partial Public NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ' Visual elements
    Private components As System.ComponentModel.IContainer
    Private statusStrip As System.Windows.Forms.StatusStrip
    Private menuStrip As System.Windows.Forms.MenuStrip
    Private toolStrip As System.Windows.Forms.ToolStrip
    Private statusLabel As System.Windows.Forms.ToolStripStatusLabel
    Private fileMenu As System.Windows.Forms.ToolStripMenuItem
    Private toolsMenu As System.Windows.Forms.ToolStripMenuItem
    Private backupMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private searchMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private fixCheckedMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private exportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private checkAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private uncheckAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private helpMenu As System.Windows.Forms.ToolStripMenuItem
    Private aboutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private restoreMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolsSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private splitContainer As System.Windows.Forms.SplitContainer
    Public PageTree As System.Windows.Forms.TreeView
    Private fileSeparator As System.Windows.Forms.ToolStripSeparator
    Private exitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolsSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public EntryList As System.Windows.Forms.ListView
    Private resultsHeader As System.Windows.Forms.Button
    Private searchButton As System.Windows.Forms.ToolStripButton
    Private fixCheckedButton As System.Windows.Forms.ToolStripButton
    Private backupButton As System.Windows.Forms.ToolStripButton
    Private restoreButton As System.Windows.Forms.ToolStripButton
    Private checkAllButton As System.Windows.Forms.ToolStripButton
    Private uncheckAllButton As System.Windows.Forms.ToolStripButton
    Private toolSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private toolSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private entryMenu As System.Windows.Forms.ContextMenuStrip
    Private detailsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private fixSelectedMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private entrySeparator1 As System.Windows.Forms.ToolStripSeparator
    Private checkSelectedMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private uncheckSelectedMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private entrySeparator2 As System.Windows.Forms.ToolStripSeparator
    Private launchToolMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private helpSeparator As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Disposes resources
    ''' </summary>
    ''' <param name="disposing">Disposing condition</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Initializes the visual components
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.statusStrip = New System.Windows.Forms.StatusStrip
        Me.statusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.menuStrip = New System.Windows.Forms.MenuStrip
        Me.fileMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.backupMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.restoreMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.fileSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.exitMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolsMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.searchMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.fixCheckedMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolsSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.checkAllMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.uncheckAllMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolsSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.exportMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.helpMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.aboutMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStrip = New System.Windows.Forms.ToolStrip
        Me.searchButton = New System.Windows.Forms.ToolStripButton
        Me.fixCheckedButton = New System.Windows.Forms.ToolStripButton
        Me.toolSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.backupButton = New System.Windows.Forms.ToolStripButton
        Me.restoreButton = New System.Windows.Forms.ToolStripButton
        Me.toolSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.checkAllButton = New System.Windows.Forms.ToolStripButton
        Me.uncheckAllButton = New System.Windows.Forms.ToolStripButton
        Me.splitContainer = New System.Windows.Forms.SplitContainer
        Me.PageTree = New System.Windows.Forms.TreeView
        Me.EntryList = New System.Windows.Forms.ListView
        Me.resultsHeader = New System.Windows.Forms.Button
        Me.entryMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.fixSelectedMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.entrySeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.checkSelectedMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.uncheckSelectedMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.entrySeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.detailsMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.launchToolMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.helpSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.statusStrip.SuspendLayout()
        Me.menuStrip.SuspendLayout()
        Me.toolStrip.SuspendLayout()
        Me.splitContainer.Panel1.SuspendLayout()
        Me.splitContainer.Panel2.SuspendLayout()
        Me.splitContainer.SuspendLayout()
        Me.entryMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'statusStrip
        '
        Me.statusStrip.BackColor = System.Drawing.SystemColors.Control
        Me.statusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusLabel})
        Me.statusStrip.Location = New System.Drawing.Point(0, 548)
        Me.statusStrip.Name = ResourceStrings.GetString(1497094726)
        Me.statusStrip.Size = New System.Drawing.Size(909, 22)
        Me.statusStrip.TabIndex = 3
        Me.statusStrip.Text = ResourceStrings.GetString(1497093563)
        '
        'statusLabel
        '
        Me.statusLabel.Name = ResourceStrings.GetString(1497093538)
        Me.statusLabel.Size = New System.Drawing.Size(118, 17)
        Me.statusLabel.Text = ResourceStrings.GetString(1497093538)
        '
        'menuStrip
        '
        Me.menuStrip.BackColor = System.Drawing.SystemColors.Control
        Me.menuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.fileMenu, Me.toolsMenu, Me.helpMenu})
        Me.menuStrip.Location = New System.Drawing.Point(0, 0)
        Me.menuStrip.Name = ResourceStrings.GetString(1497093534)
        Me.menuStrip.Size = New System.Drawing.Size(909, 24)
        Me.menuStrip.TabIndex = 4
        Me.menuStrip.Text = ResourceStrings.GetString(1497093534)
        '
        'fileMenu
        '
        Me.fileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.backupMenuItem, Me.restoreMenuItem, Me.fileSeparator, Me.exitMenuItem})
        Me.fileMenu.Name = ResourceStrings.GetString(1497093617)
        Me.fileMenu.Size = New System.Drawing.Size(37, 20)
        Me.fileMenu.Text = ResourceStrings.GetString(1497093631)
        '
        'backupMenuItem
        '
        Me.backupMenuItem.Name = ResourceStrings.GetString(1497093611)
        Me.backupMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.backupMenuItem.Text = ResourceStrings.GetString(1497093571)
        AddHandler Me.backupMenuItem.Click, New System.EventHandler(AddressOf Me.BackupMenuItem_Click)
        '
        'restoreMenuItem
        '
        Me.restoreMenuItem.Name = ResourceStrings.GetString(1497093432)
        Me.restoreMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.restoreMenuItem.Text = ResourceStrings.GetString(1497093395)
        AddHandler Me.restoreMenuItem.Click, New System.EventHandler(AddressOf Me.RestoreMenuItem_Click)
        '
        'fileSeparator
        '
        Me.fileSeparator.Name = ResourceStrings.GetString(1497093387)
        Me.fileSeparator.Size = New System.Drawing.Size(152, 6)
        '
        'exitMenuItem
        '
        Me.exitMenuItem.Name = ResourceStrings.GetString(1497093477)
        Me.exitMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.exitMenuItem.Text = ResourceStrings.GetString(1497093459)
        AddHandler Me.exitMenuItem.Click, New System.EventHandler(AddressOf Me.ExitMenuItem_Click)
        '
        'toolsMenu
        '
        Me.toolsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.searchMenuItem, Me.fixCheckedMenuItem, Me.toolsSeparator1, Me.checkAllMenuItem, Me.uncheckAllMenuItem, Me.toolsSeparator2, Me.exportMenuItem})
        Me.toolsMenu.Name = ResourceStrings.GetString(1497093471)
        Me.toolsMenu.Size = New System.Drawing.Size(59, 20)
        Me.toolsMenu.Text = ResourceStrings.GetString(1497093297)
        '
        'searchMenuItem
        '
        Me.searchMenuItem.Name = ResourceStrings.GetString(1497093310)
        Me.searchMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.searchMenuItem.Text = ResourceStrings.GetString(1497093268)
        AddHandler Me.searchMenuItem.Click, New System.EventHandler(AddressOf Me.SearchMenuItem_Click)
        '
        'fixCheckedMenuItem
        '
        Me.fixCheckedMenuItem.Name = ResourceStrings.GetString(1497093375)
        Me.fixCheckedMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.fixCheckedMenuItem.Text = ResourceStrings.GetString(1497093336)
        AddHandler Me.fixCheckedMenuItem.Click, New System.EventHandler(AddressOf Me.FixCheckedMenuItem_Click)
        '
        'toolsSeparator1
        '
        Me.toolsSeparator1.Name = ResourceStrings.GetString(1497093180)
        Me.toolsSeparator1.Size = New System.Drawing.Size(232, 6)
        '
        'checkAllMenuItem
        '
        Me.checkAllMenuItem.Name = ResourceStrings.GetString(1497093142)
        Me.checkAllMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.checkAllMenuItem.Text = ResourceStrings.GetString(1497093233)
        AddHandler Me.checkAllMenuItem.Click, New System.EventHandler(AddressOf Me.CheckAllMenuItem_Click)
        '
        'uncheckAllMenuItem
        '
        Me.uncheckAllMenuItem.Name = ResourceStrings.GetString(1497093203)
        Me.uncheckAllMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.uncheckAllMenuItem.Text = ResourceStrings.GetString(1497093196)
        AddHandler Me.uncheckAllMenuItem.Click, New System.EventHandler(AddressOf Me.UncheckAllMenuItem_Click)
        '
        'toolsSeparator2
        '
        Me.toolsSeparator2.Name = ResourceStrings.GetString(1497094032)
        Me.toolsSeparator2.Size = New System.Drawing.Size(232, 6)
        '
        'exportMenuItem
        '
        Me.exportMenuItem.Name = ResourceStrings.GetString(1497094026)
        Me.exportMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.exportMenuItem.Text = ResourceStrings.GetString(1497094142)
        AddHandler Me.exportMenuItem.Click, New System.EventHandler(AddressOf Me.ExportMenuItem_Click)
        '
        'helpMenu
        '
        Me.helpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.launchToolMenuItem, Me.helpSeparator, Me.aboutMenuItem})
        Me.helpMenu.Name = ResourceStrings.GetString(1497094099)
        Me.helpMenu.Size = New System.Drawing.Size(44, 20)
        Me.helpMenu.Text = ResourceStrings.GetString(1497094080)
        '
        'aboutMenuItem
        '
        Me.aboutMenuItem.Name = ResourceStrings.GetString(1497094092)
        Me.aboutMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.aboutMenuItem.Text = ResourceStrings.GetString(1497093949)
        AddHandler Me.aboutMenuItem.Click, New System.EventHandler(AddressOf Me.AboutMenuItem_Click)
        '
        'toolStrip
        '
        Me.toolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.searchButton, Me.fixCheckedButton, Me.toolSeparator1, Me.backupButton, Me.restoreButton, Me.toolSeparator2, Me.checkAllButton, Me.uncheckAllButton})
        Me.toolStrip.Location = New System.Drawing.Point(0, 24)
        Me.toolStrip.Name = ResourceStrings.GetString(1497093915)
        Me.toolStrip.Size = New System.Drawing.Size(909, 25)
        Me.toolStrip.TabIndex = 5
        Me.toolStrip.Text = ResourceStrings.GetString(1497093915)
        '
        'searchButton
        '
        Me.searchButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.searchButton.Name = ResourceStrings.GetString(1497093898)
        Me.searchButton.Size = New System.Drawing.Size(172, 22)
        Me.searchButton.Text = ResourceStrings.GetString(1497094008)
        AddHandler Me.searchButton.Click, New System.EventHandler(AddressOf Me.SearchButton_Click)
        '
        'fixCheckedButton
        '
        Me.fixCheckedButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.fixCheckedButton.Name = ResourceStrings.GetString(1497093952)
        Me.fixCheckedButton.Size = New System.Drawing.Size(147, 22)
        Me.fixCheckedButton.Text = ResourceStrings.GetString(1497093816)
        AddHandler Me.fixCheckedButton.Click, New System.EventHandler(AddressOf Me.FixCheckedButton_Click)
        '
        'toolSeparator1
        '
        Me.toolSeparator1.Name = ResourceStrings.GetString(1497093789)
        Me.toolSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'backupButton
        '
        Me.backupButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.backupButton.Name = ResourceStrings.GetString(1497093879)
        Me.backupButton.Size = New System.Drawing.Size(92, 22)
        Me.backupButton.Text = ResourceStrings.GetString(1497093871)
        AddHandler Me.backupButton.Click, New System.EventHandler(AddressOf Me.BackupButton_Click)
        '
        'restoreButton
        '
        Me.restoreButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.restoreButton.Name = ResourceStrings.GetString(1497093829)
        Me.restoreButton.Size = New System.Drawing.Size(92, 22)
        Me.restoreButton.Text = ResourceStrings.GetString(1497093692)
        AddHandler Me.restoreButton.Click, New System.EventHandler(AddressOf Me.RestoreButton_Click)
        '
        'toolSeparator2
        '
        Me.toolSeparator2.Name = ResourceStrings.GetString(1497093653)
        Me.toolSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'checkAllButton
        '
        Me.checkAllButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.checkAllButton.Name = ResourceStrings.GetString(1497093647)
        Me.checkAllButton.Size = New System.Drawing.Size(133, 22)
        Me.checkAllButton.Text = ResourceStrings.GetString(1497093736)
        AddHandler Me.checkAllButton.Click, New System.EventHandler(AddressOf Me.CheckAllButton_Click)
        '
        'uncheckAllButton
        '
        Me.uncheckAllButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uncheckAllButton.Name = ResourceStrings.GetString(1497093707)
        Me.uncheckAllButton.Size = New System.Drawing.Size(146, 22)
        Me.uncheckAllButton.Text = ResourceStrings.GetString(1497092518)
        AddHandler Me.uncheckAllButton.Click, New System.EventHandler(AddressOf Me.UncheckAllButton_Click)
        '
        'splitContainer
        '
        Me.splitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainer.Location = New System.Drawing.Point(0, 49)
        Me.splitContainer.Name = ResourceStrings.GetString(1497092491)
        '
        'splitContainer.Panel1
        '
        Me.splitContainer.Panel1.Controls.Add(Me.PageTree)
        '
        'splitContainer.Panel2
        '
        Me.splitContainer.Panel2.Controls.Add(Me.EntryList)
        Me.splitContainer.Panel2.Controls.Add(Me.resultsHeader)
        Me.splitContainer.Size = New System.Drawing.Size(909, 499)
        Me.splitContainer.SplitterDistance = 303
        Me.splitContainer.TabIndex = 6
        '
        'PageTree
        '
        Me.PageTree.BackColor = System.Drawing.SystemColors.HighlightText
        Me.PageTree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PageTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PageTree.Location = New System.Drawing.Point(0, 0)
        Me.PageTree.Name = ResourceStrings.GetString(1497092577)
        Me.PageTree.Size = New System.Drawing.Size(303, 499)
        Me.PageTree.TabIndex = 4
        '
        'EntryList
        '
        Me.EntryList.AllowColumnReorder = True
        Me.EntryList.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.EntryList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EntryList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EntryList.FullRowSelect = True
        Me.EntryList.GridLines = True
        Me.EntryList.HideSelection = False
        Me.EntryList.Location = New System.Drawing.Point(0, 22)
        Me.EntryList.MultiSelect = False
        Me.EntryList.Name = ResourceStrings.GetString(1497092584)
        Me.EntryList.Size = New System.Drawing.Size(602, 477)
        Me.EntryList.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.EntryList.TabIndex = 8
        Me.EntryList.UseCompatibleStateImageBehavior = False
        Me.EntryList.View = System.Windows.Forms.View.List
        AddHandler Me.EntryList.MouseClick, New System.Windows.Forms.MouseEventHandler(AddressOf Me.EntryList_MouseClick)
        '
        'resultsHeader
        '
        Me.resultsHeader.BackColor = System.Drawing.SystemColors.Control
        Me.resultsHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.resultsHeader.Enabled = False
        Me.resultsHeader.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.resultsHeader.Location = New System.Drawing.Point(0, 0)
        Me.resultsHeader.Name = ResourceStrings.GetString(1497092563)
        Me.resultsHeader.Size = New System.Drawing.Size(602, 22)
        Me.resultsHeader.TabIndex = 6
        Me.resultsHeader.Text = ResourceStrings.GetString(1497092545)
        Me.resultsHeader.UseMnemonic = False
        Me.resultsHeader.UseVisualStyleBackColor = False
        '
        'entryMenu
        '
        Me.entryMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.fixSelectedMenuItem, Me.entrySeparator1, Me.checkSelectedMenuItem, Me.uncheckSelectedMenuItem, Me.entrySeparator2, Me.detailsMenuItem})
        Me.entryMenu.Name = ResourceStrings.GetString(1497092402)
        Me.entryMenu.Size = New System.Drawing.Size(189, 104)
        '
        'fixSelectedMenuItem
        '
        Me.fixSelectedMenuItem.Name = ResourceStrings.GetString(1497092394)
        Me.fixSelectedMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.fixSelectedMenuItem.Text = ResourceStrings.GetString(1497092359)
        AddHandler Me.fixSelectedMenuItem.Click, New System.EventHandler(AddressOf Me.FixSelectedMenuItem_Click)
        '
        'entrySeparator1
        '
        Me.entrySeparator1.Name = ResourceStrings.GetString(1497092477)
        Me.entrySeparator1.Size = New System.Drawing.Size(185, 6)
        '
        'checkSelectedMenuItem
        '
        Me.checkSelectedMenuItem.Name = ResourceStrings.GetString(1497092439)
        Me.checkSelectedMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.checkSelectedMenuItem.Text = ResourceStrings.GetString(1497092277)
        AddHandler Me.checkSelectedMenuItem.Click, New System.EventHandler(AddressOf Me.CheckSelectedMenuItem_Click)
        '
        'uncheckSelectedMenuItem
        '
        Me.uncheckSelectedMenuItem.Name = ResourceStrings.GetString(1497092269)
        Me.uncheckSelectedMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.uncheckSelectedMenuItem.Text = ResourceStrings.GetString(1497092237)
        AddHandler Me.uncheckSelectedMenuItem.Click, New System.EventHandler(AddressOf Me.UncheckSelectedMenuItem_Click)
        '
        'entrySeparator2
        '
        Me.entrySeparator2.Name = ResourceStrings.GetString(1497092327)
        Me.entrySeparator2.Size = New System.Drawing.Size(185, 6)
        '
        'detailsMenuItem
        '
        Me.detailsMenuItem.Name = ResourceStrings.GetString(1497092289)
        Me.detailsMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.detailsMenuItem.Text = ResourceStrings.GetString(1497092131)
        AddHandler Me.detailsMenuItem.Click, New System.EventHandler(AddressOf Me.DetailsMenuItem_Click)
        '
        'launchToolMenuItem
        '
        Me.launchToolMenuItem.Name = ResourceStrings.GetString(1497092097)
        Me.launchToolMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.launchToolMenuItem.Text = ResourceStrings.GetString(1497092210)
        AddHandler Me.launchToolMenuItem.Click, New System.EventHandler(AddressOf Me.LaunchToolMenuItem_Click)
        '
        'helpSeparator
        '
        Me.helpSeparator.Name = ResourceStrings.GetString(1497092194)
        Me.helpSeparator.Size = New System.Drawing.Size(192, 6)
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(909, 570)
        Me.Controls.Add(Me.splitContainer)
        Me.Controls.Add(Me.toolStrip)
        Me.Controls.Add(Me.statusStrip)
        Me.Controls.Add(Me.menuStrip)
        Me.MainMenuStrip = Me.menuStrip
        Me.Name = ResourceStrings.GetString(1497092188)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ResourceStrings.GetString(1497092188)
        AddHandler Me.Load, New System.EventHandler(AddressOf Me.MainForm_Load)
        Me.statusStrip.ResumeLayout(False)
        Me.statusStrip.PerformLayout()
        Me.menuStrip.ResumeLayout(False)
        Me.menuStrip.PerformLayout()
        Me.toolStrip.ResumeLayout(False)
        Me.toolStrip.PerformLayout()
        Me.splitContainer.Panel1.ResumeLayout(False)
        Me.splitContainer.Panel2.ResumeLayout(False)
        Me.splitContainer.ResumeLayout(False)
        Me.entryMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
