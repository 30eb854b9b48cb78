' Lists the scheduled tasks in a ListView with each task's next run time, program and small shell
' icon, and lets the user run or delete the selected task. Rows show each task name with a
' looked-up suffix removed, and every handler appends that suffix back to reopen the task by name.
' The schand field holds the last task opened. ImageList1 keeps the logo at index 0 as the
' fallback icon.
Imports TaskScheduler

Public NotInheritable Class TaskListForm

    Dim schand As TaskScheduler.Task
    Dim myTasks As ScheduledTasks

    Public Sub New()
        InitializeComponent()
        InitializeTasks()
    End Sub

    Private Sub InitializeTasks()
        myTasks = New ScheduledTasks()
        Me.Text = StringLookup.GetString(604371075)
        Me.Icon = Resources.GetAppIcon()
        ImageList1.Images.Add(Resources.GetLogoBitmap())
    End Sub

    Private Sub TaskListForm_Load(sender As Object, e As EventArgs)
        ' The loop trims ImageList1 back to the logo alone, so on each load the task icons start
        ' again at index 1.
        Do While ImageList1.Images.Count <> 1
            Try
                ImageList1.Images.RemoveAt(ImageList1.Images.Count - 1)
            Catch ex As Exception
            End Try
        Loop

        ' The upper bound of 3 gives four columns, and the fourth stays Nothing.
        Dim items(3) As String
        Dim item As ListViewItem
        Dim taskIcon As Icon
        For Each taskName As String In myTasks.GetTaskNames()
            items(0) = taskName.Replace(StringLookup.GetString(604371097), String.Empty)
            schand = myTasks.OpenTask(taskName)
            items(1) = CStr(schand.NextRunTime)
            items(2) = schand.ApplicationName
            item = New ListViewItem(items)
            taskIcon = ShellNative.GetFileIcon(items(2), ShellNative.ThumbnailSize.Small, String.Empty)
            If taskIcon IsNot Nothing Then
                ImageList1.Images.Add(taskIcon)
                ' For example, with the logo at 0, the first task whose program has an icon gets
                ' index 1 and the next gets 2, while tasks without an icon share index 0.
                item.ImageIndex = ImageList1.Images.Count - 1
            Else
                item.ImageIndex = 0
            End If
            ListView1.Items.Add(item)
        Next
        If ListView1.Items.Count <> 0 Then
            ' Selecting the top row raises SelectedIndexChanged, which fills the detail labels for
            ' that row.
            ListView1.TopItem.Selected = True
        End If
    End Sub

    Private Sub btn_run_Click(sender As Object, e As EventArgs)
        If ListView1.SelectedItems.Count = 0 Then
            MessageBox.Show(Me, StringLookup.GetString(604371300), StringLookup.GetString(604371324), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return
        End If
        Try
            schand = myTasks.OpenTask(ListView1.SelectedItems(0).Text & StringLookup.GetString(604371097))
            ' DoEvents handles pending window messages so the form can repaint before the task is
            ' started.
            Application.DoEvents()
            schand.Run()
        Catch ex As Exception
            MessageBox.Show(ex.Message, StringLookup.GetString(604365430), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub Btn_Delete_Click(sender As Object, e As EventArgs)
        If ListView1.SelectedItems.Count = 0 Then
            MessageBox.Show(Me, StringLookup.GetString(604371300), StringLookup.GetString(604371324), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return
        End If
        If MessageBox.Show(Me, StringLookup.GetString(604371279) & ListView1.SelectedItems(0).Text & StringLookup.GetString(604371261), StringLookup.GetString(604371211), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
            Try
                myTasks.DeleteTask(ListView1.SelectedItems(0).Text & StringLookup.GetString(604371097))
                Application.DoEvents()
                ' The row is removed only after DeleteTask returns. If DeleteTask throws, the row
                ' and labels stay and the error is shown instead.
                ShellHelpers.RemoveSelected(ListView1)
                Lbl_2.Text = String.Empty
                Lbl_1.Text = String.Empty
            Catch ex As Exception
                MessageBox.Show(ex.Message, StringLookup.GetString(604365430), MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This runs on every selection change, including when the selection is cleared, and the check
    ''' below returns early in that case.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' Details of the selected task: when it last ran, and the arguments it runs with.
        If ListView1.SelectedItems.Count = 0 Then Return
        schand = myTasks.OpenTask(ListView1.SelectedItems(0).Text & StringLookup.GetString(604371097))
        Lbl_1.Text = CStr(schand.MostRecentRunTime)
        Lbl_2.Text = schand.Parameters
    End Sub

    Private Sub Btn_Modify_Click(sender As Object, e As EventArgs)
        Close()
    End Sub

End Class
