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

    ''' <summary>
    ''' Opens the wizard on its first page.
    ''' </summary>
    Private Sub InitializeWizard()
        AdvancedWizard1.ShowPage(0)
    End Sub

End Class
