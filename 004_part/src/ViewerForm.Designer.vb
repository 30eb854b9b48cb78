Partial Public NotInheritable Class ViewerForm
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

    Private GroupBox1 As System.Windows.Forms.GroupBox
    Private GroupBox2 As System.Windows.Forms.GroupBox
    Private Button1 As System.Windows.Forms.Button
    Private GroupBox3 As System.Windows.Forms.GroupBox
    Private Button2 As System.Windows.Forms.Button
    Private Button3 As System.Windows.Forms.Button
    Private TrackBar1 As System.Windows.Forms.TrackBar
    Private Label1 As System.Windows.Forms.Label
    Private PictureBox1 As System.Windows.Forms.PictureBox
    Private Label2 As System.Windows.Forms.Label
    Private PictureBox2 As System.Windows.Forms.PictureBox
    Private Label3 As System.Windows.Forms.Label
    Private PictureBox3 As System.Windows.Forms.PictureBox
    Private Label4 As System.Windows.Forms.Label
    Private Label5 As System.Windows.Forms.Label
    Private Label6 As System.Windows.Forms.Label
End Class
