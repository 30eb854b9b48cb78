Partial Public NotInheritable Class ExplorerForm
    Friend _currentTitle As String

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent, so the designer controls already exist.
        InitializeExplorer()
    End Sub

End Class
