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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList4 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSB_Refresh = New System.Windows.Forms.ToolStripButton("Refresh")
        Me.TSB_Add = New System.Windows.Forms.ToolStripButton("Add")
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSB_Back = New System.Windows.Forms.ToolStripButton("Back")
        Me.TSB_Forward = New System.Windows.Forms.ToolStripButton("Forward")
        Me.TSB_Up = New System.Windows.Forms.ToolStripButton("Up")
        Me.TSB_Home = New System.Windows.Forms.ToolStripButton("Home")
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSB_StartThis = New System.Windows.Forms.ToolStripButton("Start")
        Me.TSB_ChangeIcon = New System.Windows.Forms.ToolStripButton("Icon")
        Me.TSB_ShowInExplorer = New System.Windows.Forms.ToolStripSplitButton("Show")
        Me.TSMI_Programs = New System.Windows.Forms.ToolStripMenuItem("Programs")
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_Tasks = New System.Windows.Forms.ToolStripMenuItem("Scheduled tasks")
        Me.TSMI_Services = New System.Windows.Forms.ToolStripMenuItem("Services")
        Me.TSMI_Drivers = New System.Windows.Forms.ToolStripMenuItem("Drivers")
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_Explorer = New System.Windows.Forms.ToolStripMenuItem("Explorer")
        Me.TSMI_Internet = New System.Windows.Forms.ToolStripMenuItem("Internet")
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSB_New = New System.Windows.Forms.ToolStripButton("New")
        Me.TSB_RegEnable = New System.Windows.Forms.ToolStripButton("Enable")
        Me.TSB_RegDisable = New System.Windows.Forms.ToolStripButton("Disable")
        Me.TSB_TaskProp = New System.Windows.Forms.ToolStripButton("Tasks")
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_openAs = New System.Windows.Forms.ToolStripButton("Open as")
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.cmdLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.Btn_SeeElements = New System.Windows.Forms.Button()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TaskList = New System.Windows.Forms.ListView()
        Me.ColumnHeader27 = New System.Windows.Forms.ColumnHeader() With {.Text = "Name", .Width = 140}
        Me.ColumnHeader28 = New System.Windows.Forms.ColumnHeader() With {.Text = "Command", .Width = 220}
        Me.ColumnHeader29 = New System.Windows.Forms.ColumnHeader() With {.Text = "Found", .Width = 50}
        Me.ColumnHeader30 = New System.Windows.Forms.ColumnHeader() With {.Text = "Location", .Width = 150}
        Me.ColumnHeader31 = New System.Windows.Forms.ColumnHeader() With {.Text = "Running", .Width = 55}
        Me.ColumnHeader32 = New System.Windows.Forms.ColumnHeader() With {.Text = "Target", .Width = 200}
        Me.ColumnHeader33 = New System.Windows.Forms.ColumnHeader() With {.Text = "Type", .Width = 60}
        Me.Pic_Shortcut = New System.Windows.Forms.PictureBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Btn_SeeDetails = New System.Windows.Forms.Button()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Reg_Run = New System.Windows.Forms.ToolStripMenuItem("Add to Run (all users)")
        Me.StartupRun = New System.Windows.Forms.ToolStripMenuItem("Add to Run (current user)")
        Me.sep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Reg_RunOnce = New System.Windows.Forms.ToolStripMenuItem("Add to RunOnce (all users)")
        Me.Reg_StartupOnce = New System.Windows.Forms.ToolStripMenuItem("Add to RunOnce (current user)")
        Me.sep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Reg_startAllusers = New System.Windows.Forms.ToolStripMenuItem("Start for all users")
        Me.Reg_Defender = New System.Windows.Forms.ToolStripMenuItem("Defender")
        Me.sep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsm_folderAllUsers = New System.Windows.Forms.ToolStripMenuItem("Add to Startup folder (all users)")
        Me.tsm_folderCurrentUser = New System.Windows.Forms.ToolStripMenuItem("Add to Startup folder (current user)")
        Me.sep4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsm_explor_user = New System.Windows.Forms.ToolStripMenuItem("Add to Explorer Run (current user)")
        Me.tsm_explor_machine = New System.Windows.Forms.ToolStripMenuItem("Add to Explorer Run (all users)")
        Me.tsm_explor_enc = New System.Windows.Forms.ToolStripMenuItem("Explorer")
        Me.sep5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsm_Enable = New System.Windows.Forms.ToolStripMenuItem("Enable")
        Me.tsm_disable = New System.Windows.Forms.ToolStripMenuItem("Disable")
        Me.TSMI_DeleteItem = New System.Windows.Forms.ToolStripMenuItem("Delete")
        Me.sep6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsm_PropertiesFolder = New System.Windows.Forms.ToolStripMenuItem("Folder properties")
        Me.tsm_PropertiesFile = New System.Windows.Forms.ToolStripMenuItem("File properties")
        Me.sep12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem("Save list")
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem("Options")
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem("About")
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.TSB_ShowInExplorer.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_Programs, Me.ToolStripSeparator5, Me.TSMI_Tasks, Me.TSMI_Services, Me.TSMI_Drivers, Me.ToolStripSeparator6, Me.TSMI_Explorer, Me.TSMI_Internet})
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSB_Refresh, Me.TSB_Add, Me.ToolStripSeparator1, Me.TSB_Back, Me.TSB_Forward, Me.TSB_Up, Me.TSB_Home, Me.ToolStripSeparator2, Me.TSB_StartThis, Me.TSB_ChangeIcon, Me.TSB_ShowInExplorer, Me.ToolStripSeparator3, Me.TSB_New, Me.TSB_RegEnable, Me.TSB_RegDisable, Me.TSB_TaskProp, Me.ToolStripSeparator4, Me.tsb_openAs})
        AddHandler Me.TSB_Refresh.Click, AddressOf Me.TSB_Refresh_Click
        AddHandler Me.TSMI_Programs.Click, AddressOf Me.TSB_Refresh_Click
        AddHandler Me.TSB_Add.Click, AddressOf Me.AddTo_Click
        AddHandler Me.TSB_New.Click, AddressOf Me.AddTo_Click
        AddHandler Me.TSB_RegEnable.Click, AddressOf Me.TSB_RegEnable_Click
        AddHandler Me.TSB_RegDisable.Click, AddressOf Me.TSB_RegDisable_Click
        AddHandler Me.TSB_TaskProp.Click, AddressOf Me.TSB_TaskProp_Click
        AddHandler Me.TSMI_Tasks.Click, AddressOf Me.TSB_TaskProp_Click
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdLabel, Me.StatusLabel})
        '
        'TaskList
        '
        Me.TaskList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader29, Me.ColumnHeader30, Me.ColumnHeader31, Me.ColumnHeader32, Me.ColumnHeader33})
        Me.TaskList.CheckBoxes = True
        Me.TaskList.ContextMenuStrip = Me.ContextMenuStrip3
        Me.TaskList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TaskList.FullRowSelect = True
        Me.TaskList.HideSelection = False
        Me.TaskList.SmallImageList = Me.ImageList2
        Me.TaskList.UseCompatibleStateImageBehavior = False
        Me.TaskList.View = System.Windows.Forms.View.Details
        AddHandler Me.TaskList.ItemCheck, AddressOf Me.TaskList_ItemCheck
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Reg_Run, Me.StartupRun, Me.sep1, Me.Reg_RunOnce, Me.Reg_StartupOnce, Me.sep2, Me.Reg_startAllusers, Me.Reg_Defender, Me.sep3, Me.tsm_folderAllUsers, Me.tsm_folderCurrentUser, Me.sep4, Me.tsm_explor_user, Me.tsm_explor_machine, Me.tsm_explor_enc, Me.sep5, Me.tsm_Enable, Me.tsm_disable, Me.TSMI_DeleteItem, Me.sep6, Me.tsm_PropertiesFolder, Me.tsm_PropertiesFile, Me.sep12, Me.ToolStripMenuItem3, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
        ' The location that each add item adds to.
        Me.TSB_Add.Tag = strRunCurrentUser
        Me.TSB_New.Tag = strRunCurrentUser
        Me.Reg_Run.Tag = strRun
        Me.StartupRun.Tag = strRunCurrentUser
        Me.Reg_RunOnce.Tag = strRunOnce
        Me.Reg_StartupOnce.Tag = strRunOnceCurrentUser
        Me.tsm_folderAllUsers.Tag = strCurrentUserStartup
        Me.tsm_folderCurrentUser.Tag = strAllUsersStartup
        Me.tsm_explor_user.Tag = strSecondaryUserStartup
        Me.tsm_explor_machine.Tag = strUserStartup
        For Each item As System.Windows.Forms.ToolStripMenuItem In New System.Windows.Forms.ToolStripMenuItem() {Me.Reg_Run, Me.StartupRun, Me.Reg_RunOnce, Me.Reg_StartupOnce, Me.tsm_folderAllUsers, Me.tsm_folderCurrentUser, Me.tsm_explor_user, Me.tsm_explor_machine}
            AddHandler item.Click, AddressOf Me.AddTo_Click
        Next
        AddHandler Me.tsm_Enable.Click, AddressOf Me.TSB_RegEnable_Click
        AddHandler Me.tsm_disable.Click, AddressOf Me.TSB_RegDisable_Click
        AddHandler Me.TSMI_DeleteItem.Click, AddressOf Me.TSMI_DeleteItem_Click
        AddHandler Me.ToolStripMenuItem3.Click, AddressOf Me.ToolStripMenuItem3_Click
        AddHandler Me.ToolStripMenuItem1.Click, AddressOf Me.ToolStripMenuItem1_Click
        AddHandler Me.ToolStripMenuItem2.Click, AddressOf Me.ToolStripMenuItem2_Click
        '
        'SplitContainer1: the tree on the left, the list and the details pane on the right
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_SeeElements.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Btn_SeeElements.Text = "Elements"
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Size = New System.Drawing.Size(880, 474)
        Me.SplitContainer1.SplitterDistance = 150
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Btn_SeeElements)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.Pic_Shortcut.Dock = System.Windows.Forms.DockStyle.Left
        Me.Pic_Shortcut.Width = 48
        Me.TextBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox4.Multiline = True
        Me.TextBox4.ReadOnly = True
        Me.Btn_SeeDetails.Dock = System.Windows.Forms.DockStyle.Right
        Me.Btn_SeeDetails.Text = "Details"
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Size = New System.Drawing.Size(726, 474)
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.SplitterDistance = 350
        Me.SplitContainer2.Panel1.Controls.Add(Me.TaskList)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TextBox4)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Pic_Shortcut)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Btn_SeeDetails)
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0F, 13.0F)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 520)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "MainForm"
        AddHandler Me.FormClosed, AddressOf Me.MainForm_FormClosed
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
