Partial Public NotInheritable Class ConfigForm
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

    Private lblDescription As System.Windows.Forms.Label
    Private lvThemesList As System.Windows.Forms.ListView
    Private GroupConfiguration As System.Windows.Forms.GroupBox
    Private TrackBar1 As System.Windows.Forms.TrackBar
    Private Label1 As System.Windows.Forms.Label
    Private lblCurrentDeviceVolume As System.Windows.Forms.Label
    Private lblMute As System.Windows.Forms.Label
    Private GroupBox1 As System.Windows.Forms.GroupBox
    Private Label3 As System.Windows.Forms.Label
    Private Label4 As System.Windows.Forms.Label
    Private Label5 As System.Windows.Forms.Label
    Private numBalance As System.Windows.Forms.NumericUpDown
    Private numVolume As System.Windows.Forms.NumericUpDown
    Private btnSet As System.Windows.Forms.Button
    Private btnRefresh As System.Windows.Forms.Button
    Private lblTrackBarValue As System.Windows.Forms.Label
    Private ImageList1 As System.Windows.Forms.ImageList
    Private ImageList2 As System.Windows.Forms.ImageList
End Class
