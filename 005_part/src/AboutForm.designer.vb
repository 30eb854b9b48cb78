Partial Public NotInheritable Class AboutForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutForm))
        Me.lblAbout = New System.Windows.Forms.Label()
        Me.pbIEMLogo = New System.Windows.Forms.PictureBox()
        Me.tbAbout = New System.Windows.Forms.TextBox()
        Me.btnAboutOK = New System.Windows.Forms.Button()
        CType(Me.pbIEMLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAbout
        '
        Me.lblAbout.AutoSize = True
        Me.lblAbout.Location = New System.Drawing.Point(56, 25)
        Me.lblAbout.Name = ""
        Me.lblAbout.Size = New System.Drawing.Size(180, 13)
        Me.lblAbout.TabIndex = 0
        Me.lblAbout.Text = ""
        '
        'pbIEMLogo
        '
        Me.pbIEMLogo.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.pbIEMLogo.Location = New System.Drawing.Point(12, 15)
        Me.pbIEMLogo.Name = ""
        Me.pbIEMLogo.Size = New System.Drawing.Size(32, 32)
        Me.pbIEMLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbIEMLogo.TabIndex = 1
        Me.pbIEMLogo.TabStop = False
        '
        'tbAbout
        '
        Me.tbAbout.Location = New System.Drawing.Point(12, 66)
        Me.tbAbout.Multiline = True
        Me.tbAbout.Name = ""
        Me.tbAbout.Size = New System.Drawing.Size(429, 242)
        Me.tbAbout.TabIndex = 2
        '
        'btnAboutOK
        '
        Me.btnAboutOK.Location = New System.Drawing.Point(366, 315)
        Me.btnAboutOK.Name = ""
        Me.btnAboutOK.Size = New System.Drawing.Size(75, 23)
        Me.btnAboutOK.TabIndex = 3
        Me.btnAboutOK.Text = ""
        Me.btnAboutOK.UseVisualStyleBackColor = True
        AddHandler Me.btnAboutOK.Click, AddressOf Me.btnAboutOK_Click
        '
        'AboutForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(453, 345)
        Me.Controls.Add(Me.btnAboutOK)
        Me.Controls.Add(Me.tbAbout)
        Me.Controls.Add(Me.pbIEMLogo)
        Me.Controls.Add(Me.lblAbout)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = ""
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        AddHandler Me.Load, AddressOf Me.AboutForm_Load
        CType(Me.pbIEMLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private lblAbout As System.Windows.Forms.Label
    Private pbIEMLogo As System.Windows.Forms.PictureBox
    Private tbAbout As System.Windows.Forms.TextBox
    Private btnAboutOK As System.Windows.Forms.Button
End Class
