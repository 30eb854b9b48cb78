Partial Public NotInheritable Class SetupWizardForm

    ''' <summary>
    ''' InitializeWizard runs second so the designer's controls already exist.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeWizard()

    End Sub

End Class
