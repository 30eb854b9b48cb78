Public NotInheritable Class AboutForm

    Public Sub New()
        InitializeComponent()
        ' This must follow InitializeComponent, which creates the form's controls.
        InitializeForm()
    End Sub

End Class
