Imports Microsoft.Win32
Imports System.Windows.Forms

Public NotInheritable Class OptionsForm

    ''' <summary>
    ''' Shared, so every instance of this form uses the same keys.
    ''' </summary>
    Private Shared curUser As RegistryKey
    Private Shared allUsers As RegistryKey

    Public Sub New()
        InitializeComponent()
        InitializeForm()
    End Sub

End Class
