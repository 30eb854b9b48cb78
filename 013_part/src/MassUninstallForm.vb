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
	''' selectedIndex is the item count and checkedIndex the checked count. With 0 items everything
	''' is off. With 0 checked only cmdselectall is on. With 5 of 5 checked cmdselectall is off and
	''' the rest are on.
	''' </summary>
	Private Sub genericProgramStatus(ByVal selectedIndex As Integer, ByVal checkedIndex As Integer)

		If selectedIndex = 0 Then
			cmdselectall.Enabled = False
			btnremovelog.Enabled = False
			cmdstart.Enabled = False
		Else
			If checkedIndex = 0 Then
				cmdselectall.Enabled = True
				btnremovelog.Enabled = False
				cmdstart.Enabled = False
			ElseIf selectedIndex = checkedIndex Then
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

		Dim k As New ProgressDialog

		Dim checkedItems As ListView.CheckedListViewItemCollection = programList.CheckedItems

		If MessageBox.Show(Me, ResourceStrings.LookupString(-46782494), ResourceStrings.LookupString(-46782559), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

		k.SetAnimation(ProgressAnimation.FileDelete)
		k.StartWithLines(0, ResourceStrings.LookupString(-46782648), ResourceStrings.LookupString(-46782625))

		' DoEvents lets the progress dialog paint and take a cancel while this loop runs on the UI
		' thread.
		Application.DoEvents()

		Dim k1 As Integer = 0
		For Each aUninstaller As ListViewItem In checkedItems

			If k.UpdateProgress(k1, checkedItems.Count, ResourceStrings.LookupString(-46783752) & aUninstaller.Text) Then
				k.Dispose()
				'Function exited or cancel pressed
				Me.Enabled = True
				Exit Sub
			End If

			' Only a deleted folder leaves the list; a failed one stays listed and checked. The text
			' goes by value, so the suffix the delete appends does not reach the item.
			Try
				If FileOperation.DeleteFolderQuietly((aUninstaller.Text), False) = 0 Then aUninstaller.Remove()
			Catch
			End Try

			k1 += 1

			Application.DoEvents()

		Next

		k.Dispose()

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
