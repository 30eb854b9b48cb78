' Child window whose constructor only builds its controls through InitializeComponent.
Partial Public NotInheritable Class InfoForm

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
