''' <summary>
''' Saves the programs now listed in the main window as the reference list; with the option set,
''' programs not in it are marked as new.
''' </summary>
Public NotInheritable Class PreferencesDialog
    Inherits Form

    Private WithEvents btnSave As New Button
    Private WithEvents btnClose As New Button

    Public Sub New()
        Text = AppTitles.GetTitle()
        Icon = AppIcons.GetMainIcon()
        ClientSize = New Size(320, 100)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        btnSave.SetBounds(12, 20, 296, 28)
        btnSave.Text = "Save the current list as reference"
        btnClose.SetBounds(233, 62, 75, 23)
        btnClose.Text = "Close"
        btnClose.DialogResult = DialogResult.Cancel
        CancelButton = btnClose
        Controls.AddRange(New Control() {btnSave, btnClose})
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Call New InstalledAppsScanner().SaveItemNamesToFile(ProgramDetailsDialog.OwnerForm._itemList)
        DialogResult = DialogResult.OK
    End Sub
End Class
