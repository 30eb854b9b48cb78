' Main window that lists installed programs read by InstalledAppsScanner into a ListView. It lets
' the user run a program's uninstall command, delete its registry entry, search by name, switch
' views, and back up or restore through file dialogs. Load checks rights, restores the two filter
' check boxes from saved flags and arms a one-shot timer. The timer's Tick runs RefreshList, which
' rebuilds the items and image lists and then starts a background thread that fills in size text.
' All methods share one subitem layout: index 3 is run as the uninstall command, index 4 is the
' key name given to SubKeyExists and RemoveSubKeyTree, and indexes 4 and 5 feed the size lookup.
Imports System.IO
Imports System.Threading

Public NotInheritable Class UninstallerForm
    ''' <summary>
    ''' Tracks whether the list has a selected item; both Update methods copy it onto the uninstall,
    ''' delete and add buttons and onto the two registry links.
    ''' </summary>
    Dim HasSelection As Boolean
    ''' <summary>
    ''' Holds the most recent FillSizes thread; each RefreshList starts a new one without waiting
    ''' for the previous one.
    ''' </summary>
    Dim SizesThread As Thread
    ''' <summary>
    ''' Set True in Load before the check boxes are filled and cleared after the first tick; while
    ''' it is True, the update-filter handler saves its flag but skips the refresh, because the
    ''' timer's refresh is still to come.
    ''' </summary>
    Dim IsFormOpened As Boolean
    ''' <summary>
    ''' Created in Load and used for listing, flags, key checks, size text and deletion; the close
    ''' handler calls its CloseRegistryRoots.
    ''' </summary>
    Dim AppsScanner As InstalledAppsScanner
    ''' <summary>
    ''' Base folder for the file copied and edited by the registry link handlers; if it is never
    ''' set, VB string concatenation treats Nothing as empty, so those paths are the looked-up
    ''' strings alone.
    ''' </summary>
    Dim WinPath As String

    Public Sub New()
        InitializeComponent()
        InitializeObjects()
    End Sub

    Private Sub InitializeObjects()
        Me.Text = AppTitles.GetTitle()
        Me.Icon = AppIcons.GetMainIcon()
        ' Each toolbar and menu image is a bitmap converted from the icon that the named AppIcons
        ' getter returns.
        Me.tsbUninstall.Image = AppIcons.GetUninstallIcon().ToBitmap()
        Me.tsbHelp.Image = AppIcons.GetRefreshIcon().ToBitmap()
        Me.tsbRestore.Image = AppIcons.GetBackupIcon().ToBitmap()
        Me.tsbbackup.Image = AppIcons.GetRestoreIcon().ToBitmap()
        Me.tsbRefresh.Image = AppIcons.GetOptionsIcon().ToBitmap()
        Me.tsbExit.Image = AppIcons.GetExitIcon().ToBitmap()

        Me.DeleteToolStripMenuItem.Image = AppIcons.GetUninstallIcon().ToBitmap()
        Me.ImageFileToolStripMenuItem.Image = AppIcons.GetRefreshIcon().ToBitmap()
        Me.ExportToolStripMenuItem.Image = AppIcons.GetBackupIcon().ToBitmap()
        Me.RefreshToolStripMenuItem.Image = AppIcons.GetRestoreIcon().ToBitmap()
        Me.CloseToolStripMenuItem.Image = AppIcons.GetExitIcon().ToBitmap()

        ' Parent of the system directory, for example C:\Windows\System32 gives C:\Windows. The
        ' system directory is "" on Mono, and WinPath then stays empty.
        If System.Environment.SystemDirectory <> String.Empty Then WinPath = Directory.GetParent(System.Environment.SystemDirectory).ToString

        ' Index 0 of both image lists holds the default image, and RefreshList removes everything
        ' above it, so this must be the first image added to each list.
        ilsmall.Images.Add(AppIcons.GetSmallDefaultImage())
        _largeImages.Images.Add(AppIcons.GetLargeDefaultImage())
    End Sub

    Private Sub UninstallerForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Continues only for an administrator or a non-zero elevation state; otherwise the user is
        ' offered the UAC launcher and the application exits.
        If Not (AppState.IsAdministrator() OrElse AppState.GetElevationState() <> 0) Then
            If DialogResult.Yes = System.Windows.Forms.MessageBox.Show(Me, ResourceStrings.LookupString(-46776548), ResourceStrings.LookupString(-46776692), _
                       MessageBoxButtons.YesNo, MessageBoxIcon.Information) Then
                Dim SU As String = DefaultUrls.UacLauncher
                Try
                    ' If the launcher cannot be started, the warning shows the looked-up text
                    ' followed by the launcher string.
                    Process.Start(SU)
                Catch
                    System.Windows.Forms.MessageBox.Show(Me, ResourceStrings.LookupString(-46776664) + SU, ResourceStrings.LookupString(-46776712), _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            End If
            Application.Exit()
        End If

        ' FillSizes writes SubItems text from a background thread. This setting is
        ' what lets those writes through without an exception.
        Control.CheckForIllegalCrossThreadCalls = False

        ProgramDetailsDialog.OwnerForm = Me
        InfoDialog.OwnerForm = Me
        AppsScanner = New InstalledAppsScanner
        IsFormOpened = True
        ProgramDetailsDialog.OwnerForm = Me
        InfoDialog.OwnerForm = Me
        AppsScanner = New InstalledAppsScanner

        ' Must follow the creation of AppsScanner, because both CheckedChanged handlers call
        ' it. The events fire only when the stored flag differs from the designer default of
        ' False.
        chkHideSystemComponents.Checked = AppsScanner.ReadPrimaryFlag()
        chkHideMicrosoftUpdate.Checked = AppsScanner.ReadSecondaryFlag()

        ' DoEvents lets the form paint before the slow scan; enabling the timer defers the first
        ' RefreshList to its tick.
        Application.DoEvents()
        TmrStart.Enabled = True
    End Sub


    Private Sub UninstallerForm_Closing(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Also called directly by both exit commands with Nothing arguments, which this handler
        ' ignores. Any exception while releasing the registry roots ends the process with End.
        Try
            Application.DoEvents()
            AppsScanner.CloseRegistryRoots()
        Catch ex As Exception
            End
        End Try
    End Sub

    Private Sub chkHideMicrosoftUpdate_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkHideMicrosoftUpdate.CheckedChanged
        ' The flag is saved before the check, so it is stored even on the startup firing. Because
        ' every call clears IsFormOpened, at most one firing skips the refresh.
        AppsScanner.SaveSecondaryFlag(chkHideMicrosoftUpdate.Checked)
        If Not IsFormOpened Then
            RefreshList()
        End If
        IsFormOpened = False
    End Sub

    Private Sub chkHideSystemComponents_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkHideSystemComponents.CheckedChanged
        ' Saves the flag and has the scanner mark the current items against its saved list instead
        ' of rescanning; during Load the list is still empty.
        AppsScanner.SavePrimaryFlag(chkHideSystemComponents.Checked)
        AppsScanner.MarkItemsNotInSavedList(_itemList)
    End Sub

    Private Sub RefreshList()
        ' The wait cursor, suspended drawing and progress dialog cover the scan, and the DoEvents
        ' calls let the dialog and status text repaint between steps.
        Me.Cursor = Cursors.WaitCursor
        _itemList.BeginUpdate()
        Dim frmWait As New ProgressDialog
        frmWait.StartWithParent(0)
        Application.DoEvents()
        _itemList.Items.Clear()
        ' Removes images from the end of both lists in step until one remains, which keeps the
        ' default image at index 0; with 5 images in each list, 4 passes leave only index 0. The
        ' large list must hold at least as many images as the small one.
        Do Until ilsmall.Images.Count = 1
            ilsmall.Images.RemoveAt(ilsmall.Images.Count - 1)
            _largeImages.Images.RemoveAt(_largeImages.Images.Count - 1)
        Loop
        _statusLabel.Text = ResourceStrings.LookupString(-46777216)
        Application.DoEvents()
        ' The scanner fills the items and adds their icons to both image lists.
        AppsScanner.LoadInstalledPrograms(_itemList, ilsmall, _largeImages)
        Application.DoEvents()
        ' Button text is the looked-up prefix followed by the item count.
        ButtonAdd.Text = ResourceStrings.LookupString(-46777168) & _itemList.Items.Count
        _statusLabel.Text = ResourceStrings.LookupString(-46777264)
        frmWait.Dispose()
        _itemList.EndUpdate()
        Application.DoEvents()
        Try
            ' Sizes are read on a background thread so the list is usable meanwhile; IsBackground
            ' lets the process exit without waiting for it, and a failure to start leaves the size
            ' column as loaded.
            SizesThread = New Thread(AddressOf FillSizes)
            SizesThread.IsBackground = True
            SizesThread.Start()
        Catch ex As Exception
        End Try

        ' After Clear nothing is selected, so both calls leave the selection controls disabled.
        UpdateForEmptySelection()
        UpdateForSelection()
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub _itemList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _itemList.SelectedIndexChanged
        UpdateForSelection()
    End Sub

    Private Sub _itemList_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles _itemList.MouseUp
        UpdateForEmptySelection()
    End Sub

    Private Sub _itemList_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles _itemList.ColumnClick
        ' ColumnSorter reorders the list by the clicked column.
        ColumnSorter.SortColumn(_itemList, e)
    End Sub

    Private Sub ShowSelectedProgram()
        ' Needs a selection; it is called only from UpdateForSelection after the count is checked.
        ' Subitem 1 may already hold size text written by FillSizes.
        With lblDate
            .Text = _itemList.SelectedItems(0).Text
        End With
        lblPublisher.Text = ResourceStrings.LookupString(-46777224) & _itemList.SelectedItems(0).SubItems(1).Text
        lblName.Text = ResourceStrings.LookupString(-46777335) & _itemList.SelectedItems(0).SubItems(2).Text
    End Sub

    Private Sub UninstallSelectedProgram()
        ' Reads the first selected item, which fails when nothing is selected; the toolbar button
        ' and the link that lead here are enabled only with a selection.
        Dim selectedApp As ListViewItem = _itemList.SelectedItems(0)
        Try
            ' Wait True with timeout -1 blocks until the command exits. If Shell throws, the error
            ' box appears and the dialog and key check still follow.
            Shell(selectedApp.SubItems(3).Text, AppWinStyle.NormalFocus, True, -1)
        Catch Ex As Exception
            MessageBox.Show(Me, Ex.Message & Environment.NewLine & _
                            ResourceStrings.LookupString(-46777321) & Environment.NewLine & _
                            ResourceStrings.LookupString(-46779431), _
                            ResourceStrings.LookupString(-46782886), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Application.DoEvents()
        Call New InfoDialog().ShowDialog()
        Application.DoEvents()
        ' The row is removed only when the key named in subitem 4 no longer exists; if the key
        ' remains, the row stays.
        If AppsScanner.SubKeyExists(selectedApp.SubItems(4).Text) = False Then
            ListViewHelper.RemoveSelectedItems(_itemList)
        End If
        ' Here the count comes before a suffix, while RefreshList puts a prefix before the count.
        ButtonAdd.Text = _itemList.Items.Count & ResourceStrings.LookupString(-46779520)
    End Sub

    Private Sub tmrStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TmrStart.Tick
        ' Disposing the timer stops it, so the tick, and this first RefreshList, run once.
        TmrStart.Dispose()
        RefreshList()
        ' From now on, a change to the update check box refreshes the list.
        IsFormOpened = False
    End Sub

    Private Sub DeleteSelectedEntry()
        Dim msg As String = ResourceStrings.LookupString(-46779504)
        ' The question is built from a prefix, the item text and a suffix; the registry is touched
        ' only on Yes.
        If MessageBox.Show(msg & _itemList.SelectedItems(0).Text & ResourceStrings.LookupString(-46779473), _
                            ResourceStrings.LookupString(-46777083), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
    DialogResult.Yes Then
            With AppsScanner
                ' The row is removed only when RemoveSubKeyTree returns True, so the list keeps
                ' showing entries whose removal did not succeed.
                If .RemoveSubKeyTree(_itemList.SelectedItems(0).SubItems(4).Text) Then
                    ListViewHelper.RemoveSelectedItems(_itemList)
                End If
            End With
        End If
    End Sub

    Private Sub FillSizes()
        Dim lvli As ListViewItem
        ' Runs on SizesThread and writes subitem 1 directly, which CheckForIllegalCrossThreadCalls
        ' = False allows. The per-item Try leaves a failing row's text unchanged and moves on to
        ' the next item.
        For Each lvli In _itemList.Items
            Try
                lvli.SubItems(1).Text = AppsScanner.GetEstimatedSizeText(lvli.SubItems(4).Text, lvli.SubItems(5).Text)
                Application.DoEvents()
            Catch
            End Try

        Next
    End Sub

    ''' <summary>
    ''' HasSelection turns True here when an item is selected and False when the selection is empty, so
    ''' the buttons follow the current selection.
    ''' </summary>
    Private Sub UpdateForSelection()
        If _itemList.SelectedItems.Count > 0 Then
            ShowSelectedProgram()
            HasSelection = True
            ' Status text is a prefix, the item text, a separator and the subitem 3 command.
            _statusLabel.Text = ResourceStrings.LookupString(-46779700) & _itemList.SelectedItems(0).Text & _
                ResourceStrings.LookupString(-46779695) & _itemList.SelectedItems(0).SubItems(3).Text
            _itemList.Focus()
            lblPreviews.Enabled = True
        Else
            HasSelection = False
            lblPreviews.Enabled = False
        End If
        tsbUninstall.Enabled = HasSelection
        tsbDelete.Enabled = HasSelection
        tsbAdd.Enabled = HasSelection
        lblRestoreRegistry.Enabled = HasSelection
        lblInstallRegistry.Enabled = HasSelection
    End Sub

    ''' <summary>
    ''' Called on MouseUp and after a refresh. It clears HasSelection when nothing is selected and never
    ''' sets it to True.
    ''' </summary>
    Private Sub UpdateForEmptySelection()
        If _itemList.SelectedItems.Count = 0 Then
            HasSelection = False
            _statusLabel.Text = ResourceStrings.LookupString(-46779635)
        End If
        tsbUninstall.Enabled = HasSelection
        tsbDelete.Enabled = HasSelection
        tsbAdd.Enabled = HasSelection
        lblRestoreRegistry.Enabled = HasSelection
        lblInstallRegistry.Enabled = HasSelection
    End Sub


#Region " Tool "

    Private Sub tsbUninstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbUninstall.Click
        UninstallSelectedProgram()
    End Sub

    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        DeleteSelectedEntry()
    End Sub

    Private Sub tsbAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbAdd.Click
        Call New ProgramDetailsDialog().ShowDialog()
    End Sub

    Private Sub tsbOptions_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles tsbOptions.ButtonClick
        ' Cycles through the three views: Expert (LargeIcon) to the Details item (List, name
        ' column 350) to Beginner (Details) to Expert. Each branch sets the same state as the
        ' matching menu click, and nothing changes if no item is checked.
        If ExpertPreviewToolStripMenuItem.Checked Then
            DetailsToolStripMenuItem.Checked = True
            ExpertPreviewToolStripMenuItem.Checked = False
            BeginnerPreviewToolStripMenuItem.Checked = False
            ClmName.Width = 350
            _itemList.View = View.List
        ElseIf DetailsToolStripMenuItem.Checked Then
            BeginnerPreviewToolStripMenuItem.Checked = True
            ExpertPreviewToolStripMenuItem.Checked = False
            DetailsToolStripMenuItem.Checked = False
            _itemList.View = View.Details
        ElseIf BeginnerPreviewToolStripMenuItem.Checked Then
            ExpertPreviewToolStripMenuItem.Checked = True
            DetailsToolStripMenuItem.Checked = False
            BeginnerPreviewToolStripMenuItem.Checked = False
            _itemList.View = View.LargeIcon
        End If
    End Sub

    Private Sub tsbHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbHelp.Click
        RefreshList()
    End Sub

    Private Sub tsbRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRestore.Click
        ' tsbRestore runs StartBackup and tsbbackup runs RestoreBackup; the context menu's Export
        ' and Refresh items follow the same pairing.
        StartBackup()
    End Sub

    Private Sub tsbbackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbbackup.Click
        RestoreBackup()
    End Sub

    Private Sub tsbExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbExit.Click
        ' Releases the registry roots before Application.Exit.
        UninstallerForm_Closing(Nothing, Nothing)
        Application.Exit()
    End Sub

    Private Sub tsbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRefresh.Click
        Dim dlg As New PreferencesDialog()
        ' Shown modally, with this form as owner.
        dlg.ShowDialog(Me)
    End Sub

#End Region

#Region "View"

    Private Sub ExpertPreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExpertPreviewToolStripMenuItem.Click
        ' Each view handler leaves exactly one view item checked, which the toolbar cycle depends
        ' on.
        ExpertPreviewToolStripMenuItem.Checked = True
        DetailsToolStripMenuItem.Checked = False
        BeginnerPreviewToolStripMenuItem.Checked = False
        _itemList.View = View.LargeIcon
    End Sub

    Private Sub DetailsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DetailsToolStripMenuItem.Click
        DetailsToolStripMenuItem.Checked = True
        ExpertPreviewToolStripMenuItem.Checked = False
        BeginnerPreviewToolStripMenuItem.Checked = False
        ClmName.Width = 350
        _itemList.View = View.List
    End Sub

    Private Sub BeginnerPreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BeginnerPreviewToolStripMenuItem.Click
        BeginnerPreviewToolStripMenuItem.Checked = True
        ExpertPreviewToolStripMenuItem.Checked = False
        DetailsToolStripMenuItem.Checked = False
        _itemList.View = View.Details
    End Sub

#End Region

#Region "Context Menu"

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        ' The context menu's Delete runs the uninstall and its Uninstall item deletes the entry,
        ' just as lblRestoreRegistry and lblInstallRegistry do.
        UninstallSelectedProgram()
    End Sub

    Private Sub UninstallToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UninstallToolStripMenuItem.Click
        DeleteSelectedEntry()
    End Sub

    Private Sub ShortCutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShortCutToolStripMenuItem.Click
        Call New ProgramDetailsDialog().ShowDialog()
    End Sub

    Private Sub ImageFileToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImageFileToolStripMenuItem.Click
        RefreshList()
    End Sub

    Private Sub ExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToolStripMenuItem.Click
        StartBackup()
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        RestoreBackup()
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        UninstallerForm_Closing(Nothing, Nothing)
        Application.Exit()
    End Sub

#End Region

#Region "Expert"

    Private Sub StartBackup()
        Me.Cursor = Cursors.WaitCursor
        ' Passes the save dialog with True; unlike RestoreBackup, no refresh follows.
        FileDialogHelper.ProcessFile(sfdReg, _statusLabel, True)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub RestoreBackup()
        Me.Cursor = Cursors.WaitCursor
        _statusLabel.Text = ResourceStrings.LookupString(-46776823)
        Application.DoEvents()
        ' The list is rescanned only when ProcessFile returns True; on False it is left as it is.
        If FileDialogHelper.ProcessFile(opfReg, _statusLabel) Then
            Application.DoEvents()
            RefreshList()
        End If
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Labels"

    Private Sub lblLoading_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lblLoading.LinkClicked
        ' Opened modally; the main list is not refreshed when it closes.
        Call New MassUninstallForm().ShowDialog()
    End Sub

    Private Sub lblPreviews_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lblPreviews.LinkClicked
        Call New ProgramDetailsDialog().ShowDialog()
    End Sub

    Private Sub lblInstallRegistry_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lblInstallRegistry.LinkClicked
        DeleteSelectedEntry()
    End Sub

    Private Sub lblRestoreRegistry_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lblRestoreRegistry.LinkClicked
        UninstallSelectedProgram()
    End Sub

    ''' <summary>
    ''' Found is Static, so each click resumes one past the last match and wraps to 0 at the end,
    ''' or when the list has shrunk below it.
    ''' The loop runs Count + 1 times, so after a full lap the starting item is tested again. InStr
    ''' returns 0 when there is no match, so any position counts as True. An empty search text
    ''' matches the next item, because InStr with an empty pattern returns 1.
    ''' </summary>
    Private Sub llLoad_Click(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llLoad.LinkClicked
        Static Found As Short = -1
        ' Example: with three items and Found at 1 from the last match, the four passes test items
        ' 2, 0, 1 and 2. With an empty list, Found wraps to 0, the bound check skips the lookup
        ' and the message shows. A count above 32767 makes CShort throw OverflowException.
        For x As Short = 0 To CShort(Me._itemList.Items.Count)
            Found += 1S
            If Found >= _itemList.Items.Count Then
                Found = 0
            End If
            ' Lowering both strings makes the match case-insensitive.
            If Found < _itemList.Items.Count AndAlso InStr(Me._itemList.Items.Item(Found).Text.ToLower, Me.txtSearch.Text.ToLower) Then
                Me._itemList.Focus()
                Me._itemList.Items.Item(Found).Selected = True
                Me._itemList.Items.Item(Found).EnsureVisible()
                Application.DoEvents()
                Exit Sub
            End If
        Next
        ' Only the first selected item is deselected before the not-found message.
        If Me._itemList.SelectedItems.Count > 0 Then
            Me._itemList.SelectedItems.Item(0).Selected = False
        End If
        MessageBox.Show(Me, "no " + txtSearch.Text + " found!, try type another options", "Search App", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    Private Sub lblIntallRegistry(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Dim RegistrySeparator As String
        Dim SearcRegItemPath, indstallDateReg As String
        Try
            Dim currentApp As String = Application.StartupPath
            ' CreateDirectory does nothing if the folder already exists.
            Directory.CreateDirectory(currentApp + "/CleanFiles")
            Application.DoEvents()
            ' Copies the file in the Windows folder to the startup folder, overwriting any earlier
            ' copy; lblRestoreRegistryFile copies it back.
            File.Copy(WinPath + ResourceStrings.LookupString(-46776845), Application.StartupPath + ResourceStrings.LookupString(-46776956), True)
            Dim KeyNames As String = IniFile.ReadIniKeys(WinPath + ResourceStrings.LookupString(-46776845), ResourceStrings.LookupString(-46776916))
            ' The single Char defaults to Chr(0), so the key names are split on null characters.
            Dim separatorApplication(0) As Char
            For Each FileName As String In KeyNames.Split(separatorApplication)
                RegistrySeparator = IniFile.ReadIniEntryFromSection(WinPath + ResourceStrings.LookupString(-46776845), ResourceStrings.LookupString(-46776916), FileName)
                ' CompareMethod.Binary makes the test case-sensitive. A value containing the
                ' marker is written back with it removed, for example "DisplayName=Foo" becomes
                ' "Foo"; the InstallDate check below works the same way.
                If InStr(RegistrySeparator, "DisplayName=", CompareMethod.Binary) Then
                    SearcRegItemPath = RegistrySeparator.Replace("DisplayName=", String.Empty)
                    IniFile.WriteIniEntry(WinPath + ResourceStrings.LookupString(-46776845), ResourceStrings.LookupString(-46776916), FileName, SearcRegItemPath)
                End If
                If InStr(RegistrySeparator, "InstallDate=", CompareMethod.Binary) Then
                    indstallDateReg = RegistrySeparator.Replace("InstallDate=", String.Empty)
                    IniFile.WriteIniEntry(WinPath + ResourceStrings.LookupString(-46776845), ResourceStrings.LookupString(-46776916), FileName, indstallDateReg)
                End If
            Next
            Dim Msg As String = ResourceStrings.LookupString(-46777017)
            If System.Windows.Forms.MessageBox.Show(Me, Msg, _
                                                    ResourceStrings.LookupString(-46777083), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' Regedit is started with the looked-up argument only on Yes.
                Process.Start("regedit", ResourceStrings.LookupString(-46777029))
            End If
        Catch rs As Exception
            ' Any failure shows its message; steps already done, such as the copy and earlier
            ' writes, are not undone.
            System.Windows.Forms.MessageBox.Show(rs.Message)
        End Try
    End Sub

    Private Sub lblRestoreRegistryFile(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Try
            Dim AppPath As String = Application.StartupPath
            Dim BackupFile As String = AppPath + ResourceStrings.LookupString(-46776956)
            ' Overwrites the file in the Windows folder with the copy made by lblIntallRegistry;
            ' if no copy exists, File.Copy throws and the catch shows the message.
            File.Copy(BackupFile, WinPath + ResourceStrings.LookupString(-46776845), True)
            Dim msg As String = "Restore Registry!, if you found problems try overwrite registry with save backup." & vbNewLine & _
                                "by Double on  the registry file saved previously"
            MessageBox.Show(Me, msg, "Restore Registry", MessageBoxButtons.OK, _
                             MessageBoxIcon.Information)
        Catch rs As Exception
            MessageBox.Show(rs.Message)
        End Try

    End Sub

#End Region

End Class
