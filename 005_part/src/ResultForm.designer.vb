Partial Public NotInheritable Class ResultForm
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

    Private btnBakFavBrowse As System.Windows.Forms.Button
    Private btnBackup As System.Windows.Forms.Button
    Private btnRestore As System.Windows.Forms.Button
    Private btnRFavBrowse As System.Windows.Forms.Button
    Private btnSelectAll As System.Windows.Forms.Button
    Private btnClose As System.Windows.Forms.Button
    Private chName As System.Windows.Forms.ColumnHeader
    Private chAddress As System.Windows.Forms.ColumnHeader
    Private chFolder As System.Windows.Forms.ColumnHeader
    Private lnkFolder As System.Windows.Forms.LinkLabel
    Public ResultList As System.Windows.Forms.ListView
    Private results As ResultSet

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
