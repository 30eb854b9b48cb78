Partial Class PasswordForm

    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private About2 As System.Windows.Forms.Button
    Private btnUpdate As System.Windows.Forms.Button
    Private txtLicense As System.Windows.Forms.TextBox
    Private txtContact As System.Windows.Forms.TextBox
    Private Timer1 As System.Windows.Forms.Timer
    Private ToolTip1 As System.Windows.Forms.ToolTip
    Private FormEffect1 As System.Windows.Forms.Label
    Private lblDonationeMail As System.Windows.Forms.Label

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.About2 = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.txtLicense = New System.Windows.Forms.TextBox()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FormEffect1 = New System.Windows.Forms.Label()
        Me.lblDonationeMail = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblDonationeMail
        '
        Me.lblDonationeMail.AutoSize = True
        Me.lblDonationeMail.BackColor = System.Drawing.Color.Transparent
        Me.lblDonationeMail.Location = New System.Drawing.Point(14, 13)
        Me.lblDonationeMail.Name = "lblDonationeMail"
        Me.lblDonationeMail.TabIndex = 0
        Me.lblDonationeMail.Text = ""
        '
        'txtLicense
        '
        Me.txtLicense.Location = New System.Drawing.Point(14, 36)
        Me.txtLicense.Name = "txtLicense"
        Me.txtLicense.Size = New System.Drawing.Size(266, 20)
        Me.txtLicense.TabIndex = 1
        '
        'txtContact
        '
        Me.txtContact.Location = New System.Drawing.Point(14, 64)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(266, 20)
        Me.txtContact.TabIndex = 2
        '
        'FormEffect1
        '
        Me.FormEffect1.AutoSize = True
        Me.FormEffect1.BackColor = System.Drawing.Color.Transparent
        Me.FormEffect1.ForeColor = System.Drawing.Color.Red
        Me.FormEffect1.Location = New System.Drawing.Point(14, 92)
        Me.FormEffect1.Name = "FormEffect1"
        Me.FormEffect1.TabIndex = 3
        Me.FormEffect1.Text = ""
        Me.FormEffect1.Visible = False
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(124, 116)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdate.TabIndex = 4
        Me.btnUpdate.Text = ""
        Me.btnUpdate.UseVisualStyleBackColor = True
        AddHandler Me.btnUpdate.Click, AddressOf Me.btnUpdate_Click
        '
        'About2
        '
        Me.About2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.About2.Location = New System.Drawing.Point(205, 116)
        Me.About2.Name = "About2"
        Me.About2.Size = New System.Drawing.Size(75, 23)
        Me.About2.TabIndex = 5
        Me.About2.Text = ""
        Me.About2.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 250
        AddHandler Me.Timer1.Tick, AddressOf Me.Timer1_Tick
        '
        'PasswordForm
        '
        Me.AcceptButton = Me.btnUpdate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.About2
        Me.ClientSize = New System.Drawing.Size(294, 151)
        Me.Controls.Add(Me.About2)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.FormEffect1)
        Me.Controls.Add(Me.txtContact)
        Me.Controls.Add(Me.txtLicense)
        Me.Controls.Add(Me.lblDonationeMail)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PasswordForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
