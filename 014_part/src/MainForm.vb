Option Strict On
Option Explicit On
Option Infer Off

Imports System.Resources
Imports Microsoft.Win32
Imports System.Windows.Forms.Keys
Imports System.Security.Permissions

Public NotInheritable Class MainForm

    Private refreshing As Boolean
    Private versionInfo As FileVersionInfo
    Private manager As StartupManager

    Public Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent, so the designer-created controls already exist.
        InitializeForm()
    End Sub

    Private Sub InitializeForm()
        versionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
        Me.Text = versionInfo.ProductName & " " & versionInfo.FileVersion
        Me.Icon = Resources.GetAppIcon()
        RefreshList()
    End Sub

    ''' <summary>
    ''' Lists every startup entry afresh. A new manager reads the saved list again and counts its
    ''' mismatches from zero; image 0 is the icon of entries that have none.
    ''' </summary>
    Friend Sub RefreshList()
        refreshing = True
        TaskList.Items.Clear()
        ImageList2.Images.Clear()
        ImageList2.Images.Add(Resources.GetLogoBitmap())
        manager = New StartupManager(TaskList, ImageList2)
        manager.CollectRunningModules()
        ' Every location is listed with its disabled twin; False lets mismatches count.
        manager.SetLocalMachineRunEntry(False)
        manager.SetLocalMachineRunOnceEntry(False)
        manager.SetAllLocalMachineEntries(False)
        manager.SetCurrentUserRunEntry(False)
        manager.SetCurrentUserRunOnceEntry(False)
        manager.SetAllCurrentUserEntries(False)
        manager.ScanStartupFolders(False)
        manager.ScanStartMenuFolders(False)
        StatusLabel.Text = "Not in the saved list: " & manager.GetMismatchCount().ToString()
        refreshing = False
    End Sub

    Private Sub TSB_Refresh_Click(ByVal sender As Object, ByVal e As EventArgs)
        RefreshList()
    End Sub

    ' Checking an entry enables it, unchecking disables it: it moves from where it is now to its twin.
    Private Sub TaskList_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs)
        If Not refreshing Then manager.MoveItemFile(TaskList.Items(e.Index), e.CurrentValue = CheckState.Checked)
    End Sub

    Private Sub TSB_RegEnable_Click(ByVal sender As Object, ByVal e As EventArgs)
        For Each item As ListViewItem In TaskList.SelectedItems
            item.Checked = True
        Next
    End Sub

    Private Sub TSB_RegDisable_Click(ByVal sender As Object, ByVal e As EventArgs)
        For Each item As ListViewItem In TaskList.SelectedItems
            item.Checked = False
        Next
    End Sub

    Private Sub TSMI_DeleteItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        For Each item As ListViewItem In TaskList.SelectedItems
            manager.DeleteItemFile(item)
        Next
        ShellHelpers.RemoveSelected(TaskList)
    End Sub

    ' The add items carry their location in Tag; the program to add is picked in a file dialog.
    Private Sub AddTo_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using dialog As New OpenFileDialog()
            If dialog.ShowDialog(Me) = DialogResult.OK Then AddProgram(CStr(CType(sender, ToolStripItem).Tag), dialog.FileName)
        End Using
    End Sub

    Friend Sub AddProgram(ByVal location As String, ByVal program As String)
        manager.SaveShortcut(manager.GetStartupLocation(location, True), IO.Path.GetFileNameWithoutExtension(program), program)
        RefreshList()
    End Sub

    ' Saves the startup list; entries added later are then highlighted.
    Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs)
        manager.ExportEntries()
        RefreshList()
    End Sub

    Private Sub TSB_TaskProp_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using tasks As New TaskListForm()
            tasks.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using options As New OptionsForm()
            options.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using about As New AboutForm()
            about.ShowDialog(Me)
        End Using
    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        manager.CloseRegistryKeys()
    End Sub

End Class
