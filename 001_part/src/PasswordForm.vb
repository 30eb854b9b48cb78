''' <summary>
''' MainForm goes on only when this returns OK and AppState.Password is not empty.
''' </summary>
Public NotInheritable Class PasswordForm

    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
        ' The gradient fills the form's whole background image.
        AppState.ApplyGradientBackground(Me, Color.White, Color.LightSteelBlue)
        AppState.StylePasswordBox(txtPassword)
        AppState.StylePasswordBox(txtConfirm)
    End Sub

    ''' <summary>
    ''' An empty password, or one that the confirmation does not repeat, keeps the dialog open.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If txtPassword.Text = String.Empty OrElse txtPassword.Text <> txtConfirm.Text Then
            txtPassword.Focus()
            Exit Sub
        End If
        AppState.Password = txtPassword.Text
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        lblCapsLock.Visible = AppState.IsCapsLockOn()
    End Sub

End Class
