Public NotInheritable Class MassUninstallForm

	Public Shared SharedSettings As UninstallerForm

	Public Sub New()

		' This call is required by the designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		ApplyTitleAndIcon()

	End Sub

#Region "Subs"

	Private Sub ApplyTitleAndIcon()
		Me.Text = AppTitles.GetMassUninstallTitle()
		Me.Icon = AppIcons.GetMassUninstallIcon()
	End Sub

	Private Sub MassUninstallForm_Load(sender As Object, e As EventArgs)
	End Sub

	''' <summary>
	''' Checks for the status of programs.
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Private Sub programStatus(sender As Object, e As ItemCheckEventArgs)
		' ItemCheck fires before the new state is applied, so CheckedItems.Count still holds the
		' old total and is adjusted by one toward the coming state.
		If Not e.CurrentValue = CheckState.Checked Then
			genericProgramStatus(Me.programList.Items.Count, Me.programList.CheckedItems.Count + 1)
		Else
			genericProgramStatus(Me.programList.Items.Count(), Me.programList.CheckedItems.Count() - 1)
		End If
	End Sub

	''' <summary>
	''' Validates the form
	''' </summary>
	Private Sub validateForm(ByVal sender As Object, ByVal e As EventArgs)
		If Me.programList.SelectedItems.Count > 0 Then
			Me.cmdunselectall.Enabled = True
		Else
			Me.cmdunselectall.Enabled = False
		End If
	End Sub

	Private Sub sortList(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
		ColumnSorter.SortColumn(Me.programList, e)
	End Sub

	''' <summary>
	''' itemCount counts the items and checkedCount the checked ones. With 0 items everything
	''' is off. With 0 checked only cmdselectall is on. With 5 of 5 checked cmdselectall is off and
	''' the rest are on.
	''' </summary>
	Private Sub genericProgramStatus(ByVal itemCount As Integer, ByVal checkedCount As Integer)

		If itemCount = 0 Then
			cmdselectall.Enabled = False
			btnremovelog.Enabled = False
			cmdstart.Enabled = False
		Else
			If checkedCount = 0 Then
				cmdselectall.Enabled = True
				btnremovelog.Enabled = False
				cmdstart.Enabled = False
			ElseIf itemCount = checkedCount Then
				cmdselectall.Enabled = False
				btnremovelog.Enabled = True
				cmdstart.Enabled = True
			Else
				cmdselectall.Enabled = True
				btnremovelog.Enabled = True
				cmdstart.Enabled = True
			End If
		End If
	End Sub

	Private Sub startUninstall(ByVal sender As Object, ByVal e As EventArgs)

		Dim progress As New ProgressDialog

		Dim checkedItems As ListView.CheckedListViewItemCollection = programList.CheckedItems

		If MessageBox.Show(Me, ResourceStrings.LookupString(-46782494), ResourceStrings.LookupString(-46782559), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

		progress.SetAnimation(ProgressAnimation.FileDelete)
		progress.StartWithLines(0, ResourceStrings.LookupString(-46782648), ResourceStrings.LookupString(-46782625))

		' DoEvents lets the progress dialog paint and take a cancel while this loop runs on the UI
		' thread.
		Application.DoEvents()

		Dim done As Integer = 0
		For Each folderItem As ListViewItem In checkedItems

			If progress.UpdateProgress(done, checkedItems.Count, ResourceStrings.LookupString(-46783752) & folderItem.Text) Then
				progress.Dispose()
				'Function exited or cancel pressed
				Me.Enabled = True
				Exit Sub
			End If

			' Only a deleted folder leaves the list; a failed one stays listed and checked. The text
			' goes by value, so the suffix the delete appends does not reach the item.
			Try
				If FileOperation.RecycleFolder((folderItem.Text), False) = 0 Then folderItem.Remove()
			Catch
			End Try

			done += 1

			Application.DoEvents()

		Next

		progress.Dispose()

		Application.DoEvents()

		' The done text shows only when every checked folder was deleted.
		If programList.CheckedItems.Count = 0 Then StatusLabel.Text = ResourceStrings.LookupString(-46782600)

		validateForm(Nothing, Nothing)

		' Removing items raises no ItemCheck, so the buttons are recomputed from the final counts.
		genericProgramStatus(programList.Items.Count, programList.CheckedItems.Count)

	End Sub

	Private Sub scanProgramFiles(ByVal sender As Object, ByVal e As EventArgs)
		Me.Cursor = Cursors.WaitCursor
		' Clearing first keeps a rescan from listing folders twice.
		Me.programList.Items.Clear()
		Dim folder As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
		' The ProgramFiles folder is "" on Mono; the ProgramFiles variable names it there.
		If folder = String.Empty Then folder = Environment.GetEnvironmentVariable("ProgramFiles")
		FileScanner.AddProgramFolders(folder, Me.programList, StatusLabel)
		Me.Cursor = Cursors.Default
		validateForm(Nothing, Nothing)
		genericProgramStatus(programList.Items.Count, programList.CheckedItems.Count)
	End Sub

	Private Sub showInExplorer(ByVal sender As Object, ByVal e As EventArgs)
		Try
			' With nothing selected, SelectedItems(0) throws and the catch makes the click do
			' nothing.
			System.Diagnostics.Process.Start("explorer.exe", "/select,""" & programList.SelectedItems(0).Text)
		Catch ex As Exception

		End Try
	End Sub

	Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs)
		For Each item As ListViewItem In programList.Items
			item.Checked = True
		Next
		genericProgramStatus(Me.programList.Items.Count(), Me.programList.CheckedItems.Count())
	End Sub

	Private Sub btnremovelog_Click(sender As Object, e As EventArgs)
		For Each item As ListViewItem In programList.Items
			item.Checked = False
		Next
		genericProgramStatus(Me.programList.Items.Count(), Me.programList.CheckedItems.Count())

	End Sub
#End Region

End Class
