' Lists every favorite shortcut, checks the links concurrently, then offers to record the dead
' ones and to delete or move the checked rows. A click runs InitCheckLinks and then CheckLinks on
' the UI thread. CheckLinks starts one ItemWorker thread per row and keeps at most MaxThreads
' outstanding by pumping messages while threadcount is high. Each worker's result comes back
' through UpdateItem, which updates the row and counts it. When the count reaches url_count,
' Favoriten_Status_So_Setzen restores the controls and runs WriteDeadFavorites.
Imports System.IO
Imports System.Threading

''' <summary>
''' Lists favorites and checks each link on its own background thread. Workers report back through
''' UpdateItem, which hands each report to the UI thread, one at a time.
''' </summary>
Public NotInheritable Class FavoritesViewer

    ''' <summary>
    ''' True from InitCheckLinks until Favoriten_Status_So_Setzen; while it is set, Select_Btn_Click
    ''' cancels instead of starting a new run.
    ''' </summary>
    Private check_started As Boolean
    ''' <summary>
    ''' Set by a click during a run. CheckLinks' wait loop sees it on its next pass, because
    ''' DoEvents lets that click handler run.
    ''' </summary>
    Private cancelled As Boolean
    Private checked_counter As Integer
    ''' <summary>
    ''' Overwritten by each new worker, so it holds only the most recently started thread, the one
    ''' StopCheckThread can reach.
    ''' </summary>
    Private check_thread As Thread
    ''' <summary>
    ''' Workers started but not yet reported: CheckLinks adds one per start and UpdateItem takes one
    ''' away per report.
    ''' </summary>
    Private threadcount As Integer
    Public Shared Status As MainWindow
    Private updating As Boolean
    ''' <summary>
    ''' Row count taken when a run starts; it is both the progress bar maximum and the report count
    ''' at which the run completes.
    ''' </summary>
    Private url_count As Integer
    Private progress As ProgressDialog

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Aborts the last started worker and pumps messages until its state leaves Running, so the
    ''' status text repaints and pending UpdateItem calls can finish meanwhile.
    ''' </summary>
    Private Sub StopCheckThread()
        If Not (Me.check_thread Is Nothing) AndAlso (Me.check_thread.ThreadState = System.Threading.ThreadState.Running) Then
            Status.LabelCurProcess.Text = "Stopping..."
            Application.DoEvents()
            Me.check_thread.Abort()
            Do While Me.check_thread.ThreadState = System.Threading.ThreadState.Running
                Application.DoEvents()
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Returns False, with the buttons re-enabled, when the list is empty; otherwise it resets
    ''' counters and flags and returns True so the caller goes on to CheckLinks.
    ''' </summary>
    Private Function InitCheckLinks() As Boolean
        Status.ProgressBarCur.Visible = True

        Me.Check_Btn.Enabled = False
        Me.DeleteField.Enabled = False

        Application.DoEvents()

        Me.url_count = Me.FavoritesList.Items.Count
        If (Me.url_count = 0) Then
            Status.ProgressBarCur.Visible = False
            Me.Check_Btn.Enabled = True
            Me.DeleteField.Enabled = True
            Return False
        End If
        Status.ProgressBarCur.Maximum = Me.url_count
        Status.ProgressBarCur.Value = 0
        Status.ProgressBarCur.Visible = True
        Me.checked_counter = 0
        Me.threadcount = 0
        Me.check_started = True
        Me.cancelled = False
        Me.Select_Btn.Text = "Stop checking"
        Status.LabelCurProcess.Text = "Checking..."
        Return True
    End Function

    ''' <summary>
    ''' Walks the rows in order, marking each as being checked and starting its worker. With
    ''' MaxThreads at 5, starting the fifth worker makes threadcount 5, and the loop below waits
    ''' until a report brings it to 4 before the sixth row starts. An exception for one row is
    ''' swallowed and the next row is tried.
    ''' </summary>
    Private Sub CheckLinks()
        Dim i As Integer

        With Me.FavoritesList
            For i = 0 To Me.url_count - 1
                Try
                    ' Clears the icon until UpdateItem sets 1 for dead or 2 for alive.
                    .Items(i).ImageIndex = -1

                    .Items(i).SubItems(3).Text = "Checking..."
                    .Items(i).EnsureVisible()
                    Application.DoEvents()
                    Me.threadcount += 1
                    Dim worker As New ItemWorker(i, Me, .Items(i).SubItems(1).Text)
                    Me.check_thread = New Thread(AddressOf worker.CheckLink)

                    Me.check_thread.IsBackground = True
                    Me.check_thread.Start()

                    ' The pumping is required: each worker's UpdateItem waits in Invoke for the UI
                    ' thread, and only these DoEvents calls let it run and lower threadcount.
                    ' Without them this loop would never end.
                    Do While Me.threadcount >= MaxThreads
                        Application.DoEvents()
                        If Me.cancelled Then
                            Exit Do
                        End If
                    Loop
                    ' On cancel, rows not yet reached stay untouched, and workers already started
                    ' still report through UpdateItem.
                    If Me.cancelled Then
                        StopCheckThread()
                        Favoriten_Status_So_Setzen("Cancelled by user")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                Application.DoEvents()
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Common end of a run, on completion and on cancel: restores the button text, clears the
    ''' flags, hides the progress bar, re-enables the buttons and then offers the dead-link file.
    ''' </summary>
    Private Sub Favoriten_Status_So_Setzen(ByVal statustext As String)
        Me.Select_Btn.Text = "Select all"
        Me.check_started = False
        Me.cancelled = False
        Status.LabelCurProcess.Text = statustext

        Status.ProgressBarCur.Visible = False
        Status.ProgressBarCur.Value = 0

        Me.Check_Btn.Enabled = True
        Me.DeleteField.Enabled = True

        WriteDeadFavorites()
    End Sub

    ''' <summary>
    ''' Asks only when the number of checked rows differs from url_count. The file is first
    ''' truncated, with any error ignored, then reopened for appending. It gets a shortcut header,
    ''' then, for each Dead row with a stored URL, that URL, a carriage return and a URL= line with
    ''' its host.
    ''' </summary>
    Private Sub WriteDeadFavorites()
        Dim itemlength As Integer = Me.url_count
        If itemlength <> Me.FavoritesList.CheckedItems.Count Then
            If MessageBox.Show("Write dead favorites to file?", "Write file", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim writer As StreamWriter
                ' The user's own folder, which a user without administrator rights can write (the
                ' system directory is not).
                Dim deadFile As String = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) & "\iem_dead.url"
                Try
                    writer = New StreamWriter(deadFile, False)
                    writer.Write(String.Empty)
                    writer.Flush()
                    writer.Close()
                Catch ex As Exception
                End Try

                writer = New StreamWriter(deadFile, True)
                writer.WriteLine("[InternetShortcut]")
                writer.WriteLine("Checked with: IE Manager")
                writer.WriteLine("URL=about:blank")
                Dim item As ListViewItem
                For Each item In Me.FavoritesList.Items
                    If item.SubItems(3).Text = "Dead" AndAlso item.SubItems(2).Text <> String.Empty Then
                        writer.WriteLine((item.SubItems(2).Text & Chr(13) & "URL=" & remove_http(item.SubItems(1).Text)))
                    End If
                Next item
                writer.Flush()
                writer.Close()
                MessageBox.Show(Me, "Dead favorites written to" & vbCrLf & "iem_dead.url in your user folder.", "wrote iem_dead.url", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        End If
    End Sub

    Private Function remove_http(ByVal favoriten_url As String) As String
        Dim url_without_http As String = favoriten_url.Remove(0, If(favoriten_url.Contains("://"), favoriten_url.IndexOf("://") + 3, 0))
        Dim i As Integer = 0
        Dim slash As Integer = url_without_http.IndexOf("/")
        If slash < 0 Then
            Return url_without_http
        End If
        Return url_without_http.Substring(i, slash)
    End Function

    Public Sub UpdateItem(ByVal listviewPosition As Short, ByVal url As String, ByVal isdead As Boolean, ByVal statustext As String)
        ' A worker's report runs on the UI thread, and the lock lets one report at a time wait for
        ' it. A report that arrives after the window is gone is dropped.
        If Me.InvokeRequired Then
            SyncLock Me
                Try
                    Me.Invoke(New Action(Of Short, String, Boolean, String)(AddressOf UpdateItem), listviewPosition, url, isdead, statustext)
                Catch ex As InvalidOperationException
                End Try
            End SyncLock
            Return
        End If

        ' updating is set while a report is applied; with reports coming one at a time this does
        ' not wait.
        Do While Me.updating
            Application.DoEvents()
        Loop

        Me.updating = True
        Try
            ' Column 2 gets the URL the worker ended at and column 3 its status text. The Checked
            ' box marks dead rows, so the delete button acts on them.
            Me.FavoritesList.Items(CInt(listviewPosition)).SubItems(2).Text = url
            Me.FavoritesList.Items(CInt(listviewPosition)).SubItems(3).Text = statustext
            Me.FavoritesList.Items(CInt(listviewPosition)).Checked = isdead
            If statustext = "Dead" Then
                Me.FavoritesList.Items(CInt(listviewPosition)).ImageIndex = 1
            Else
                Me.FavoritesList.Items(CInt(listviewPosition)).ImageIndex = 2
            End If
        Catch ex As Exception
        End Try

        ' Counted even when the row update throws, so the throttle in CheckLinks and the
        ' completion test stay in step with the reports.
        Me.threadcount -= 1
        Me.checked_counter += 1

        Status.ProgressBarCur.Value = Me.checked_counter

        Application.DoEvents()

        ' With 12 rows, the twelfth report makes checked_counter 12 and finishes the run.
        If Me.checked_counter >= Me.url_count Then
            Favoriten_Status_So_Setzen("Complete")
        End If
        Me.updating = False
    End Sub

    ''' <summary>
    ''' Starts LoadTimer rather than loading here, so the window can appear before the list is
    ''' filled.
    ''' </summary>
    Private Sub FavoritesViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' UpdateItem runs its reports on the UI thread. This stays from when workers set control
        ' properties themselves.
        CheckForIllegalCrossThreadCalls = False

        Me.LoadTimer.Enabled = True
    End Sub

    Private Sub FavoritesViewer_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        StopCheckThread()
    End Sub

    Private Sub Check_Btn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim num As DialogResult = New SettingsDialog().ShowDialog()
    End Sub

    ''' <summary>
    ''' Acts on the checked rows. RunMode "Yes" deletes each row's shortcut file (SubItems(4)); any
    ''' other value moves it into a Dead Links folder under the favorites folder. Cancelling the
    ''' progress dialog stops at the current row and leaves earlier rows done. A row whose file
    ''' operation throws stays listed but still counts toward progress.
    ''' </summary>
    Private Sub DeleteField_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.progress = New ProgressDialog()
        Dim selected As ListView.CheckedListViewItemCollection = Me.FavoritesList.CheckedItems
        If (selected.Count = 0) Then
            MessageBox.Show(Me, "Please select at least 1 favorite.", "unable to process.", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return
        End If

        Dim count As Integer = 0
        If (RunMode = "Yes") Then
            If MessageBox.Show(Me, "IE Manager recommends that you do NOT select ALL favorites." & vbCrLf & "It would take several minutes and it would need a lot of system resources!" & vbCrLf & vbCrLf & "IE Manager will only scan a maximum of 5000 favorites." & vbCrLf & vbCrLf & "Proceed?", "protection", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) <> DialogResult.Yes Then
                ' user cancels
                Return
            End If
            Status.LabelCurProcess.Text = "Idle"
            Application.DoEvents()

            ' display progress form
            Me.progress.SetAnimation(ProgressAnimation.FileDelete)
            Me.progress.StartDialog(Me.Handle.ToInt32(), "IE Manager Favorite", "Deleted. Please Wait..", selected.Count)
            Thread.Sleep(1000)

            ' remove list entries
            For Each item As ListViewItem In selected
                ' detect cancels
                If Me.progress.UpdateProgress(count, selected.Count, "Deleting " & item.Text) Then
                    ' dispose progress before exit
                    Me.progress.Dispose()
                    Return
                End If

                Try
                    ShellFileOperation.DeleteFiles(item.SubItems(4).Text, False)
                    item.Remove()
                Catch ex As Exception
                End Try
                count += 1
                Application.DoEvents()
            Next
        Else
            If MessageBox.Show(Me, "Move checked favorites to a separate folder?", "Move favorites", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then
                Return
            End If
            Status.LabelCurProcess.Text = "Moving..."
            Application.DoEvents()

            ' display progress form
            Me.progress.SetAnimation(ProgressAnimation.FileMove)
            Me.progress.StartDialog(Me.Handle.ToInt32(), "IE Manager Favorite", "Moving. Please Wait..", selected.Count)
            Thread.Sleep(1000)

            Dim targetFolder As String = FavoritesFolder() & "\Dead Links"
            If Not Directory.Exists(targetFolder) Then
                Directory.CreateDirectory(targetFolder)
            End If

            For Each item As ListViewItem In selected
                ' detect cancels
                If Me.progress.UpdateProgress(count, selected.Count, "Moving " & item.Text) Then
                    ' dispose progress before exit
                    Me.progress.Dispose()
                    Return
                End If

                Try
                    ShellFileOperation.MoveDirectory(item.SubItems(4).Text, targetFolder, False, True)
                    item.Remove()
                Catch ex As Exception
                End Try
                count += 1
                Application.DoEvents()
            Next
        End If

        ' dispose progress form
        Me.progress.Dispose()
        Status.LabelCurProcess.Text = "Complete!"
    End Sub

    ''' <summary>
    ''' One button both starts and stops a run. During a run it only raises cancelled, which
    ''' CheckLinks picks up while pumping messages.
    ''' </summary>
    Private Sub Select_Btn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.check_started Then
            Me.cancelled = True
            Return
        End If

        If InitCheckLinks() Then
            CheckLinks()
        End If
    End Sub

    ''' <summary>
    ''' Runs once, because the timer is disposed on its first tick; the whole favorites tree is then
    ''' read into the list under the wait cursor.
    ''' </summary>
    Private Sub LoadTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.LoadTimer.Dispose()
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        Dim loader As New ItemLoader()

        loader.Favorites_Einlesen(Me.FavoritesList, Me.IEM_ImageList, "", Status.LabelCurProcess)
        Status.LabelCurProcess.Text = "Loaded " & CStr(Me.FavoritesList.Items.Count) & " favorites."
        Me.Cursor = Cursors.Default
    End Sub
End Class
