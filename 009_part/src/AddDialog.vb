Imports Microsoft.Win32

''' <summary>
''' Runs the scans of the categories checked in the owner's tree, lists each finding in the owner,
''' shows the scanner's progress and closes when the scans are done.
''' </summary>
Public NotInheritable Class AddDialog
    Inherits Form

    Private ReadOnly mainWindow As MainForm
    Private ReadOnly statusText As New Label()
    Private resultCount As Integer

    Public Sub New(ByVal owner As MainForm)
        mainWindow = owner
        Text = owner.Text
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(420, 60)
        statusText.Dock = DockStyle.Fill
        statusText.TextAlign = ContentAlignment.MiddleLeft
        Controls.Add(statusText)
    End Sub

    ''' <summary>Number of findings the search listed.</summary>
    Public Function GetResultCount() As Integer
        Return resultCount
    End Function

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        Dim scanner As New RegistryScanner()
        scanner.AddFoundErrorValueHandler(New EventHandler(Of IssueFoundEventArgs)(AddressOf Scanner_IssueFound))
        scanner.AddRegistryProgressChangedHandler(New EventHandler(Of StatusEventArgs)(AddressOf Scanner_StatusChanged))
        mainWindow.EntryList.Items.Clear()

        ' Nothing in the code ties a scan to a category: each category runs the scan that matches
        ' the name of its node in MainForm.PopulateTree, in the order the nodes are added there.
        Dim categories As TreeNodeCollection = mainWindow.PageTree.Nodes(0).Nodes
        For i As Integer = 0 To categories.Count - 1
            If categories(i).Checked Then
                Select Case i
                    Case 0 ' AppPathNode
                        scanner.ScanKey(Registry.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths")
                    Case 1 ' FirewallRulesNode
                        scanner.ScanMachineValues()
                    Case 2 ' FontLocationsNode
                        scanner.ScanMachinePathValues()
                    Case 3 ' InvalidFileExtensionsNode
                        scanner.ScanUserClassReferences()
                    Case 4 ' MSIComponentsNode
                        scanner.ScanMachineSubKeyNames()
                    Case 5 ' InvalidFileLinkingsNode
                        scanner.ScanUserDefaultValues()
                    Case 6 ' ReferencesSharedDLLsNode
                        scanner.ScanMachineValueTypes()
                    Case 7 ' InvalidMemberReferencesNode
                        scanner.ScanClassesRootKeys()
                    Case 8 ' InvalidUninstallersNode
                        scanner.ScanLocalMachineOrphans()
                    Case 9 ' InvalidSharedDLLsNode
                        scanner.ScanMissingFileValues()
                    Case 10 ' StartAppPathsNode
                        scanner.ScanStaleUserFolders()
                    Case 11 ' TypeLibrariesNode
                        scanner.ScanKey(Registry.ClassesRoot, "TypeLib")
                    Case 12 ' UserAssistNode
                        scanner.ScanKey(Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\UserAssist")
                    Case 13 ' AdditionalNode1
                        scanner.ScanOrphanKeys()
                        scanner.ScanUserSubKeys()
                    Case 14 ' AdditionalNode2
                        scanner.ScanMachineKeys()
                End Select
            End If
        Next
        DialogResult = DialogResult.OK
    End Sub

    Private Sub Scanner_IssueFound(ByVal sender As Object, ByVal e As IssueFoundEventArgs)
        mainWindow.AddListItem(e.KeyName, e.SubKeyName, e.ValueName, e.Reason, e.ValueContents, e.Category)
        resultCount += 1
    End Sub

    Private Sub Scanner_StatusChanged(ByVal sender As Object, ByVal e As StatusEventArgs)
        statusText.Text = e.Section & Environment.NewLine & e.Status
    End Sub
End Class
