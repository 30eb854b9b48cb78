Partial Class PasswordForm

    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private About2 As System.Windows.Forms.Button
    Private btnUpdate As System.Windows.Forms.Button
    Private txtLicense As System.Windows.Forms.TextBox
    Private txtContact As System.Windows.Forms.TextBox
    Private Timer1 As System.Windows.Forms.Timer
    Private ToolTip1 As System.Windows.Forms.ToolTip
    Private FormEffect1 As System.Windows.Forms.Label
    Private lblDonationeMail As System.Windows.Forms.Label

End Class
