Partial Public NotInheritable Class ExplorerForm
    Friend _currentTitle As String

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent, so the designer controls already exist.
        InitializeExplorer()
    End Sub

    ''' <summary>
    ''' The folder tree fills itself when created; the window keeps its first title here.
    ''' </summary>
    Private Sub InitializeExplorer()
        _currentTitle = Me.Text
    End Sub

End Class
