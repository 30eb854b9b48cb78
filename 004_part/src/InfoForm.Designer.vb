Partial Public NotInheritable Class InfoForm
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblMessage = New System.Windows.Forms.Label
        Me._messageLabel = New System.Windows.Forms.Label
        Me._inputBox = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabIndex = 0
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(56, 12)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Text = "lblMessage"
        Me.lblMessage.TabIndex = 1
        '
        '_messageLabel
        '
        Me._messageLabel.AutoSize = True
        Me._messageLabel.Location = New System.Drawing.Point(56, 36)
        Me._messageLabel.Name = "_messageLabel"
        Me._messageLabel.TabIndex = 2
        '
        '_inputBox
        '
        Me._inputBox.Location = New System.Drawing.Point(56, 58)
        Me._inputBox.Size = New System.Drawing.Size(262, 20)
        Me._inputBox.Name = "_inputBox"
        Me._inputBox.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(243, 92)
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Text = "btnOK"
        Me.btnOK.TabIndex = 4
        '
        'InfoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(330, 127)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me._inputBox)
        Me.Controls.Add(Me._messageLabel)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.PictureBox1)
        Me.AcceptButton = Me.btnOK
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "InfoForm"
        Me.Text = "InfoForm"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Private PictureBox1 As System.Windows.Forms.PictureBox
    Private lblMessage As System.Windows.Forms.Label
    Private btnOK As System.Windows.Forms.Button
    Public _messageLabel As System.Windows.Forms.Label
    Public _inputBox As System.Windows.Forms.TextBox
End Class
