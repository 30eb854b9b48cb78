''' <summary>The About box: program name and version.</summary>
Public NotInheritable Class HelpDialog
    Inherits Form

    Public Sub New()
        Dim info As New Label()
        Dim okButton As New Button()
        Text = AppText.GetTitle()
        Icon = Icons.AboutIcon()
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(300, 110)
        info.SetBounds(12, 12, 276, 50)
        info.Text = Application.ProductName & Environment.NewLine & Application.ProductVersion
        okButton.SetBounds(213, 75, 75, 25)
        okButton.Text = "OK"
        okButton.DialogResult = DialogResult.OK
        Controls.Add(info)
        Controls.Add(okButton)
        AcceptButton = okButton
        CancelButton = okButton
    End Sub
End Class
