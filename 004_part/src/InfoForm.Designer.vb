Partial Public NotInheritable Class InfoForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private PictureBox1 As System.Windows.Forms.PictureBox
    Private lblMessage As System.Windows.Forms.Label
    Private btnOK As System.Windows.Forms.Button
    Public _messageLabel As System.Windows.Forms.Label
    Public _inputBox As System.Windows.Forms.TextBox
End Class
