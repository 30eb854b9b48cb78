Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If

        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form

    Private components As System.ComponentModel.IContainer
    Private Timer1 As System.Windows.Forms.Timer
    Private ToolStrip1 As System.Windows.Forms.ToolStrip
    Private TSB_Refresh As System.Windows.Forms.ToolStripButton
    Private TSB_Add As System.Windows.Forms.ToolStripButton
    Private TSB_Back As System.Windows.Forms.ToolStripButton
    Private TSB_Forward As System.Windows.Forms.ToolStripButton
    Private TSB_Up As System.Windows.Forms.ToolStripButton
    Private TSB_Home As System.Windows.Forms.ToolStripButton
    Private TSB_StartThis As System.Windows.Forms.ToolStripButton
    Private TSB_ChangeIcon As System.Windows.Forms.ToolStripButton
    Private TSB_ShowInExplorer As System.Windows.Forms.ToolStripSplitButton
    Private TSB_New As System.Windows.Forms.ToolStripButton
    Private TSB_RegEnable As System.Windows.Forms.ToolStripButton
    Private TSB_RegDisable As System.Windows.Forms.ToolStripButton
    Private TSB_TaskProp As System.Windows.Forms.ToolStripButton
    Private StatusStrip1 As System.Windows.Forms.StatusStrip
    Private ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private TSMI_Programs As System.Windows.Forms.ToolStripMenuItem
    Private TSMI_Tasks As System.Windows.Forms.ToolStripMenuItem
    Private TSMI_Services As System.Windows.Forms.ToolStripMenuItem
    Private TSMI_Drivers As System.Windows.Forms.ToolStripMenuItem
    Private TSMI_Explorer As System.Windows.Forms.ToolStripMenuItem
    Private TSMI_Internet As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Private ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Private SplitContainer1 As System.Windows.Forms.SplitContainer
    Private Btn_SeeDetails As System.Windows.Forms.Button
    Private SplitContainer2 As System.Windows.Forms.SplitContainer
    Private Btn_SeeElements As System.Windows.Forms.Button
    Private Pic_Shortcut As System.Windows.Forms.PictureBox
    Private TextBox4 As System.Windows.Forms.TextBox
    Private cmdLabel As System.Windows.Forms.ToolStripStatusLabel
    Private StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Private ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader32 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Private ImageList2 As System.Windows.Forms.ImageList
    Private ImageList4 As System.Windows.Forms.ImageList
    Private TreeView1 As System.Windows.Forms.TreeView
    Public TaskList As System.Windows.Forms.ListView
    Private ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Private Reg_startAllusers As System.Windows.Forms.ToolStripMenuItem
    Private sep2 As System.Windows.Forms.ToolStripSeparator
    Private Reg_Defender As System.Windows.Forms.ToolStripMenuItem
    Private sep6 As System.Windows.Forms.ToolStripSeparator
    Private Reg_StartupOnce As System.Windows.Forms.ToolStripMenuItem
    Private Reg_RunOnce As System.Windows.Forms.ToolStripMenuItem
    Private sep3 As System.Windows.Forms.ToolStripSeparator
    Private StartupRun As System.Windows.Forms.ToolStripMenuItem
    Private Reg_Run As System.Windows.Forms.ToolStripMenuItem
    Private sep1 As System.Windows.Forms.ToolStripSeparator
    Private tsm_folderAllUsers As System.Windows.Forms.ToolStripMenuItem
    Private tsm_folderCurrentUser As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private sep4 As System.Windows.Forms.ToolStripSeparator
    Private tsm_explor_user As System.Windows.Forms.ToolStripMenuItem
    Private tsm_explor_machine As System.Windows.Forms.ToolStripMenuItem
    Private tsm_explor_enc As System.Windows.Forms.ToolStripMenuItem
    Private sep5 As System.Windows.Forms.ToolStripSeparator
    Private tsm_Enable As System.Windows.Forms.ToolStripMenuItem
    Private tsm_disable As System.Windows.Forms.ToolStripMenuItem
    Private tsm_PropertiesFolder As System.Windows.Forms.ToolStripMenuItem
    Private tsm_PropertiesFile As System.Windows.Forms.ToolStripMenuItem
    Private TSMI_DeleteItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Private sep12 As System.Windows.Forms.ToolStripSeparator
    Private tsb_openAs As System.Windows.Forms.ToolStripButton
End Class
