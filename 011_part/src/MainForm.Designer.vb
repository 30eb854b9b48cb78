Partial Class MainForm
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

    Private ToolStrip As System.Windows.Forms.ToolStrip
    Private StatusStrip As System.Windows.Forms.StatusStrip
    Private SplitContainer1 As System.Windows.Forms.SplitContainer
    Private StartButton As System.Windows.Forms.Button
    Private ContinueButton As System.Windows.Forms.Button
    Private StopButton As System.Windows.Forms.Button
    Private PauseButton As System.Windows.Forms.Button
    Private SplitContainer2 As System.Windows.Forms.SplitContainer
    Private ServiceListView As System.Windows.Forms.ListView
    Private RefreshButton As System.Windows.Forms.Button
    Private OptionDropDownButton As System.Windows.Forms.ToolStripSplitButton
    Private RunasOption As System.Windows.Forms.ToolStripMenuItem
    Private ConfigOption As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private ExitOption As System.Windows.Forms.ToolStripButton
    Private StartToolButton As System.Windows.Forms.ToolStripButton
    Private StopToolButton As System.Windows.Forms.ToolStripButton
    Private PauseToolButton As System.Windows.Forms.ToolStripButton
    Private ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private FavouriteToolButton As System.Windows.Forms.ToolStripButton
    Private ConfigToolButton As System.Windows.Forms.ToolStripButton
    Private ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private ModeToolButton As System.Windows.Forms.ToolStripButton
    Private ViewToolButton As System.Windows.Forms.ToolStripButton
    Private RefreshToolButton As System.Windows.Forms.ToolStripButton
    Private HelpToolButton As System.Windows.Forms.ToolStripSplitButton
    Private AboutMnu As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Private GoWebsite As System.Windows.Forms.ToolStripButton
    Private ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Private AboutToolButton As System.Windows.Forms.ToolStripButton
    Private ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private Worker As System.ComponentModel.BackgroundWorker
    Private TTip As System.Windows.Forms.Timer
    Private Name_Col As System.Windows.Forms.ColumnHeader
    Private DisplayName_Col As System.Windows.Forms.ColumnHeader
    Private ServiceType_Col As System.Windows.Forms.ColumnHeader
    Private Status_Col As System.Windows.Forms.ColumnHeader
    Private StartType_Col As System.Windows.Forms.ColumnHeader
    Private LogOnAs_Col As System.Windows.Forms.ColumnHeader
    Private Description_Col As System.Windows.Forms.ColumnHeader
    Private PathName_Col As System.Windows.Forms.ColumnHeader
    Private Dependent_Col As System.Windows.Forms.ColumnHeader
    Private ServiceInfoLabel As System.Windows.Forms.Label
    Private ServiceIconPictureBox As System.Windows.Forms.PictureBox
    Private InfoStatusLbl As System.Windows.Forms.ToolStripStatusLabel
    Private StatusLbl As System.Windows.Forms.ToolStripStatusLabel
    Private ServiceImageList As System.Windows.Forms.ImageList
    Private CMenu As System.Windows.Forms.ContextMenuStrip
    Private StartCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private StopCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private PauseCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ContinueCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private CMenuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private StartTypeCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private AutomaticCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ManualCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private CMenuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private FavouriteCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WebpageCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private CMenuSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private ConfigCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Private CMenuSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private AboutToolButtonCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private CMenuSeparator5 As System.Windows.Forms.ToolStripSeparator
    Private ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Private CMenuSeparator6 As System.Windows.Forms.ToolStripSeparator
    Private ToolStripButton1 As System.Windows.Forms.ToolStripButton
End Class
