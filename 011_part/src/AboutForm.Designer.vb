Partial Class AboutForm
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
        Me.AboutLbl = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LicenseLbl = New System.Windows.Forms.RichTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TechSupportLink = New System.Windows.Forms.LinkLabel()
        Me.WebpageLink = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.OK_Btn = New System.Windows.Forms.Button()
        Me.AppIconPictureBox = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.AppIconPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AboutLbl
        '
        Me.AboutLbl.AutoSize = True
        Me.AboutLbl.Location = New System.Drawing.Point(106, 16)
        Me.AboutLbl.Name = "AboutLbl"
        Me.AboutLbl.Size = New System.Drawing.Size(88, 13)
        Me.AboutLbl.TabIndex = 6
        Me.AboutLbl.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(102, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(177, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(90, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(211, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LicenseLbl)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(42, 68)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(304, 62)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'LicenseLbl
        '
        Me.LicenseLbl.BackColor = System.Drawing.SystemColors.Control
        Me.LicenseLbl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LicenseLbl.Location = New System.Drawing.Point(6, 32)
        Me.LicenseLbl.Name = "LicenseLbl"
        Me.LicenseLbl.ReadOnly = True
        Me.LicenseLbl.Size = New System.Drawing.Size(292, 24)
        Me.LicenseLbl.TabIndex = 11
        Me.LicenseLbl.Text = "Unregistered"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(62, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(178, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TechSupportLink)
        Me.GroupBox2.Controls.Add(Me.WebpageLink)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(42, 139)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(304, 65)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = ""
        '
        'TechSupportLink
        '
        Me.TechSupportLink.AutoSize = True
        Me.TechSupportLink.Location = New System.Drawing.Point(114, 38)
        Me.TechSupportLink.Name = "TechSupportLink"
        Me.TechSupportLink.Size = New System.Drawing.Size(107, 13)
        Me.TechSupportLink.TabIndex = 6
        Me.TechSupportLink.TabStop = True
        Me.TechSupportLink.Text = ""
        AddHandler Me.TechSupportLink.LinkClicked, AddressOf Me.TechSupportLink_LinkClicked
        '
        'WebpageLink
        '
        Me.WebpageLink.AutoSize = True
        Me.WebpageLink.Location = New System.Drawing.Point(114, 19)
        Me.WebpageLink.Name = "WebpageLink"
        Me.WebpageLink.Size = New System.Drawing.Size(119, 13)
        Me.WebpageLink.TabIndex = 5
        Me.WebpageLink.TabStop = True
        Me.WebpageLink.Text = ""
        AddHandler Me.WebpageLink.LinkClicked, AddressOf Me.WebpageLink_LinkClicked
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = ""
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = ""
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OK_Btn
        '
        Me.OK_Btn.Location = New System.Drawing.Point(322, 11)
        Me.OK_Btn.Name = "OK_Btn"
        Me.OK_Btn.Size = New System.Drawing.Size(58, 23)
        Me.OK_Btn.TabIndex = 12
        Me.OK_Btn.Text = ""
        Me.OK_Btn.UseVisualStyleBackColor = True
        AddHandler Me.OK_Btn.Click, AddressOf Me.OK_Btn_Click
        '
        'AppIconPictureBox
        '
        Me.AppIconPictureBox.Location = New System.Drawing.Point(11, 6)
        Me.AppIconPictureBox.Name = "AppIconPictureBox"
        Me.AppIconPictureBox.Size = New System.Drawing.Size(44, 37)
        Me.AppIconPictureBox.TabIndex = 13
        Me.AppIconPictureBox.TabStop = False
        '
        'AboutForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(391, 221)
        Me.Controls.Add(Me.AppIconPictureBox)
        Me.Controls.Add(Me.OK_Btn)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.AboutLbl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AboutForm"
        AddHandler Me.Load, AddressOf Me.AboutForm_Load
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.AppIconPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private AboutLbl As System.Windows.Forms.Label
    Private Label2 As System.Windows.Forms.Label
    Private Label3 As System.Windows.Forms.Label
    Private GroupBox1 As System.Windows.Forms.GroupBox
    Private Label4 As System.Windows.Forms.Label
    Private GroupBox2 As System.Windows.Forms.GroupBox
    Private TechSupportLink As System.Windows.Forms.LinkLabel
    Private WebpageLink As System.Windows.Forms.LinkLabel
    Private Label5 As System.Windows.Forms.Label
    Private Label6 As System.Windows.Forms.Label
    Private OK_Btn As System.Windows.Forms.Button
    Private LicenseLbl As System.Windows.Forms.RichTextBox
    Private AppIconPictureBox As System.Windows.Forms.PictureBox
End Class
