''' <summary>
''' Host window of the favorites viewer: shows FavoritesViewer inside it, with the status text and
''' progress bar that FavoritesViewer drives through FavoritesViewer.Status.
''' </summary>
Public NotInheritable Class MainWindow
    Inherits System.Windows.Forms.Form

    Public LabelCurProcess As ToolStripStatusLabel
    Public ProgressBarCur As ToolStripProgressBar
    Private StatusBar As StatusStrip
    Private MainMenu As MenuStrip
    Private Viewer As FavoritesViewer

    Public Sub New()
        Me.LabelCurProcess = New ToolStripStatusLabel("Idle")
        Me.ProgressBarCur = New ToolStripProgressBar()
        Me.ProgressBarCur.Visible = False
        Me.StatusBar = New StatusStrip()
        Me.StatusBar.Items.AddRange(New ToolStripItem() {Me.LabelCurProcess, Me.ProgressBarCur})
        Me.MainMenu = New MenuStrip()
        Me.MainMenu.Items.Add("Browser settings", Nothing, AddressOf Me.Settings_Click)
        Me.MainMenu.Items.Add("Add-ons", Nothing, AddressOf Me.AddOns_Click)
        Me.MainMenu.Items.Add("About", Nothing, AddressOf Me.About_Click)
        Me.Text = "IE Manager"
        FavoritesViewer.Status = Me
        Me.Viewer = New FavoritesViewer()
        Me.Viewer.TopLevel = False
        Me.ClientSize = New System.Drawing.Size(Me.Viewer.Width, Me.Viewer.Height + Me.MainMenu.Height + Me.StatusBar.Height)
        Me.Viewer.Dock = DockStyle.Fill
        Me.Controls.Add(Me.Viewer)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.MainMenu)
        Me.Viewer.Show()
    End Sub

    Private Sub Settings_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim settings As New BrowserSettingsForm()
        settings.Show(Me)
    End Sub

    Private Sub AddOns_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim addOns As New AddOnManagerForm()
        addOns.Show(Me)
    End Sub

    Private Sub About_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim about As New AboutForm()
        about.ShowDialog(Me)
    End Sub
End Class
