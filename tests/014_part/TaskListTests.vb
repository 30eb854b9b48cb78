''' <summary>
''' The scheduled-tasks window on a task file of its own in the tasks folder.
''' </summary>
Public Class TaskListTests

    <Fact>
    Public Sub Tasks_ListShowDetailsRunDeleteAndClose()
        Dim name As String = "Suite014Task" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim folderIsNew As Boolean = Not Directory.Exists(TaskScheduler.ScheduledTasks.Folder)
        Directory.CreateDirectory(TaskScheduler.ScheduledTasks.Folder)
        Dim file As String = IO.Path.Combine(TaskScheduler.ScheduledTasks.Folder, name & StringLookup.GetString(604371097))
        IO.File.WriteAllLines(file, {"/bin/true", "--quiet", "2030-01-02 03:04:05"})
        Try
            Using form As New TaskListForm()
                form.Show()
                Dim list As ListView = CType(Ui.Field(form, "ListView1"), ListView)
                Dim row As ListViewItem = list.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = name)
                Assert.Equal({CStr(New Date(2030, 1, 2, 3, 4, 5)), "/bin/true"}, {row.SubItems(1).Text, row.SubItems(2).Text})
                row.Selected = True
                Assert.Equal("--quiet", CType(Ui.Field(form, "Lbl_2"), Label).Text)
                Assert.Equal(CStr(Date.MinValue), CType(Ui.Field(form, "Lbl_1"), Label).Text)

                Ui.ClickOn(form, "btn_run")
                Assert.Equal(4, IO.File.ReadAllLines(file).Count(Function(l) l <> String.Empty))

                Ui.ClickLater("MessageBoxForm", "Yes")
                Ui.ClickOn(form, "Btn_Delete")
                Assert.False(IO.File.Exists(file))
                Assert.DoesNotContain(row, list.Items.Cast(Of ListViewItem)())

                Ui.ClickOn(form, "Btn_Modify")
                Assert.False(form.Visible)
            End Using
        Finally
            IO.File.Delete(file)
            If folderIsNew Then Directory.Delete(TaskScheduler.ScheduledTasks.Folder, True)
        End Try
    End Sub

End Class
