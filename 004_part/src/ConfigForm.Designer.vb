Partial Public NotInheritable Class ConfigForm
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
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lvThemesList = New System.Windows.Forms.ListView
        Me.GroupConfiguration = New System.Windows.Forms.GroupBox
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTrackBarValue = New System.Windows.Forms.Label
        Me.lblCurrentDeviceVolume = New System.Windows.Forms.Label
        Me.lblMute = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.numVolume = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.numBalance = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnSet = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupConfiguration.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(12, 9)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Text = "lblDescription"
        Me.lblDescription.TabIndex = 0
        '
        'lvThemesList
        '
        Me.lvThemesList.Location = New System.Drawing.Point(12, 28)
        Me.lvThemesList.Size = New System.Drawing.Size(240, 305)
        Me.lvThemesList.LargeImageList = Me.ImageList1
        Me.lvThemesList.SmallImageList = Me.ImageList2
        Me.lvThemesList.Name = "lvThemesList"
        Me.lvThemesList.TabIndex = 1
        '
        'GroupConfiguration
        '
        Me.GroupConfiguration.Controls.Add(Me.lblMute)
        Me.GroupConfiguration.Controls.Add(Me.lblCurrentDeviceVolume)
        Me.GroupConfiguration.Controls.Add(Me.lblTrackBarValue)
        Me.GroupConfiguration.Controls.Add(Me.Label1)
        Me.GroupConfiguration.Controls.Add(Me.TrackBar1)
        Me.GroupConfiguration.Location = New System.Drawing.Point(262, 28)
        Me.GroupConfiguration.Size = New System.Drawing.Size(246, 140)
        Me.GroupConfiguration.Name = "GroupConfiguration"
        Me.GroupConfiguration.Text = "GroupConfiguration"
        Me.GroupConfiguration.TabIndex = 2
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(6, 19)
        Me.TrackBar1.Size = New System.Drawing.Size(234, 45)
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Label1"
        Me.Label1.TabIndex = 1
        '
        'lblTrackBarValue
        '
        Me.lblTrackBarValue.AutoSize = True
        Me.lblTrackBarValue.Location = New System.Drawing.Point(130, 70)
        Me.lblTrackBarValue.Name = "lblTrackBarValue"
        Me.lblTrackBarValue.Text = "lblTrackBarValue"
        Me.lblTrackBarValue.TabIndex = 2
        '
        'lblCurrentDeviceVolume
        '
        Me.lblCurrentDeviceVolume.AutoSize = True
        Me.lblCurrentDeviceVolume.Location = New System.Drawing.Point(6, 95)
        Me.lblCurrentDeviceVolume.Name = "lblCurrentDeviceVolume"
        Me.lblCurrentDeviceVolume.Text = "lblCurrentDeviceVolume"
        Me.lblCurrentDeviceVolume.TabIndex = 3
        '
        'lblMute
        '
        Me.lblMute.AutoSize = True
        Me.lblMute.Location = New System.Drawing.Point(6, 115)
        Me.lblMute.Name = "lblMute"
        Me.lblMute.Text = "lblMute"
        Me.lblMute.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnRefresh)
        Me.GroupBox1.Controls.Add(Me.btnSet)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.numBalance)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.numVolume)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(262, 174)
        Me.GroupBox1.Size = New System.Drawing.Size(246, 159)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = "GroupBox1"
        Me.GroupBox1.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Label3"
        Me.Label3.TabIndex = 0
        '
        'numVolume
        '
        Me.numVolume.Location = New System.Drawing.Point(100, 20)
        Me.numVolume.Size = New System.Drawing.Size(80, 20)
        Me.numVolume.Name = "numVolume"
        Me.numVolume.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Label4"
        Me.Label4.TabIndex = 2
        '
        'numBalance
        '
        Me.numBalance.Location = New System.Drawing.Point(100, 46)
        Me.numBalance.Size = New System.Drawing.Size(80, 20)
        Me.numBalance.Name = "numBalance"
        Me.numBalance.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Label5"
        Me.Label5.TabIndex = 4
        '
        'btnSet
        '
        Me.btnSet.Location = New System.Drawing.Point(6, 120)
        Me.btnSet.Size = New System.Drawing.Size(75, 23)
        Me.btnSet.UseVisualStyleBackColor = True
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Text = "btnSet"
        Me.btnSet.TabIndex = 5
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(87, 120)
        Me.btnRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnRefresh.UseVisualStyleBackColor = True
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Text = "btnRefresh"
        Me.btnRefresh.TabIndex = 6
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(32, 32)
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        '
        'ConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 345)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupConfiguration)
        Me.Controls.Add(Me.lvThemesList)
        Me.Controls.Add(Me.lblDescription)
        Me.Name = "ConfigForm"
        Me.Text = "ConfigForm"
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numVolume, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numBalance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupConfiguration.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Private lblDescription As System.Windows.Forms.Label
    Private lvThemesList As System.Windows.Forms.ListView
    Private GroupConfiguration As System.Windows.Forms.GroupBox
    Private TrackBar1 As System.Windows.Forms.TrackBar
    Private Label1 As System.Windows.Forms.Label
    Private lblCurrentDeviceVolume As System.Windows.Forms.Label
    Private lblMute As System.Windows.Forms.Label
    Private GroupBox1 As System.Windows.Forms.GroupBox
    Private Label3 As System.Windows.Forms.Label
    Private Label4 As System.Windows.Forms.Label
    Private Label5 As System.Windows.Forms.Label
    Private numBalance As System.Windows.Forms.NumericUpDown
    Private numVolume As System.Windows.Forms.NumericUpDown
    Private btnSet As System.Windows.Forms.Button
    Private btnRefresh As System.Windows.Forms.Button
    Private lblTrackBarValue As System.Windows.Forms.Label
    Private ImageList1 As System.Windows.Forms.ImageList
    Private ImageList2 As System.Windows.Forms.ImageList
End Class
