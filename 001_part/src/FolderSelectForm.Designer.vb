Partial Class FolderSelectForm

    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Button1 As System.Windows.Forms.Button
    Private FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Private GroupBox1 As System.Windows.Forms.GroupBox
    Private RadioButton1 As System.Windows.Forms.RadioButton
    Private RadioButton2 As System.Windows.Forms.RadioButton
    Private OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Private Label1 As System.Windows.Forms.Label
    Private Button2 As System.Windows.Forms.Button

End Class
