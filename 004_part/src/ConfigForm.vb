' Child window built by InitializeComponent; MainForm opens it through InstallerShow.
Partial Public NotInheritable Class ConfigForm

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
