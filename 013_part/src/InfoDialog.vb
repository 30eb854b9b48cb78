''' <summary>
''' The leftover scan for the program selected in OwnerForm: lists, checked, what ResidueScanner
''' finds (ResultList, with the images ResultImages: 0 registry, 1 folder, 2 desktop shortcut,
''' 3 start menu shortcut, then file icons), shows the scanned path in StatusLabel, and deletes the
''' checked rows.
''' </summary>
Public NotInheritable Class InfoDialog
    Inherits Form

    Public Shared OwnerForm As UninstallerForm

    Public ResultList As New ListView
    Public ResultImages As New ImageList
    Public StatusLabel As New ToolStripStatusLabel
    Private WithEvents btnDelete As New Button
    Private WithEvents btnClose As New Button
    Private Scanner As ResidueScanner

    Public Sub New()
        Text = AppTitles.GetTitle()
        Icon = AppIcons.GetMainIcon()
        ClientSize = New Size(640, 400)
        StartPosition = FormStartPosition.CenterParent
        For n As Integer = 0 To 3
            ResultImages.Images.Add(AppIcons.GetMainIcon())
        Next
        ResultList.SetBounds(8, 8, 624, 320)
        ResultList.View = View.Details
        ResultList.CheckBoxes = True
        ResultList.FullRowSelect = True
        ResultList.SmallImageList = ResultImages
        ResultList.Columns.Add("Name", 400)
        ResultList.Columns.Add("Value", 120)
        ResultList.Columns.Add("Type", 90)
        btnDelete.SetBounds(472, 338, 75, 23)
        btnDelete.Text = "Delete"
        btnClose.SetBounds(557, 338, 75, 23)
        btnClose.Text = "Close"
        btnClose.DialogResult = DialogResult.Cancel
        CancelButton = btnClose
        Dim strip As New StatusStrip
        strip.Items.Add(StatusLabel)
        StatusLabel.Spring = True
        StatusLabel.TextAlign = ContentAlignment.MiddleLeft
        Controls.AddRange(New Control() {ResultList, btnDelete, btnClose, strip})
    End Sub

    ''' <summary>
    ''' Scans for the selected program: its executable name, display name, Uninstall key name and
    ''' install folder.
    ''' </summary>
    Private Sub InfoDialog_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ResidueScanner.Dialog = Me
        ResidueScanner.CompactWidth = StatusLabel.Width
        Dim selected As ListViewItem = OwnerForm._itemList.SelectedItems(0)
        Scanner = New ResidueScanner(selected.SubItems(6).Text, selected.Text, selected.SubItems(4).Text, selected.SubItems(5).Text)
        Scanner.ScanUserLocations()
        Scanner.ScanRegistryHives()
        StatusLabel.Text = ResultList.Items.Count & " found"
    End Sub

    ''' <summary>
    ''' Deletes each checked row: a registry key through TryDeleteRegistryPath, a file or folder
    ''' through FileOperation. A row goes once its key, file or folder is gone.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        For Each item As ListViewItem In ResultList.CheckedItems.Cast(Of ListViewItem).ToArray()
            Dim path As String = item.Text
            If item.SubItems(2).Text = ResourceStrings.LookupString(-46783673) Then
                If Scanner.TryDeleteRegistryPath(path) Then item.Remove()
            Else
                FileOperation.DeleteFolder(path, False)
                If Not (IO.File.Exists(item.Text) OrElse IO.Directory.Exists(item.Text)) Then item.Remove()
            End If
        Next
        StatusLabel.Text = ResultList.Items.Count & " left"
    End Sub
End Class
