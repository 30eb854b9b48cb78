Partial Public NotInheritable Class ReportForm
    Inherits System.Windows.Forms.Form

    Private reportInfo As ReportData

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private tcSelectBrowsers As System.Windows.Forms.TabControl
    Private tpAllBrowsers As System.Windows.Forms.TabPage
    Private lvBrowsers As System.Windows.Forms.ListView
    Private btnCancel As System.Windows.Forms.Button
    Private btnSetDefault As System.Windows.Forms.Button
    Private btnOK As System.Windows.Forms.Button
    Private lnkBrowsers As System.Windows.Forms.LinkLabel
    Private lblBrowsers As System.Windows.Forms.Label
    Private chBrowser As System.Windows.Forms.ColumnHeader
    Private chBrowserName As System.Windows.Forms.ColumnHeader
    Private chBrowserPath As System.Windows.Forms.ColumnHeader

    Public Sub New()
        LoadReport()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
