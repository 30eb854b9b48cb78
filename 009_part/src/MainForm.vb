Imports Microsoft.Win32

Partial Public NotInheritable Class MainForm

    ' Prevents the tree nodes from being collapsed once populated
    Private lockTree As Integer

    ' Number of entries fixed in the current session
    Private fixCount As Integer

    ''' <summary>
    ''' These four texts are read once, when the class is first used. FixLimitMessage and
    ''' FixLimitMessage2 appear when the five-fix allowance is spent. FixOverrideMessage and
    ''' FixCancelMessage appear before each unlicensed fix.
    ''' </summary>
    Private Shared FixOverrideMessage As String = ResourceStrings.GetString(1497091932)
    Private Shared FixCancelMessage As String = ResourceStrings.GetString(1497091670)
    Private Shared FixLimitMessage As String = ResourceStrings.GetString(1497090318)
    Private Shared FixLimitMessage2 As String = ResourceStrings.GetString(1497090064)

    Public Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent because it sets images and handlers on controls that
        ' InitializeComponent creates.
        InitializeExtras()
    End Sub

    ''' <summary>
    ''' Initializes further visual components
    ''' </summary>
    Private Sub InitializeExtras()
        'Window title
        Me.Text = AppText.GetTitle()
        Me.Icon = Icons.AppIcon()

        'Icons
        backupMenuItem.Image = Icons.BackupIcon().ToBitmap()
        restoreMenuItem.Image = Icons.RestoreIcon().ToBitmap()
        exitMenuItem.Image = Icons.ExitIcon().ToBitmap()
        searchMenuItem.Image = Icons.SearchIcon().ToBitmap()
        fixCheckedMenuItem.Image = Icons.FixIcon().ToBitmap()
        checkAllMenuItem.Image = Icons.CheckIcon().ToBitmap()
        uncheckAllMenuItem.Image = Icons.UncheckIcon().ToBitmap()
        exportMenuItem.Image = Icons.DocumentIcon().ToBitmap()
        launchToolMenuItem.Image = Icons.ToolIcon().ToBitmap()
        aboutMenuItem.Image = Icons.AboutIcon().ToBitmap()

        searchButton.Image = Icons.SearchIcon().ToBitmap()
        fixCheckedButton.Image = Icons.FixIcon().ToBitmap()
        backupButton.Image = Icons.BackupIcon().ToBitmap()
        restoreButton.Image = Icons.RestoreIcon().ToBitmap()
        checkAllButton.Image = Icons.CheckIcon().ToBitmap()
        uncheckAllButton.Image = Icons.UncheckIcon().ToBitmap()

        fixSelectedMenuItem.Image = Icons.FixIcon().ToBitmap()
        checkSelectedMenuItem.Image = Icons.CheckIcon().ToBitmap()
        uncheckSelectedMenuItem.Image = Icons.UncheckIcon().ToBitmap()
        detailsMenuItem.Image = Icons.DocumentIcon().ToBitmap()

        'Tree lock
        lockTree = 0

        'Fix counter
        fixCount = 0

        'Results status text
        statusLabel.Text = ResourceStrings.GetString(1497092170)

        'Result check handler
        AddHandler EntryList.ItemChecked, AddressOf Me.EntryList_ItemChecked
        ' The list is still empty here, so this disables the fix, check-all and uncheck-all
        ' commands at startup.
        UpdateButtonStates()

    End Sub

    ''' <summary>Updates the menu commands when the user checks or unchecks a result.</summary>
    Private Sub EntryList_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs)
        UpdateButtonStates()
    End Sub

    ''' <summary>Stops nodes of the tree view from being collapsed.</summary>
    Public Sub HandleTreeBeforeCollapse(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs)
        ' PopulateTree sets lockTree to 1, and nothing shown lowers it again, so every collapse is
        ' cancelled after that. Without plus-minus signs, this keeps the category list permanently
        ' expanded.
        If (Me.lockTree > 0) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>Initializes the tree view used to select the search categories.</summary>
    Public Sub PopulateTree()
        ' Mark check boxes of each node in the menu tree view for user selection
        Me.PageTree.CheckBoxes = True

        'Hide plus-minus signs in main treeviews
        Me.PageTree.ShowPlusMinus = False

        ' Stop nodes from being collapsed
        AddHandler Me.PageTree.BeforeCollapse, AddressOf Me.HandleTreeBeforeCollapse

        ' Handle the check mark prompt for tree nodes
        AddHandler Me.PageTree.AfterCheck, AddressOf Me.PageTree_AfterCheck

        ' Add root nodes
        Me.lockTree = 1

        ' Every node starts checked, so the root starts in the same state that PageTree_AfterCheck
        ' would compute for it.
        Dim SelectAllNode As New TreeNode(ResourceStrings.GetString(1497093001))
        SelectAllNode.Checked = True
        Me.PageTree.Nodes.Add(SelectAllNode)

        Dim AppPathNode As New TreeNode(ResourceStrings.GetString(1497095290))
        AppPathNode.Checked = True
        SelectAllNode.Nodes.Add(AppPathNode)

        Dim FirewallRulesNode As New TreeNode(ResourceStrings.GetString(1497096088))
        FirewallRulesNode.Checked = True
        SelectAllNode.Nodes.Add(FirewallRulesNode)

        Dim FontLocationsNode As New TreeNode(ResourceStrings.GetString(1497096126))
        FontLocationsNode.Checked = True
        SelectAllNode.Nodes.Add(FontLocationsNode)

        Dim InvalidFileExtensionsNode As New TreeNode(ResourceStrings.GetString(1497095963))
        InvalidFileExtensionsNode.Checked = True
        SelectAllNode.Nodes.Add(InvalidFileExtensionsNode)

        Dim MSIComponentsNode As New TreeNode(ResourceStrings.GetString(1497095259))
        MSIComponentsNode.Checked = True
        SelectAllNode.Nodes.Add(MSIComponentsNode)

        Dim InvalidFileLinkingsNode As New TreeNode(ResourceStrings.GetString(1497096188))
        InvalidFileLinkingsNode.Checked = True
        SelectAllNode.Nodes.Add(InvalidFileLinkingsNode)

        Dim ReferencesSharedDLLsNode As New TreeNode(ResourceStrings.GetString(1497095994))
        ReferencesSharedDLLsNode.Checked = True
        SelectAllNode.Nodes.Add(ReferencesSharedDLLsNode)

        Dim InvalidMemberReferencesNode As New TreeNode(ResourceStrings.GetString(1497096157))
        InvalidMemberReferencesNode.Checked = True
        SelectAllNode.Nodes.Add(InvalidMemberReferencesNode)

        Dim InvalidUninstallersNode As New TreeNode(ResourceStrings.GetString(1497096024))
        InvalidUninstallersNode.Checked = True
        SelectAllNode.Nodes.Add(InvalidUninstallersNode)

        Dim InvalidSharedDLLsNode As New TreeNode(ResourceStrings.GetString(1497095828))
        InvalidSharedDLLsNode.Checked = True
        SelectAllNode.Nodes.Add(InvalidSharedDLLsNode)

        Dim StartAppPathsNode As New TreeNode(ResourceStrings.GetString(1497095921))
        StartAppPathsNode.Checked = True
        SelectAllNode.Nodes.Add(StartAppPathsNode)

        Dim TypeLibrariesNode As New TreeNode(ResourceStrings.GetString(1497096054))
        TypeLibrariesNode.Checked = True
        SelectAllNode.Nodes.Add(TypeLibrariesNode)

        Dim UserAssistNode As New TreeNode(ResourceStrings.GetString(1497095858))
        UserAssistNode.Checked = True
        SelectAllNode.Nodes.Add(UserAssistNode)

        Dim AdditionalNode1 As New TreeNode(ResourceStrings.GetString(1497095917))
        AdditionalNode1.Checked = True
        SelectAllNode.Nodes.Add(AdditionalNode1)

        Dim AdditionalNode2 As New TreeNode(ResourceStrings.GetString(1497095733))
        AdditionalNode2.Checked = True
        SelectAllNode.Nodes.Add(AdditionalNode2)

        SelectAllNode.ExpandAll()
    End Sub

    ''' <summary>Checks and unchecks all tree nodes when user checks or unchecks a node.</summary>
    Private Sub PageTree_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        ' Setting Checked inside this handler raises AfterCheck again, so the handler is detached
        ' first. Finally re-attaches it even after an exception, which leaves exactly one
        ' subscription.
        Try
            ' Disable check mark prompt for tree nodes to avoid infinite looping
            RemoveHandler Me.PageTree.AfterCheck, AddressOf Me.PageTree_AfterCheck

            ' Retrieve root node 
            Dim SelectAllNode As TreeNode = Me.PageTree.Nodes(0)

            ' Check all nodes under root node
            If e.Node.Text = ResourceStrings.GetString(1497093001) Then
                ' The tree has only two levels, so walking the root's direct children covers every
                ' category.
                For Each CurrentNode As TreeNode In SelectAllNode.Nodes
                    ' Clear all check marks if root node is unchecked
                    CurrentNode.Checked = e.Node.Checked
                Next
            Else
                ' Presume all other nodes are checked
                Dim SelectAllIsChecked As Boolean = True

                ' Check if any node except root node is cleared
                For Each CurrentNode As TreeNode In SelectAllNode.Nodes
                    ' A single unchecked category is enough to clear the root. Rechecking the last
                    ' one sets the root again.
                    If CurrentNode.Checked = False Then
                        SelectAllIsChecked = False
                        Exit For
                    End If
                Next

                ' Select root node if all other nodes are selected
                SelectAllNode.Checked = SelectAllIsChecked
            End If
        Finally
            ' Re-enable check mark prompt
            AddHandler Me.PageTree.AfterCheck, AddressOf Me.PageTree_AfterCheck
        End Try
    End Sub

    'Manually adds columns to results listView in Details View
    Public Sub SetupListColumns()
        'Set boxes
        Me.EntryList.CheckBoxes = True

        'Set view
        Me.EntryList.View = View.Details

        'Clear context menu
        Me.EntryList.ContextMenuStrip = Nothing

        'Clear all items
        Me.EntryList.Items.Clear()

        'Add columns
        Me.EntryList.Columns.Add(String.Empty, 25, HorizontalAlignment.Left)
        ' Column 0 shows the item's own Text, which AddListItem leaves empty, next to the check
        ' box. The next five headers line up with the five sub-items in the order AddListItem adds
        ' them.
        Me.EntryList.Columns.Add(ResourceStrings.GetString(1497093118), 100, HorizontalAlignment.Left)
        Me.EntryList.Columns.Add(ResourceStrings.GetString(1497093103), 130, HorizontalAlignment.Left)
        Me.EntryList.Columns.Add(ResourceStrings.GetString(1497093085), 120, HorizontalAlignment.Left)
        Me.EntryList.Columns.Add(ResourceStrings.GetString(1497093068), 110, HorizontalAlignment.Left)
        Me.EntryList.Columns.Add(ResourceStrings.GetString(1497092920), 100, HorizontalAlignment.Left)
    End Sub

    ''' <summary>Adds an item to the results ListView</summary>
    ''' <param name="rootKey">Registry root key</param>
    ''' <param name="keyPath">Key path</param>
    ''' <param name="valueName">Value name</param>
    ''' <param name="description">Problem description</param>
    ''' <param name="appliesTo">Item the entry applies to</param>
    ''' <param name="fixString">String to use for cleaning records</param>
    Public Sub AddListItem(ByVal rootKey As String, ByVal keyPath As String, ByVal valueName As String, ByVal description As String, ByVal appliesTo As String, ByVal fixString As String)
        'Initialize list view item
        Dim currentItem As New ListViewItem
        ' First, set checked value
        currentItem.Checked = True

        'Collect item values
        With currentItem.SubItems
            ' The order here fixes the sub-item indices that FixCheckedItems,
            ' FixSelectedMenuItem_Click and DetailsMenuItem_Click read: 1 root key, 2 key path, 3
            ' value name. Reordering columns in the view does not change these indices.
            .Add(rootKey)
            .Add(keyPath)
            .Add(valueName)
            .Add(description)
            .Add(appliesTo)
        End With

        'Assign Fix string to tag
        currentItem.Tag = fixString

        'Bind tooltip to value item
        currentItem.ToolTipText = appliesTo

        'Make result available in listView
        Me.EntryList.Items.Add(currentItem)

        'Force listView refresh
        Application.DoEvents()
        ' DoEvents runs queued window messages, including user clicks, inside this call, so other
        ' handlers can run before AddListItem returns.
        Application.DoEvents()
        ' Refresh repaints the list at once instead of waiting for the next idle paint.
        Me.EntryList.Refresh()
    End Sub

    ''' <summary>Prepares the tree and the result list when the form loads.</summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Show welcome dialog on the first launch of an unlicensed copy
        If Not (Licensing.IsRegistered() OrElse Licensing.GetLaunchCount() <> 0) Then

            ' Show dialog result
            If (DialogResult.Yes = MessageBox.Show(Me, ResourceStrings.GetString(1497092906), ResourceStrings.GetString(1497092794), MessageBoxButtons.YesNo, MessageBoxIcon.Information)) Then
                ' Process.Start on an address opens it with the shell's default handler. If that
                ' fails, the Catch shows the address so the user can open it by hand.
                Dim launchAddress As String = ProgramLocator.Address
                Try
                    Process.Start(launchAddress)
                Catch
                    ' Exception; tell the user where to go
                    MessageBox.Show(Me, ResourceStrings.GetString(1497092758) & launchAddress, ResourceStrings.GetString(1497092806), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If

            'Exit application
            Application.Exit()
            Return
        End If

        'Create menu tree
        PopulateTree()

        ' Create ListView
        SetupListColumns()
    End Sub

    ''' <summary>Runs the registry search.</summary>
    Private Sub PerformSearch()
        ' Disable check mark prompt for result nodes to avoid infinite looping
        RemoveHandler Me.EntryList.ItemChecked, AddressOf Me.EntryList_ItemChecked

        ' Reset fix counter
        Me.fixCount = 0

        ' Retrieve root node
        Dim SelectAllNode As TreeNode = Me.PageTree.Nodes(0)

        ' Initialize flag to detect checks
        Dim AnySelected As Boolean = False

        ' Check if at least one check mark is found
        For Each CurrentNode As TreeNode In SelectAllNode.Nodes
            If CurrentNode.Checked Then
                AnySelected = True
                Exit For
            End If
        Next

        If AnySelected Then
            ' Begin the search
            Dim searchDialog As New AddDialog(Me)
            searchDialog.ShowDialog(Me)

            ' Retrieve number of invalid entries
            Dim numItemsFound As Integer = searchDialog.GetResultCount()
            searchDialog.Dispose()

            ' Report search summary
            If (numItemsFound = 0) Then
                ' Both branches put the count first and differ only in the text after it, for
                ' example "0" plus one text or "12" plus the other.
                Me.statusLabel.Text = numItemsFound & ResourceStrings.GetString(1497092665)
            Else
                Me.statusLabel.Text = numItemsFound & ResourceStrings.GetString(1497092721)
            End If
            UpdateButtonStates()

        Else
            ' Alert user that no action is taken
            MessageBox.Show(Me, ResourceStrings.GetString(1497091514), ResourceStrings.GetString(1497091578), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' Re-enable check mark prompt
        AddHandler Me.EntryList.ItemChecked, AddressOf Me.EntryList_ItemChecked
    End Sub

    ''' <summary>Runs an immediate backup.</summary>
    Private Sub CreateBackup()
        Using backupDlg As New SaveFileDialog()
            ' Prepare backup file name
            Dim currentTime As DateTime = DateTime.Now
            ' ToString with a format string still takes month and day names and separators from
            ' the current culture wherever the format leaves them to it.
            Dim timeString As String = currentTime.ToString(ResourceStrings.GetString(1497091560))
            Dim regFileName As String = ResourceStrings.GetString(1497091547) & timeString & ResourceStrings.GetString(1497091376)

            ' Prepare save dialog
            backupDlg.FileName = regFileName
            ' AddExtension appends DefaultExt only when the typed name has no extension.
            backupDlg.AddExtension = True
            backupDlg.DefaultExt = ResourceStrings.GetString(1497091384)
            backupDlg.Filter = ResourceStrings.GetString(1497091362)
            backupDlg.InitialDirectory = ResourceStrings.GetString(1497091333)
            ' An existing file is overwritten only after the user confirms.
            backupDlg.OverwritePrompt = True
            backupDlg.SupportMultiDottedExtensions = True
            backupDlg.Title = ResourceStrings.GetString(1497091343)

            ' Open save dialog if user gives input
            If backupDlg.ShowDialog() = DialogResult.OK Then

                ' Save file name
                Dim backupFilePath As String = backupDlg.FileName

                ' Report file generation status in status strip
                statusLabel.Text = ResourceStrings.GetString(1497091429)
                ' DoEvents lets the status text paint before the export blocks the UI thread.
                Application.DoEvents()

                ' Lock UI
                Me.Cursor = Cursors.WaitCursor
                Application.DoEvents()
                Application.DoEvents()

                ' Any exception from the export lands in Catch. Finally restores the cursor
                ' whether the export succeeded or failed.
                Try
                    ' Generate backup
                    DataFile.Export(backupFilePath)

                    ' Report backup completion in status strip
                    statusLabel.Text = ResourceStrings.GetString(1497091407)

                    ' Notify user of completion
                    MessageBox.Show(ResourceStrings.GetString(1497091407), ResourceStrings.GetString(1497094590), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch
                    ' Report failure in status strip
                    statusLabel.Text = ResourceStrings.GetString(1497091228)

                    ' Display failure message
                    MessageBox.Show(Me, ResourceStrings.GetString(1497091228), ResourceStrings.GetString(1497095420), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    ' Restore UI lock
                    Me.Cursor = Cursors.Default
                    Application.DoEvents()
                    Application.DoEvents()
                End Try
            End If
        End Using
    End Sub

    ''' <summary>Restores registry from backup file.</summary>
    Private Sub RestoreBackup()
        Using restoreDlg As New OpenFileDialog()
            'Show open dialog
            With restoreDlg
                .Filter = ResourceStrings.GetString(1497091362)
                .Title = ResourceStrings.GetString(1497091325)
                .InitialDirectory = ResourceStrings.GetString(1497091333)
            End With

            ' Cancelling the dialog leaves the registry and the status text unchanged.
            If restoreDlg.ShowDialog() = DialogResult.OK Then
                ' File selected; now initiate the restore process
                Dim backupFileName As String = restoreDlg.FileName

                ' Report file processing status in status strip
                statusLabel.Text = ResourceStrings.GetString(1497091282)
                Application.DoEvents()

                ' Lock UI
                Me.Cursor = Cursors.WaitCursor
                Application.DoEvents()
                Application.DoEvents()

                ' In this method the message box comes before the status update, so the new status
                ' text shows only after the user closes the box.
                Try
                    ' Restore backup
                    DataFile.Import(backupFileName)

                    ' Notify user of completion
                    MessageBox.Show(ResourceStrings.GetString(1497091133), ResourceStrings.GetString(1497091103), MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' Report backup completion in status strip
                    statusLabel.Text = ResourceStrings.GetString(1497091133)
                Catch
                    ' Display failure message
                    MessageBox.Show(ResourceStrings.GetString(1497091082), ResourceStrings.GetString(1497091180), MessageBoxButtons.OK, MessageBoxIcon.Error)

                    ' Report failure in status strip
                    statusLabel.Text = ResourceStrings.GetString(1497091082)
                Finally
                    ' Restore UI lock
                    Me.Cursor = Cursors.Default
                    Application.DoEvents()
                    Application.DoEvents()
                End Try
            End If
        End Using
    End Sub

    ' Checks all ListView items
    Private Sub CheckAllItems()
        ' Disable check mark prompt for result nodes to avoid infinite looping
        RemoveHandler Me.EntryList.ItemChecked, AddressOf Me.EntryList_ItemChecked

        ' Check all items
        For Each currentItem As ListViewItem In Me.EntryList.Items
            currentItem.Checked = True
        Next

        ' Update menu command statuses
        UpdateButtonStates()

        ' Re-enable check mark prompt
        AddHandler Me.EntryList.ItemChecked, AddressOf Me.EntryList_ItemChecked
    End Sub

    ' Unchecks all ListView items
    Private Sub UncheckAllItems()
        ' Disable check mark prompt for result nodes to avoid infinite looping
        RemoveHandler Me.EntryList.ItemChecked, AddressOf Me.EntryList_ItemChecked

        ' Uncheck all items
        For Each currentItem As ListViewItem In Me.EntryList.Items
            currentItem.Checked = False
        Next

        ' Update menu command statuses
        UpdateButtonStates()

        ' Re-enable check mark prompt
        AddHandler Me.EntryList.ItemChecked, AddressOf Me.EntryList_ItemChecked
    End Sub

    Private Sub ExportMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DataFile.Export()
    End Sub

    ''' <summary>Displays the help dialog</summary>
    Private Sub AboutMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim aboutDialog As New HelpDialog()
        aboutDialog.ShowDialog(Me)
    End Sub

    ''' <summary>Updates menu commands depending on the result status</summary>
    Public Sub UpdateButtonStates()
        'If result list is empty, do not let user select any actions
        If EntryList.Items.Count > 0 Then
            ' If there are results, enable the fix commands
            fixCheckedMenuItem.Enabled = True
            ' The fix commands stay enabled even when nothing is checked. FixCheckedItems reports
            ' that case itself.
            fixCheckedButton.Enabled = True

            ' Marker for checked status of all displayed entries
            Dim isChecked As Boolean = True

            ' Determine if all items are marked
            For Each lvi As ListViewItem In EntryList.Items
                If lvi.Checked = False Then
                    isChecked = False
                    Exit For
                End If
            Next

            ' If all items are checked, don't let user check anything else
            If isChecked Then
                checkAllMenuItem.Enabled = False
                checkAllButton.Enabled = False
                uncheckAllMenuItem.Enabled = True
                uncheckAllButton.Enabled = True
            End If

            ' Mark checked status of all displayed entries
            Dim isUnchecked As Boolean = True

            ' Determine if all items are unmarked
            For Each lvi As ListViewItem In Me.EntryList.Items
                If lvi.Checked Then
                    isUnchecked = False
                    Exit For
                End If
            Next

            ' If all items are unchecked, don't let user uncheck anything else
            If isUnchecked Then
                checkAllMenuItem.Enabled = True
                checkAllButton.Enabled = True
                uncheckAllMenuItem.Enabled = False
                uncheckAllButton.Enabled = False
            End If

            'If result list is partially checked, allow both commands
            If Not isChecked AndAlso Not isUnchecked Then
                checkAllMenuItem.Enabled = True
                checkAllButton.Enabled = True
                uncheckAllMenuItem.Enabled = True
                uncheckAllButton.Enabled = True
            End If

        Else
            'Result list is empty; prevent user from selecting any actions
            fixCheckedMenuItem.Enabled = False
            fixCheckedButton.Enabled = False
            checkAllMenuItem.Enabled = False
            checkAllButton.Enabled = False
            uncheckAllMenuItem.Enabled = False
            uncheckAllButton.Enabled = False
        End If
    End Sub

    ''' <summary>Deletes a value or key from the registry</summary>
    ''' <param name="rootKey">Registry root key</param>
    ''' <param name="keyPath">Key path</param>
    ''' <param name="valueName">Value name</param>
    ''' <param name="fixString">Fix string</param>
    ''' <returns>False when nothing could be deleted, for example when the key is gone or access is denied</returns>
    Private Function DeleteEntry(ByVal rootKey As String, ByVal keyPath As String, ByVal valueName As String, ByVal fixString As String) As Boolean
        ' Determine the base key
        Dim regBaseKey As RegistryKey = Nothing
        ' rootKey must equal one of these four resource strings for regBaseKey to be set.
        Select Case rootKey
            Case ResourceStrings.GetString(1497095045)
                regBaseKey = Registry.ClassesRoot

            Case ResourceStrings.GetString(1497095165)
                regBaseKey = Registry.CurrentUser

            Case ResourceStrings.GetString(1497095125)
                regBaseKey = Registry.LocalMachine

            Case ResourceStrings.GetString(1497095116)
                regBaseKey = Registry.Users
        End Select

        Try
            ' Only this exact fix string removes the whole key and its subkeys. Any other value
            ' deletes just valueName from keyPath.
            If fixString = ResourceStrings.GetString(1497091161) Then
                ' Delete the whole key
                regBaseKey.DeleteSubKeyTree(keyPath)
            Else
                ' Delete registry value 
                regBaseKey.OpenSubKey(keyPath, True).DeleteValue(valueName, False)
            End If
        Catch
            Return False
        End Try
        Return True
    End Function

    ''' <summary>Deletes the checked registry items</summary>
    Private Sub FixCheckedItems()
        ' Make certain items actually exist
        If Me.EntryList.Items.Count = 0 Then
            MessageBox.Show(Me, ResourceStrings.GetString(1497091139), ResourceStrings.GetString(1497091578), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            ' Set UI elements
            Me.statusLabel.Text = ResourceStrings.GetString(1497091139)

            ' Exit function
            Exit Sub
        End If

        ' Verify that at least one item is checked
        Dim continueIsEligible As Boolean = False
        ' This loop only decides whether to continue. The deleting loop below checks each item
        ' again.
        For Each currentItem As ListViewItem In Me.EntryList.Items
            If currentItem.Checked Then
                continueIsEligible = True
                Exit For
            End If
        Next

        If Not continueIsEligible Then
            ' Alert user if no item is available to fix
            MessageBox.Show(Me, ResourceStrings.GetString(1497092003), ResourceStrings.GetString(1497091578), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.statusLabel.Text = ResourceStrings.GetString(1497092003)
            ' Exit function
            Exit Sub
        End If

        ' Verify the licence
        Dim isRegistered As Boolean = Licensing.IsRegistered()
        ' fixCount goes back to zero only in PerformSearch, so each search starts a fresh
        ' allowance of five. With fixCount at 5, this returns before any prompt or deletion.
        If Not isRegistered AndAlso Me.fixCount >= 5 Then
            ' Change UI status line
            Me.statusLabel.Text = FixLimitMessage2

            ' Inform user that fix limit has been reached
            If (DialogResult.Yes = MessageBox.Show(Me, FixLimitMessage, ResourceStrings.GetString(1497092092), MessageBoxButtons.YesNo, MessageBoxIcon.Information)) Then
                Dim launchAddress As String = ProgramLocator.Address

                Try
                    Process.Start(launchAddress)
                Catch
                    ' Exception; tell the user where to go
                    MessageBox.Show(Me, ResourceStrings.GetString(1497092758) & launchAddress, ResourceStrings.GetString(1497092806), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If

            ' Exit function
            Exit Sub
        End If

        ' Ask user if he/she wants to proceed
        If Not isRegistered Then

            Me.statusLabel.Text = FixCancelMessage

            ' A YesNo box returns only Yes or No, so any answer other than No goes on to deletion.
            Dim fixOption As DialogResult = MessageBox.Show(Me, FixOverrideMessage, ResourceStrings.GetString(1497092051), MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If fixOption = DialogResult.No Then
                Exit Sub
            End If
        End If

        ' Initialize item removal storage
        Dim removeMe As New ArrayList

        ' Iterate through listview items and remove each checked item
        For Each currentItem As ListViewItem In Me.EntryList.Items
            If currentItem.Checked Then
                ' Without a licence, stop when the fix limit is reached
                If (Not isRegistered AndAlso Me.fixCount >= 5) Then
                    Exit For
                End If

                ' These indices follow the sub-item order set in AddListItem.
                Dim rootKey As String = currentItem.SubItems(1).Text
                Dim keyPath As String = currentItem.SubItems(2).Text
                Dim valueName As String = currentItem.SubItems(3).Text
                ' AddListItem stores fixString in Tag. A Nothing fixString would leave Tag as
                ' Nothing, and this ToString call would throw.
                Dim fixString As String = currentItem.Tag.ToString()

                ' Delete the current item; one that could not be deleted stays listed
                If DeleteEntry(rootKey, keyPath, valueName, fixString) Then
                    ' Add item to removal list
                    removeMe.Add(currentItem)
                End If

                ' Increment fix counter
                Me.fixCount += 1

                ' Make application responsive
                Application.DoEvents()
            End If
        Next

        ' Remove items from listview after deletion
        For Each removedItem As ListViewItem In removeMe
            ' Items are removed only after the loop, because removing from EntryList.Items during
            ' For Each invalidates the enumerator.
            Me.EntryList.Items.Remove(removedItem)
        Next

        'Update menu commands
        UpdateButtonStates()

        ' Report fixed entries in status strip
        Me.statusLabel.Text = removeMe.Count & ResourceStrings.GetString(1497092036)
        ' removeMe.Count counts the items deleted in this call, not the session total kept in
        ' fixCount.
        MessageBox.Show(Me, removeMe.Count & ResourceStrings.GetString(1497092036), ResourceStrings.GetString(1497094590), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Clicking exit menu closes the form</summary>
    Private Sub ExitMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Close application
        Me.Close()
    End Sub

    ''' <summary>Shows a context menu at the mouse position</summary>
    Private Sub ShowContextMenu(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Display the context menu
        Dim popupMenu As New ContextMenu()
        popupMenu.Show(Me, MousePosition, LeftRightAlignment.Right)
    End Sub

    Private Sub BackupMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CreateBackup()
    End Sub

    Private Sub BackupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CreateBackup()
    End Sub

    Private Sub RestoreMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RestoreBackup()
    End Sub

    Private Sub RestoreButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RestoreBackup()
    End Sub

    Private Sub CheckAllMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckAllItems()
    End Sub

    Private Sub CheckAllButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckAllItems()
    End Sub

    Private Sub UncheckAllMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        UncheckAllItems()
    End Sub

    Private Sub UncheckAllButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        UncheckAllItems()
    End Sub

    Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PerformSearch()
    End Sub

    Private Sub SearchMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PerformSearch()
    End Sub

    Private Sub FixCheckedMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FixCheckedItems()
    End Sub

    Private Sub FixCheckedButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FixCheckedItems()
    End Sub

    ''' <summary>Repairs only the selected item</summary>
    Private Sub FixSelectedMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Verify the licence
        Dim isRegistered As Boolean = Licensing.IsRegistered()
        ' This uses the same limit of five as FixCheckedItems and the same fixCount, so single
        ' fixes and batch fixes draw on one allowance.
        If Not isRegistered AndAlso Me.fixCount >= 5 Then
            ' Change UI status line
            Me.statusLabel.Text = FixLimitMessage2

            ' Inform user that fix limit has been reached
            If (DialogResult.Yes = MessageBox.Show(Me, FixLimitMessage, ResourceStrings.GetString(1497092092), MessageBoxButtons.YesNo, MessageBoxIcon.Information)) Then
                Dim launchAddress As String = ProgramLocator.Address

                Try
                    Process.Start(launchAddress)
                Catch
                    ' Exception; tell the user where to go
                    MessageBox.Show(Me, ResourceStrings.GetString(1497092758) & launchAddress, ResourceStrings.GetString(1497092806), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If

            ' Exit function
            Exit Sub
        End If

        ' Ask user if he/she wants to proceed
        If Not isRegistered Then

            Me.statusLabel.Text = FixCancelMessage

            Dim fixOption As DialogResult = MessageBox.Show(Me, FixOverrideMessage, ResourceStrings.GetString(1497092051), MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If fixOption = DialogResult.No Then
                Exit Sub
            End If
        End If

        ' Collect currently selected item
        Dim currentItem As ListViewItem = Me.EntryList.SelectedItems(0)

        ' Collect item values
        Dim rootKey As String = currentItem.SubItems(1).Text
        ' currentItem comes from SelectedItems(0). EntryList_MouseClick opens this menu only when
        ' exactly one item is selected, and MultiSelect is False.
        Dim keyPath As String = currentItem.SubItems(2).Text
        Dim valueName As String = currentItem.SubItems(3).Text
        Dim fixString As String = currentItem.Tag.ToString()

        ' Delete current item
        Dim isDeleted As Boolean = DeleteEntry(rootKey, keyPath, valueName, fixString)

        ' Increment fix counter
        Me.fixCount += 1

        ' Remove item from registry results listview; one that could not be deleted stays listed
        If isDeleted Then Me.EntryList.Items.Remove(currentItem)

        'Update menu commands
        UpdateButtonStates()

        ' Report fixed entry in status strip, or that none was fixed
        Me.statusLabel.Text = If(isDeleted, ResourceStrings.GetString(1497091874), 0 & ResourceStrings.GetString(1497092036))
        MessageBox.Show(Me, Me.statusLabel.Text, ResourceStrings.GetString(1497094590), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ' Checks the selected entry
    Private Sub CheckSelectedMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' SelectedItems(0) relies on the single selection that EntryList_MouseClick required
        ' before showing the menu.
        Dim currentItem As ListViewItem = Me.EntryList.SelectedItems(0)
        currentItem.Checked = True

        UpdateButtonStates()
    End Sub

    ' Unchecks the selected entry
    Private Sub UncheckSelectedMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' SelectedItems(0) relies on the single selection that EntryList_MouseClick required
        ' before showing the menu.
        Dim currentItem As ListViewItem = Me.EntryList.SelectedItems(0)
        currentItem.Checked = False

        UpdateButtonStates()
    End Sub

    ' Shows the details of the selected entry
    Private Sub DetailsMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Currently selected item
        Dim currentItem As ListViewItem = EntryList.SelectedItems(0)
        ' These indices follow the sub-item order set in AddListItem.
        Dim rootKey As String = currentItem.SubItems(1).Text
        Dim keyPath As String = currentItem.SubItems(2).Text
        Dim valueName As String = currentItem.SubItems(3).Text

        ' Show details
        DetailView.Display(rootKey & ResourceStrings.GetString(1497095391) & keyPath, valueName)
    End Sub

    ''' <summary>Handles mouse clicks on the result list</summary>
    Private Sub EntryList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Check initiating mouse button
        If e.Button = MouseButtons.Right Then
            ' Check and make certain that an item is selected
            If Me.EntryList.SelectedItems.Count = 1 Then
                ' Check if selected item is checked
                Dim currentItem As ListViewItem = Me.EntryList.SelectedItems(0)
                ' Only the command that would change the item's state is enabled.
                If currentItem.Checked Then
                    checkSelectedMenuItem.Enabled = False
                    uncheckSelectedMenuItem.Enabled = True
                Else
                    checkSelectedMenuItem.Enabled = True
                    uncheckSelectedMenuItem.Enabled = False
                End If

                ' Show menu
                entryMenu.Show(MousePosition)
            End If
        End If
    End Sub

    ''' <summary>Starts the tool located in the application folder</summary>
    Private Sub LaunchToolMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim startPath As String = Application.StartupPath
            ' Application.StartupPath has no trailing separator, so the resource string must begin
            ' with one.
            Dim toolInfo As New ProcessStartInfo(startPath & ResourceStrings.GetString(1497091845), String.Empty)
            toolInfo.CreateNoWindow = False
            ' With ErrorDialog False, a start failure raises an exception instead of a system
            ' dialog, and the Catch below reports it.
            toolInfo.ErrorDialog = False
            toolInfo.LoadUserProfile = True

            Process.Start(toolInfo)
        Catch
            ' Exception: the tool could not be started; inform user.
            MessageBox.Show(Me, ResourceStrings.GetString(1497091937), ResourceStrings.GetString(1497095420), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
