Partial Public NotInheritable Class ExplorerForm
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

    Private TabControl1 As System.Windows.Forms.TabControl
    Private TabPage1 As System.Windows.Forms.TabPage
    Private Button1 As System.Windows.Forms.Button
    Private LinkLabel1 As System.Windows.Forms.LinkLabel
    Private LinkLabel2 As System.Windows.Forms.LinkLabel
    Private LinkLabel3 As System.Windows.Forms.LinkLabel
    Private Label1 As System.Windows.Forms.Label
    Private ListView1 As System.Windows.Forms.ListView
    Private Label2 As System.Windows.Forms.Label
    Private ExpTree1 As ExpTreeLib.ExpTree
    Private Label3 As System.Windows.Forms.Label
    Private Label4 As System.Windows.Forms.Label
    Private PictureBox1 As System.Windows.Forms.PictureBox
    Private PictureBox2 As System.Windows.Forms.PictureBox
    Private LinkLabel4 As System.Windows.Forms.LinkLabel
    Private LinkLabel5 As System.Windows.Forms.LinkLabel
    Private Label5 As System.Windows.Forms.Label
    Private Label6 As System.Windows.Forms.Label
    Private ImageList1 As System.Windows.Forms.ImageList
    Private ImageList2 As System.Windows.Forms.ImageList
End Class
