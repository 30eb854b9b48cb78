Partial Public NotInheritable Class EntryForm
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
    Private ListView1 As System.Windows.Forms.ListView
    Private Button1 As System.Windows.Forms.Button
    Private ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Private ImageList1 As System.Windows.Forms.ImageList
End Class
