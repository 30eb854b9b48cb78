Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.StartButton = New System.Windows.Forms.Button
        Me.ContinueButton = New System.Windows.Forms.Button
        Me.StopButton = New System.Windows.Forms.Button
        Me.PauseButton = New System.Windows.Forms.Button
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.ServiceListView = New System.Windows.Forms.ListView
        Me.RefreshButton = New System.Windows.Forms.Button
        Me.OptionDropDownButton = New System.Windows.Forms.ToolStripSplitButton
        Me.RunasOption = New System.Windows.Forms.ToolStripMenuItem
        Me.ConfigOption = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitOption = New System.Windows.Forms.ToolStripButton
        Me.StartToolButton = New System.Windows.Forms.ToolStripButton
        Me.StopToolButton = New System.Windows.Forms.ToolStripButton
        Me.PauseToolButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.FavouriteToolButton = New System.Windows.Forms.ToolStripButton
        Me.ConfigToolButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ModeToolButton = New System.Windows.Forms.ToolStripButton
        Me.ViewToolButton = New System.Windows.Forms.ToolStripButton
        Me.RefreshToolButton = New System.Windows.Forms.ToolStripButton
        Me.HelpToolButton = New System.Windows.Forms.ToolStripSplitButton
        Me.AboutMnu = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.GoWebsite = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Worker = New System.ComponentModel.BackgroundWorker
        Me.TTip = New System.Windows.Forms.Timer(Me.components)
        Me.Name_Col = New System.Windows.Forms.ColumnHeader
        Me.DisplayName_Col = New System.Windows.Forms.ColumnHeader
        Me.ServiceType_Col = New System.Windows.Forms.ColumnHeader
        Me.Status_Col = New System.Windows.Forms.ColumnHeader
        Me.StartType_Col = New System.Windows.Forms.ColumnHeader
        Me.LogOnAs_Col = New System.Windows.Forms.ColumnHeader
        Me.Description_Col = New System.Windows.Forms.ColumnHeader
        Me.PathName_Col = New System.Windows.Forms.ColumnHeader
        Me.Dependent_Col = New System.Windows.Forms.ColumnHeader
        Me.ServiceInfoLabel = New System.Windows.Forms.Label
        Me.ServiceIconPictureBox = New System.Windows.Forms.PictureBox
        Me.InfoStatusLbl = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusLbl = New System.Windows.Forms.ToolStripStatusLabel
        Me.ServiceImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.CMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.StartCMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StopCMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PauseCMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContinueCMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CMenuSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.StartTypeCMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutomaticCMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualCMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CMenuSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.FavouriteCMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WebpageCMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CMenuSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ConfigCMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.CMenuSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolButtonCMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CMenuSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.CMenuSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.CMenu.SuspendLayout()
        CType(Me.ServiceIconPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionDropDownButton, Me.StartToolButton, Me.StopToolButton, Me.PauseToolButton, Me.ToolStripSeparator2, Me.FavouriteToolButton, Me.ConfigToolButton, Me.ToolStripSeparator3, Me.ModeToolButton, Me.ViewToolButton, Me.RefreshToolButton, Me.ToolStripSeparator7, Me.HelpToolButton, Me.GoWebsite, Me.ToolStripSeparator8, Me.AboutToolButton, Me.ToolStripButton1})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(760, 25)
        Me.ToolStrip.TabIndex = 0
        '
        'OptionDropDownButton
        '
        Me.OptionDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RunasOption, Me.ConfigOption, Me.ToolStripSeparator1, Me.ExitOption})
        Me.OptionDropDownButton.Name = "OptionDropDownButton"
        Me.OptionDropDownButton.Text = "Options"
        '
        'RunasOption
        '
        Me.RunasOption.Name = "RunasOption"
        Me.RunasOption.Text = "Run As"
        '
        'ConfigOption
        '
        Me.ConfigOption.Name = "ConfigOption"
        Me.ConfigOption.Text = "Config"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ExitOption
        '
        Me.ExitOption.Name = "ExitOption"
        Me.ExitOption.Text = "Exit"
        AddHandler Me.ExitOption.Click, AddressOf Me.ExitOption_Click
        '
        'StartToolButton
        '
        Me.StartToolButton.Name = "StartToolButton"
        Me.StartToolButton.Text = "Start"
        '
        'StopToolButton
        '
        Me.StopToolButton.Name = "StopToolButton"
        Me.StopToolButton.Text = "Stop"
        '
        'PauseToolButton
        '
        Me.PauseToolButton.Name = "PauseToolButton"
        Me.PauseToolButton.Text = "Pause"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'FavouriteToolButton
        '
        Me.FavouriteToolButton.Name = "FavouriteToolButton"
        Me.FavouriteToolButton.Text = "Favourite"
        '
        'ConfigToolButton
        '
        Me.ConfigToolButton.Name = "ConfigToolButton"
        Me.ConfigToolButton.Text = "Config"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'ModeToolButton
        '
        Me.ModeToolButton.Name = "ModeToolButton"
        Me.ModeToolButton.Text = "Mode"
        '
        'ViewToolButton
        '
        Me.ViewToolButton.Name = "ViewToolButton"
        Me.ViewToolButton.Text = "View"
        '
        'RefreshToolButton
        '
        Me.RefreshToolButton.Name = "RefreshToolButton"
        Me.RefreshToolButton.Text = "Refresh"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'HelpToolButton
        '
        Me.HelpToolButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutMnu, Me.ToolStripMenuItem1})
        Me.HelpToolButton.Name = "HelpToolButton"
        Me.HelpToolButton.Text = "Help"
        '
        'AboutMnu
        '
        Me.AboutMnu.Name = "AboutMnu"
        Me.AboutMnu.Text = "About"
        AddHandler Me.AboutMnu.Click, AddressOf Me.ShowAbout
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "ToolStripMenuItem1"
        '
        'GoWebsite
        '
        Me.GoWebsite.Name = "GoWebsite"
        Me.GoWebsite.Text = "Go Website"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'AboutToolButton
        '
        Me.AboutToolButton.Name = "AboutToolButton"
        Me.AboutToolButton.Text = "About"
        AddHandler Me.AboutToolButton.Click, AddressOf Me.ShowAbout
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InfoStatusLbl, Me.StatusLbl})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 458)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(760, 22)
        Me.StatusStrip.TabIndex = 2
        '
        'InfoStatusLbl
        '
        Me.InfoStatusLbl.Name = "InfoStatusLbl"
        Me.InfoStatusLbl.Spring = True
        Me.InfoStatusLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusLbl
        '
        Me.StatusLbl.Name = "StatusLbl"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.RefreshButton)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ContinueButton)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PauseButton)
        Me.SplitContainer1.Panel2.Controls.Add(Me.StopButton)
        Me.SplitContainer1.Panel2.Controls.Add(Me.StartButton)
        Me.SplitContainer1.Size = New System.Drawing.Size(760, 433)
        Me.SplitContainer1.SplitterDistance = 395
        Me.SplitContainer1.TabIndex = 1
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Panel1.Controls.Add(Me.ServiceListView)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ServiceInfoLabel)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ServiceIconPictureBox)
        Me.SplitContainer2.Size = New System.Drawing.Size(760, 395)
        Me.SplitContainer2.SplitterDistance = 560
        Me.SplitContainer2.TabIndex = 0
        '
        'ServiceListView
        '
        Me.ServiceListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Name_Col, Me.DisplayName_Col, Me.ServiceType_Col, Me.Status_Col, Me.StartType_Col, Me.LogOnAs_Col, Me.Description_Col, Me.PathName_Col, Me.Dependent_Col})
        Me.ServiceListView.ContextMenuStrip = Me.CMenu
        Me.ServiceListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ServiceListView.FullRowSelect = True
        Me.ServiceListView.Name = "ServiceListView"
        Me.ServiceListView.SmallImageList = Me.ServiceImageList
        Me.ServiceListView.TabIndex = 0
        Me.ServiceListView.View = System.Windows.Forms.View.Details
        '
        'Name_Col
        '
        Me.Name_Col.Text = "Name"
        Me.Name_Col.Width = 120
        '
        'DisplayName_Col
        '
        Me.DisplayName_Col.Text = "Display Name"
        Me.DisplayName_Col.Width = 120
        '
        'ServiceType_Col
        '
        Me.ServiceType_Col.Text = "Service Type"
        Me.ServiceType_Col.Width = 120
        '
        'Status_Col
        '
        Me.Status_Col.Text = "Status"
        Me.Status_Col.Width = 120
        '
        'StartType_Col
        '
        Me.StartType_Col.Text = "Start Type"
        Me.StartType_Col.Width = 120
        '
        'LogOnAs_Col
        '
        Me.LogOnAs_Col.Text = "Log On As"
        Me.LogOnAs_Col.Width = 120
        '
        'Description_Col
        '
        Me.Description_Col.Text = "Description"
        Me.Description_Col.Width = 120
        '
        'PathName_Col
        '
        Me.PathName_Col.Text = "Path Name"
        Me.PathName_Col.Width = 120
        '
        'Dependent_Col
        '
        Me.Dependent_Col.Text = "Dependent"
        Me.Dependent_Col.Width = 120
        '
        'ServiceIconPictureBox
        '
        Me.ServiceIconPictureBox.Location = New System.Drawing.Point(8, 8)
        Me.ServiceIconPictureBox.Name = "ServiceIconPictureBox"
        Me.ServiceIconPictureBox.Size = New System.Drawing.Size(32, 32)
        Me.ServiceIconPictureBox.TabStop = False
        '
        'ServiceInfoLabel
        '
        Me.ServiceInfoLabel.Location = New System.Drawing.Point(8, 48)
        Me.ServiceInfoLabel.Name = "ServiceInfoLabel"
        Me.ServiceInfoLabel.Size = New System.Drawing.Size(180, 330)
        Me.ServiceInfoLabel.TabIndex = 1
        '
        'StartButton
        '
        Me.StartButton.Location = New System.Drawing.Point(8, 6)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(75, 23)
        Me.StartButton.TabIndex = 0
        Me.StartButton.Text = "Start"
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'StopButton
        '
        Me.StopButton.Location = New System.Drawing.Point(92, 6)
        Me.StopButton.Name = "StopButton"
        Me.StopButton.Size = New System.Drawing.Size(75, 23)
        Me.StopButton.TabIndex = 1
        Me.StopButton.Text = "Stop"
        Me.StopButton.UseVisualStyleBackColor = True
        '
        'PauseButton
        '
        Me.PauseButton.Location = New System.Drawing.Point(176, 6)
        Me.PauseButton.Name = "PauseButton"
        Me.PauseButton.Size = New System.Drawing.Size(75, 23)
        Me.PauseButton.TabIndex = 2
        Me.PauseButton.Text = "Pause"
        Me.PauseButton.UseVisualStyleBackColor = True
        '
        'ContinueButton
        '
        Me.ContinueButton.Location = New System.Drawing.Point(260, 6)
        Me.ContinueButton.Name = "ContinueButton"
        Me.ContinueButton.Size = New System.Drawing.Size(75, 23)
        Me.ContinueButton.TabIndex = 3
        Me.ContinueButton.Text = "Continue"
        Me.ContinueButton.UseVisualStyleBackColor = True
        '
        'RefreshButton
        '
        Me.RefreshButton.Location = New System.Drawing.Point(344, 6)
        Me.RefreshButton.Name = "RefreshButton"
        Me.RefreshButton.Size = New System.Drawing.Size(75, 23)
        Me.RefreshButton.TabIndex = 4
        Me.RefreshButton.Text = "Refresh"
        Me.RefreshButton.UseVisualStyleBackColor = True
        '
        'CMenu
        '
        Me.CMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartCMenuItem, Me.StopCMenuItem, Me.PauseCMenuItem, Me.ContinueCMenuItem, Me.CMenuSeparator1, Me.StartTypeCMenuItem, Me.CMenuSeparator2, Me.FavouriteCMenuItem, Me.WebpageCMenuItem, Me.CMenuSeparator3, Me.ConfigCMenuItem, Me.ToolStripMenuItem2, Me.CMenuSeparator4, Me.AboutToolButtonCMenuItem, Me.CMenuSeparator5, Me.ToolStripMenuItem7, Me.CMenuSeparator6})
        Me.CMenu.Name = "CMenu"
        '
        'StartCMenuItem
        '
        Me.StartCMenuItem.Name = "StartCMenuItem"
        Me.StartCMenuItem.Text = "Start"
        '
        'StopCMenuItem
        '
        Me.StopCMenuItem.Name = "StopCMenuItem"
        Me.StopCMenuItem.Text = "Stop"
        '
        'PauseCMenuItem
        '
        Me.PauseCMenuItem.Name = "PauseCMenuItem"
        Me.PauseCMenuItem.Text = "Pause"
        '
        'ContinueCMenuItem
        '
        Me.ContinueCMenuItem.Name = "ContinueCMenuItem"
        Me.ContinueCMenuItem.Text = "Continue"
        '
        'CMenuSeparator1
        '
        Me.CMenuSeparator1.Name = "CMenuSeparator1"
        '
        'StartTypeCMenuItem
        '
        Me.StartTypeCMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AutomaticCMenuItem, Me.ManualCMenuItem})
        Me.StartTypeCMenuItem.Name = "StartTypeCMenuItem"
        Me.StartTypeCMenuItem.Text = "Start Type"
        '
        'AutomaticCMenuItem
        '
        Me.AutomaticCMenuItem.Name = "AutomaticCMenuItem"
        Me.AutomaticCMenuItem.Text = "Automatic"
        '
        'ManualCMenuItem
        '
        Me.ManualCMenuItem.Name = "ManualCMenuItem"
        Me.ManualCMenuItem.Text = "Manual"
        '
        'CMenuSeparator2
        '
        Me.CMenuSeparator2.Name = "CMenuSeparator2"
        '
        'FavouriteCMenuItem
        '
        Me.FavouriteCMenuItem.Name = "FavouriteCMenuItem"
        Me.FavouriteCMenuItem.Text = "Favourite"
        '
        'WebpageCMenuItem
        '
        Me.WebpageCMenuItem.Name = "WebpageCMenuItem"
        Me.WebpageCMenuItem.Text = "Webpage"
        '
        'CMenuSeparator3
        '
        Me.CMenuSeparator3.Name = "CMenuSeparator3"
        '
        'ConfigCMenuItem
        '
        Me.ConfigCMenuItem.Name = "ConfigCMenuItem"
        Me.ConfigCMenuItem.Text = "Config"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Text = "ToolStripMenuItem2"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Text = "ToolStripMenuItem3"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Text = "ToolStripMenuItem4"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Text = "ToolStripMenuItem5"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Text = "ToolStripMenuItem6"
        '
        'CMenuSeparator4
        '
        Me.CMenuSeparator4.Name = "CMenuSeparator4"
        '
        'AboutToolButtonCMenuItem
        '
        Me.AboutToolButtonCMenuItem.Name = "AboutToolButtonCMenuItem"
        Me.AboutToolButtonCMenuItem.Text = "About Tool Button"
        AddHandler Me.AboutToolButtonCMenuItem.Click, AddressOf Me.ShowAbout
        '
        'CMenuSeparator5
        '
        Me.CMenuSeparator5.Name = "CMenuSeparator5"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Text = "ToolStripMenuItem7"
        '
        'CMenuSeparator6
        '
        Me.CMenuSeparator6.Name = "CMenuSeparator6"
        '
        'ServiceImageList
        '
        Me.ServiceImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ServiceImageList.ImageSize = New System.Drawing.Size(16, 16)
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 480)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.ToolStrip)
        Me.Name = "MainForm"
        Me.Text = "MainForm"
        CType(Me.ServiceIconPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.StatusStrip.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.CMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private ToolStrip As System.Windows.Forms.ToolStrip
    Private StatusStrip As System.Windows.Forms.StatusStrip
    Private SplitContainer1 As System.Windows.Forms.SplitContainer
    Private StartButton As System.Windows.Forms.Button
    Private ContinueButton As System.Windows.Forms.Button
    Private StopButton As System.Windows.Forms.Button
    Private PauseButton As System.Windows.Forms.Button
    Private SplitContainer2 As System.Windows.Forms.SplitContainer
    Private ServiceListView As System.Windows.Forms.ListView
    Private RefreshButton As System.Windows.Forms.Button
    Private OptionDropDownButton As System.Windows.Forms.ToolStripSplitButton
    Private RunasOption As System.Windows.Forms.ToolStripMenuItem
    Private ConfigOption As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private ExitOption As System.Windows.Forms.ToolStripButton
    Private StartToolButton As System.Windows.Forms.ToolStripButton
    Private StopToolButton As System.Windows.Forms.ToolStripButton
    Private PauseToolButton As System.Windows.Forms.ToolStripButton
    Private ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private FavouriteToolButton As System.Windows.Forms.ToolStripButton
    Private ConfigToolButton As System.Windows.Forms.ToolStripButton
    Private ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private ModeToolButton As System.Windows.Forms.ToolStripButton
    Private ViewToolButton As System.Windows.Forms.ToolStripButton
    Private RefreshToolButton As System.Windows.Forms.ToolStripButton
    Private HelpToolButton As System.Windows.Forms.ToolStripSplitButton
    Private AboutMnu As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Private GoWebsite As System.Windows.Forms.ToolStripButton
    Private ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Private AboutToolButton As System.Windows.Forms.ToolStripButton
    Private ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private Worker As System.ComponentModel.BackgroundWorker
    Private TTip As System.Windows.Forms.Timer
    Private Name_Col As System.Windows.Forms.ColumnHeader
    Private DisplayName_Col As System.Windows.Forms.ColumnHeader
    Private ServiceType_Col As System.Windows.Forms.ColumnHeader
    Private Status_Col As System.Windows.Forms.ColumnHeader
    Private StartType_Col As System.Windows.Forms.ColumnHeader
    Private LogOnAs_Col As System.Windows.Forms.ColumnHeader
    Private Description_Col As System.Windows.Forms.ColumnHeader
    Private PathName_Col As System.Windows.Forms.ColumnHeader
    Private Dependent_Col As System.Windows.Forms.ColumnHeader
    Private ServiceInfoLabel As System.Windows.Forms.Label
    Private ServiceIconPictureBox As System.Windows.Forms.PictureBox
    Private InfoStatusLbl As System.Windows.Forms.ToolStripStatusLabel
    Private StatusLbl As System.Windows.Forms.ToolStripStatusLabel
    Private ServiceImageList As System.Windows.Forms.ImageList
    Private CMenu As System.Windows.Forms.ContextMenuStrip
    Private StartCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private StopCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private PauseCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ContinueCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private CMenuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private StartTypeCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private AutomaticCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ManualCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private CMenuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private FavouriteCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WebpageCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private CMenuSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private ConfigCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Private CMenuSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private AboutToolButtonCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private CMenuSeparator5 As System.Windows.Forms.ToolStripSeparator
    Private ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Private CMenuSeparator6 As System.Windows.Forms.ToolStripSeparator
    Private ToolStripButton1 As System.Windows.Forms.ToolStripButton
End Class
