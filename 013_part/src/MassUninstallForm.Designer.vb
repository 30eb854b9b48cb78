Partial Class MassUninstallForm
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MassUninstallForm))
		Me.lblinstruction = New System.Windows.Forms.Label()
		Me.MainStatusStrip = New System.Windows.Forms.StatusStrip()
		Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
		Me.programList = New System.Windows.Forms.ListView()
		Me.mName = New System.Windows.Forms.ColumnHeader()
		Me.mStatus = New System.Windows.Forms.ColumnHeader()
		Me.mLocation = New System.Windows.Forms.ColumnHeader()
		Me.cmdopenfolder = New System.Windows.Forms.Button()
		Me.cmdselectall = New System.Windows.Forms.Button()
		Me.btnremovelog = New System.Windows.Forms.Button()
		Me.cmdunselectall = New System.Windows.Forms.Button()
		Me.cmdstart = New System.Windows.Forms.Button()
		Me.MainStatusStrip.SuspendLayout()
		Me.SuspendLayout()
		'
		'lblinstruction
		'
		Me.lblinstruction.Location = New System.Drawing.Point(42, 18)
		Me.lblinstruction.Name = "lblinstruction"
		Me.lblinstruction.Size = New System.Drawing.Size(512, 50)
		Me.lblinstruction.TabIndex = 0
		Me.lblinstruction.Text = resources.GetString("lblinstruction.Text")
		'
		'MainStatusStrip
		'
		Me.MainStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
		Me.MainStatusStrip.Location = New System.Drawing.Point(0, 445)
		Me.MainStatusStrip.Name = "MainStatusStrip"
		Me.MainStatusStrip.Size = New System.Drawing.Size(645, 22)
		Me.MainStatusStrip.TabIndex = 1
		Me.MainStatusStrip.Text = "MainStatusStrip"
		'
		'StatusLabel
		'
		Me.StatusLabel.Name = "StatusLabel"
		Me.StatusLabel.Size = New System.Drawing.Size(0, 17)
		'
		'programList
		'
		Me.programList.CheckBoxes = True
		Me.programList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.mName, Me.mStatus, Me.mLocation})
		Me.programList.FullRowSelect = True
		Me.programList.Location = New System.Drawing.Point(38, 84)
		Me.programList.Name = "programList"
		Me.programList.Size = New System.Drawing.Size(561, 303)
		Me.programList.TabIndex = 2
		Me.programList.UseCompatibleStateImageBehavior = False
		Me.programList.View = System.Windows.Forms.View.Details
		AddHandler Me.programList.SelectedIndexChanged, AddressOf Me.validateForm
		AddHandler Me.programList.ItemCheck, AddressOf Me.programStatus
		AddHandler Me.programList.ColumnClick, AddressOf Me.sortList
		'
		'mName
		'
		Me.mName.Text = "Name"
		Me.mName.Width = 320
		'
		'mStatus
		'
		Me.mStatus.Text = "Version"
		Me.mStatus.Width = 95
		'
		'mLocation
		'
		Me.mLocation.Text = "Path "
		Me.mLocation.Width = 119
		'
		'cmdopenfolder
		'
		Me.cmdopenfolder.Location = New System.Drawing.Point(38, 410)
		Me.cmdopenfolder.Name = "cmdopenfolder"
		Me.cmdopenfolder.Size = New System.Drawing.Size(75, 23)
		Me.cmdopenfolder.TabIndex = 3
		Me.cmdopenfolder.Text = "Open Folder"
		Me.cmdopenfolder.UseVisualStyleBackColor = True
		AddHandler Me.cmdopenfolder.Click, AddressOf Me.scanProgramFiles
		'
		'cmdselectall
		'
		Me.cmdselectall.Enabled = False
		Me.cmdselectall.Location = New System.Drawing.Point(266, 410)
		Me.cmdselectall.Name = "cmdselectall"
		Me.cmdselectall.Size = New System.Drawing.Size(75, 23)
		Me.cmdselectall.TabIndex = 4
		Me.cmdselectall.Text = "Select All"
		Me.cmdselectall.UseVisualStyleBackColor = True
		AddHandler Me.cmdselectall.Click, AddressOf Me.cmdSelectAll_Click
		'
		'btnremovelog
		'
		Me.btnremovelog.Enabled = False
		Me.btnremovelog.Location = New System.Drawing.Point(347, 410)
		Me.btnremovelog.Name = "btnremovelog"
		Me.btnremovelog.Size = New System.Drawing.Size(75, 23)
		Me.btnremovelog.TabIndex = 5
		Me.btnremovelog.Text = "Remove Log"
		Me.btnremovelog.UseVisualStyleBackColor = True
		AddHandler Me.btnremovelog.Click, AddressOf Me.btnremovelog_Click
		'
		'cmdunselectall
		'
		Me.cmdunselectall.Enabled = False
		Me.cmdunselectall.Location = New System.Drawing.Point(443, 410)
		Me.cmdunselectall.Name = "cmdunselectall"
		Me.cmdunselectall.Size = New System.Drawing.Size(75, 23)
		Me.cmdunselectall.TabIndex = 6
		Me.cmdunselectall.Text = "Unselect All"
		Me.cmdunselectall.UseVisualStyleBackColor = True
		AddHandler Me.cmdunselectall.Click, AddressOf Me.showInExplorer
		'
		'cmdstart
		'
		Me.cmdstart.Enabled = False
		Me.cmdstart.Location = New System.Drawing.Point(534, 410)
		Me.cmdstart.Name = "cmdstart"
		Me.cmdstart.Size = New System.Drawing.Size(75, 23)
		Me.cmdstart.TabIndex = 7
		Me.cmdstart.Text = "Start"
		Me.cmdstart.UseVisualStyleBackColor = True
		AddHandler Me.cmdstart.Click, AddressOf Me.startUninstall
		'
		'MassUninstallForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(645, 467)
		Me.Controls.Add(Me.cmdstart)
		Me.Controls.Add(Me.cmdunselectall)
		Me.Controls.Add(Me.btnremovelog)
		Me.Controls.Add(Me.cmdselectall)
		Me.Controls.Add(Me.cmdopenfolder)
		Me.Controls.Add(Me.programList)
		Me.Controls.Add(Me.MainStatusStrip)
		Me.Controls.Add(Me.lblinstruction)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmMass_Uninstall"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "frmMass_Uninstall"
		AddHandler Me.Load, AddressOf Me.MassUninstallForm_Load
		Me.MainStatusStrip.ResumeLayout(False)
		Me.MainStatusStrip.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Private lblinstruction As System.Windows.Forms.Label
	Private MainStatusStrip As System.Windows.Forms.StatusStrip
	Private programList As System.Windows.Forms.ListView
	Private mName As System.Windows.Forms.ColumnHeader
	Private mStatus As System.Windows.Forms.ColumnHeader
	Private mLocation As System.Windows.Forms.ColumnHeader
	Private cmdopenfolder As System.Windows.Forms.Button
	Private cmdselectall As System.Windows.Forms.Button
	Private btnremovelog As System.Windows.Forms.Button
	Private cmdunselectall As System.Windows.Forms.Button
	Private cmdstart As System.Windows.Forms.Button
	Private StatusLabel As System.Windows.Forms.ToolStripStatusLabel
End Class
