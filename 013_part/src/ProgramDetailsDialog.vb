''' <summary>
''' The registry details of the program selected in OwnerForm, the main window.
''' </summary>
Public NotInheritable Class ProgramDetailsDialog
    Inherits Form

    Public Shared OwnerForm As UninstallerForm

    Private Details As New ListView

    Public Sub New()
        Dim selected As ListViewItem = OwnerForm._itemList.SelectedItems(0)
        Text = selected.Text
        Icon = AppIcons.GetMainIcon()
        ClientSize = New Size(520, 300)
        StartPosition = FormStartPosition.CenterParent
        Details.Dock = DockStyle.Fill
        Details.View = View.Details
        Details.FullRowSelect = True
        Details.Columns.Add("Name", 160)
        Details.Columns.Add("Value", 340)
        Controls.Add(Details)

        Dim scanner As New InstalledAppsScanner
        scanner.AddRegistryEntryDetails(selected.SubItems(4).Text, Details)
        Dim info() As String = scanner.GetUninstallValues(selected.SubItems(4).Text)
        Dim captions() As String = {My.Resources.Reg_UninstallCommand, My.Resources.Reg_QuietUninstallString, My.Resources.Reg_NoModify}
        For n As Integer = 0 To 2
            Details.Items.Add(New ListViewItem(New String() {captions(n), info(n)}))
        Next
    End Sub
End Class
