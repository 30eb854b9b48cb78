''' <summary>
''' MainForm goes on only when this returns OK and AppState.Password is not empty.
''' </summary>
Public NotInheritable Class PasswordForm

    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
        ' The gradient fills the form's whole background image.
        AppState.ApplyGradientBackground(Me, Color.White, Color.LightSteelBlue)
        AppState.StylePasswordBox(txtLicense)
        AppState.StylePasswordBox(txtContact)
    End Sub

    ''' <summary>
    ''' An empty password, or one that the confirmation does not repeat, keeps the dialog open.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If txtLicense.Text = String.Empty OrElse txtLicense.Text <> txtContact.Text Then
            txtLicense.Focus()
            Exit Sub
        End If
        AppState.Password = txtLicense.Text
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormEffect1.Visible = AppState.IsCapsLockOn()
    End Sub

End Class
