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

    Private btnCancel As System.Windows.Forms.Button
    Private btnOK As System.Windows.Forms.Button
    Private txtPassword As System.Windows.Forms.TextBox
    Private txtConfirm As System.Windows.Forms.TextBox
    Private Timer1 As System.Windows.Forms.Timer
    Private ToolTip1 As System.Windows.Forms.ToolTip
    Private lblCapsLock As System.Windows.Forms.Label
    Private lblDonationeMail As System.Windows.Forms.Label

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtConfirm = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblCapsLock = New System.Windows.Forms.Label()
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
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(14, 36)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(266, 20)
        Me.txtPassword.TabIndex = 1
        '
        'txtConfirm
        '
        Me.txtConfirm.Location = New System.Drawing.Point(14, 64)
        Me.txtConfirm.Name = "txtConfirm"
        Me.txtConfirm.Size = New System.Drawing.Size(266, 20)
        Me.txtConfirm.TabIndex = 2
        '
        'lblCapsLock
        '
        Me.lblCapsLock.AutoSize = True
        Me.lblCapsLock.BackColor = System.Drawing.Color.Transparent
        Me.lblCapsLock.ForeColor = System.Drawing.Color.Red
        Me.lblCapsLock.Location = New System.Drawing.Point(14, 92)
        Me.lblCapsLock.Name = "lblCapsLock"
        Me.lblCapsLock.TabIndex = 3
        Me.lblCapsLock.Text = ""
        Me.lblCapsLock.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(124, 116)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = ""
        Me.btnOK.UseVisualStyleBackColor = True
        AddHandler Me.btnOK.Click, AddressOf Me.btnUpdate_Click
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(205, 116)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = ""
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 250
        AddHandler Me.Timer1.Tick, AddressOf Me.Timer1_Tick
        '
        'PasswordForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(294, 151)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblCapsLock)
        Me.Controls.Add(Me.txtConfirm)
        Me.Controls.Add(Me.txtPassword)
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
