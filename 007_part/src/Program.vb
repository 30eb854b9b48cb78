''' <summary>
''' The setup wizard is the program's only window.
''' </summary>
Module Program

    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New SetupWizardForm())
    End Sub

End Module
