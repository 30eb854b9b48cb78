''' <summary>
''' MDI parent that checks the license at startup and then hosts five child windows, each with its
''' own handler. Every handler follows one pattern: if its field is empty or disposed, it creates,
''' parents and shows the child; otherwise it activates the existing child. Each handler then sets
''' the status label to that view's resource string. Load ends by opening the EntryForm view, so
''' that view is the first window shown.
''' </summary>
Public NotInheritable Class MainForm
    ''' <summary>
    ''' Each field keeps one child, so a repeat request reuses the open window; the field is Nothing
    ''' until that child is first opened.
    ''' </summary>
    Private myIconsView As ViewerForm = Nothing
    Private myInstallerView As ConfigForm = Nothing
    Private myOS_UpdaterView As ExplorerForm = Nothing
    Private ViewApps As ListingForm = Nothing
    Private ViewThemes As EntryForm = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Startup stops only when the copy is not activated and exactly zero trial days remain;
    ''' otherwise the EntryForm view opens.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        'Check whether the copy is activated or still in its trial period
        If Not LicenseManager.IsActivated() AndAlso LicenseManager.GetRemainingTrialDays() = 0 Then
            ' Any answer but Yes goes straight to exit.
            If Windows.Forms.DialogResult.Yes = MessageBox.Show(Me, ResourceStrings.GetString(450603118), _
         ResourceStrings.GetString(450603166), MessageBoxButtons.YesNo, MessageBoxIcon.Information) Then
                'Open in default browser
                Dim s As String = _helpTarget
                Try
                    ' Process.Start passes the help target to the shell's default handler; on
                    ' failure the catch shows the target text so the user can open it by hand.
                    Dim iDummy As Process = Process.Start(s)
                Catch
                    MessageBox.Show(Me, ResourceStrings.GetString(450603258) & s, ResourceStrings.GetString(450603274), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If
            ' Return stops Load here, so no child window opens while the application shuts down.
            Application.Exit()
            Return
        End If

        'Finaly
        Me.OnThemesShow(Nothing, EventArgs.Empty)
        Return
    End Sub

    Private Sub OnThemesShow(ByVal sender As Object, ByVal e As System.EventArgs)
        ' IsDisposed covers a child the user has closed, whose reference the field still holds.
        If Me.ViewThemes Is Nothing OrElse Me.ViewThemes.IsDisposed Then
            Me.ViewThemes = New EntryForm()
            Me.ViewThemes.MdiParent = Me
            Me.ViewThemes.Show()
        Else
            Me.ViewThemes.Activate()
        End If
        Me.lblApplicationStatus.Text = ResourceStrings.GetString(450603289)
    End Sub

    Private Sub AppsShow(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.ViewApps Is Nothing OrElse Me.ViewApps.IsDisposed Then
            Me.ViewApps = New ListingForm()
            Me.ViewApps.MdiParent = Me
            Me.ViewApps.Show()
        Else
            Me.ViewApps.Activate()
        End If
        Me.lblApplicationStatus.Text = ResourceStrings.GetString(450603343)
    End Sub

    Private Sub OS_Updates_Show(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.myOS_UpdaterView Is Nothing OrElse Me.myOS_UpdaterView.IsDisposed Then
            Me.myOS_UpdaterView = New ExplorerForm()
            Me.myOS_UpdaterView.MdiParent = Me
            Me.myOS_UpdaterView.Show()
        Else
            Me.myOS_UpdaterView.Activate()
        End If
        Me.lblApplicationStatus.Text = ResourceStrings.GetString(450603348)
    End Sub

    Private Sub InstallerShow(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.myInstallerView Is Nothing OrElse Me.myInstallerView.IsDisposed Then
            ' The wait cursor spans only creation and the first Show; reactivating an open child
            ' skips it.
            Me.Cursor = Cursors.WaitCursor
            Me.myInstallerView = New ConfigForm()
            Me.myInstallerView.MdiParent = Me
            Me.myInstallerView.Show()
            Me.Cursor = Cursors.Default
        Else
            Me.myInstallerView.Activate()
        End If
        Me.lblApplicationStatus.Text = ResourceStrings.GetString(450603405)
    End Sub

    Private Sub IconShortcutShow(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.myIconsView Is Nothing OrElse Me.myIconsView.IsDisposed Then
            Me.Cursor = Cursors.WaitCursor
            Me.myIconsView = New ViewerForm()
            Me.myIconsView.MdiParent = Me
            Me.myIconsView.Show()
            Me.Cursor = Cursors.Default
        Else
            Me.myIconsView.Activate()
        End If
        Me.lblApplicationStatus.Text = ResourceStrings.GetString(450603489)
    End Sub

End Class
