''' <summary>
''' Main window: takes its title and icon from the product data and shows the About dialog modally.
''' The dialog is disposed by Using, because a modal form is only hidden when it closes.
''' </summary>
Public NotInheritable Class MainForm
    Private _controller As AppController

    Public Sub New()
        InitializeComponent()
        InitializeForm()
    End Sub

    Private Sub InitializeForm()
        Me.Text = AppInfo.GetProductName()
        Me.Icon = Resources.GetAppIcon()
    End Sub

    Private Sub ShowAbout(ByVal sender As Object, ByVal e As EventArgs)
        Using about As New AboutForm()
            about.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ExitOption_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

End Class
