''' <summary>
''' Window titled with the product name and icon; CurrentState is shared by every instance.
''' </summary>
Public NotInheritable Class ProgressForm
    Public Shared CurrentState As AppState
    Private _controller As AppController

    Public Sub New()
        InitializeComponent()
        InitializeForm()
    End Sub

    Private Sub InitializeForm()
        Me.Text = AppInfo.GetProductName()
        Me.Icon = Resources.GetAppIcon()
    End Sub

End Class
