''' <summary>
''' MainForm goes on only when this returns OK and AppState.Password is not empty.
''' </summary>
Public NotInheritable Class PasswordForm

    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
