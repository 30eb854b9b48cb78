Partial Public NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.pnlToolStrip = New System.Windows.Forms.Panel
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.btnIcons = New System.Windows.Forms.Button
        Me.btnInstaller = New System.Windows.Forms.Button
        Me.btnOS_Updater = New System.Windows.Forms.Button
        Me.btnApplications = New System.Windows.Forms.Button
        Me.btnThemes = New System.Windows.Forms.Button
        Me.pnlStatus = New System.Windows.Forms.Panel
        Me.lblApplicationStatus = New System.Windows.Forms.Label
        Me.pnlLeft.SuspendLayout()
        Me.pnlStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlToolStrip
        '
        Me.pnlToolStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.pnlToolStrip.Name = ResourceStrings.GetString(450603470)
        Me.pnlToolStrip.Size = New System.Drawing.Size(705, 26)
        Me.pnlToolStrip.TabIndex = 0
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.btnIcons)
        Me.pnlLeft.Controls.Add(Me.btnInstaller)
        Me.pnlLeft.Controls.Add(Me.btnOS_Updater)
        Me.pnlLeft.Controls.Add(Me.btnApplications)
        Me.pnlLeft.Controls.Add(Me.btnThemes)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 26)
        Me.pnlLeft.Name = ResourceStrings.GetString(450603481)
        Me.pnlLeft.Size = New System.Drawing.Size(163, 405)
        Me.pnlLeft.TabIndex = 1
        '
        'btnIcons
        '
        Me.btnIcons.Location = New System.Drawing.Point(21, 265)
        Me.btnIcons.Name = ResourceStrings.GetString(450603476)
        Me.btnIcons.Size = New System.Drawing.Size(124, 23)
        Me.btnIcons.TabIndex = 4
        Me.btnIcons.Text = ResourceStrings.GetString(450603583)
        Me.btnIcons.UseVisualStyleBackColor = True
        AddHandler Me.btnIcons.Click, AddressOf Me.IconShortcutShow
        '
        'btnInstaller
        '
        Me.btnInstaller.Location = New System.Drawing.Point(21, 216)
        Me.btnInstaller.Name = ResourceStrings.GetString(450603532)
        Me.btnInstaller.Size = New System.Drawing.Size(124, 23)
        Me.btnInstaller.TabIndex = 3
        Me.btnInstaller.Text = ResourceStrings.GetString(450603540)
        Me.btnInstaller.UseVisualStyleBackColor = True
        AddHandler Me.btnInstaller.Click, AddressOf Me.InstallerShow
        '
        'btnOS_Updater
        '
        Me.btnOS_Updater.Location = New System.Drawing.Point(21, 166)
        Me.btnOS_Updater.Name = ResourceStrings.GetString(450603646)
        Me.btnOS_Updater.Size = New System.Drawing.Size(124, 23)
        Me.btnOS_Updater.TabIndex = 2
        Me.btnOS_Updater.Text = ResourceStrings.GetString(450603591)
        Me.btnOS_Updater.UseVisualStyleBackColor = True
        AddHandler Me.btnOS_Updater.Click, AddressOf Me.OS_Updates_Show
        '
        'btnApplications
        '
        Me.btnApplications.Location = New System.Drawing.Point(21, 117)
        Me.btnApplications.Name = ResourceStrings.GetString(450603690)
        Me.btnApplications.Size = New System.Drawing.Size(124, 23)
        Me.btnApplications.TabIndex = 1
        Me.btnApplications.Text = ResourceStrings.GetString(450603709)
        Me.btnApplications.UseVisualStyleBackColor = True
        AddHandler Me.btnApplications.Click, AddressOf Me.AppsShow
        '
        'btnThemes
        '
        Me.btnThemes.Location = New System.Drawing.Point(21, 70)
        Me.btnThemes.Name = ResourceStrings.GetString(450603650)
        Me.btnThemes.Size = New System.Drawing.Size(124, 23)
        Me.btnThemes.TabIndex = 0
        Me.btnThemes.Text = ResourceStrings.GetString(450603670)
        Me.btnThemes.UseVisualStyleBackColor = True
        AddHandler Me.btnThemes.Click, AddressOf Me.OnThemesShow
        '
        'pnlStatus
        '
        Me.pnlStatus.Controls.Add(Me.lblApplicationStatus)
        Me.pnlStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlStatus.Location = New System.Drawing.Point(163, 408)
        Me.pnlStatus.Name = ResourceStrings.GetString(450603748)
        Me.pnlStatus.Size = New System.Drawing.Size(542, 23)
        Me.pnlStatus.TabIndex = 2
        '
        'lblApplicationStatus
        '
        Me.lblApplicationStatus.AutoSize = True
        Me.lblApplicationStatus.Location = New System.Drawing.Point(5, 6)
        Me.lblApplicationStatus.Name = ResourceStrings.GetString(450603767)
        Me.lblApplicationStatus.Size = New System.Drawing.Size(47, 13)
        Me.lblApplicationStatus.TabIndex = 0
        Me.lblApplicationStatus.Text = ResourceStrings.GetString(450603767)
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(705, 431)
        Me.Controls.Add(Me.pnlStatus)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.pnlToolStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(ResourceStrings.GetString(450603712)), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MaximizeBox = False
        Me.Name = ResourceStrings.GetString(450603735)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ResourceStrings.GetString(450603809)
        AddHandler Me.Load, AddressOf Me.MainForm_Load
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlStatus.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Private pnlToolStrip As System.Windows.Forms.Panel
    Private pnlLeft As System.Windows.Forms.Panel
    Private pnlStatus As System.Windows.Forms.Panel
    Private btnIcons As System.Windows.Forms.Button
    Private btnInstaller As System.Windows.Forms.Button
    Private btnOS_Updater As System.Windows.Forms.Button
    Private btnApplications As System.Windows.Forms.Button
    Private btnThemes As System.Windows.Forms.Button
    Private lblApplicationStatus As System.Windows.Forms.Label
End Class
