Partial Public NotInheritable Class InputForm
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

    Private txtNewLegacy As System.Windows.Forms.TextBox
    Private btnNewLegacyOK As System.Windows.Forms.Button
    Private pbIcon As System.Windows.Forms.PictureBox
    Private lblPrompt As System.Windows.Forms.Label

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
