' Layout of the designer shells whose designer code holds only the control fields.

Partial Public NotInheritable Class OptionsForm
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblDescription = New Label() : Me.rbRadioButtonON = New RadioButton() : Me.rbRadioButtonOFF = New RadioButton()
        Me.cbxCheckBox = New CheckBox() : Me.btnSave = New Button() : Me.btnClose = New Button()
        Me.Controls.AddRange(New Control() {Me.lblDescription, Me.rbRadioButtonON, Me.rbRadioButtonOFF, Me.cbxCheckBox, Me.btnSave, Me.btnClose})
        Me.ClientSize = New Size(320, 160)
        FormLayout.Arrange(Me)
    End Sub
End Class

Partial Public NotInheritable Class InputForm
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblPrompt = New Label() : Me.pbIcon = New PictureBox() : Me.txtNewLegacy = New TextBox() : Me.btnNewLegacyOK = New Button()
        Me.pbIcon.Size = New Size(32, 32)
        Me.txtNewLegacy.Width = 280
        Me.Controls.AddRange(New Control() {Me.lblPrompt, Me.pbIcon, Me.txtNewLegacy, Me.btnNewLegacyOK})
        Me.ClientSize = New Size(300, 140)
        FormLayout.Arrange(Me)
    End Sub
End Class

Partial Public NotInheritable Class ReportForm
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tcSelectBrowsers = New TabControl() : Me.tpAllBrowsers = New TabPage() : Me.lvBrowsers = New ListView()
        Me.chBrowser = New ColumnHeader() : Me.chBrowserName = New ColumnHeader() : Me.chBrowserPath = New ColumnHeader()
        Me.btnOK = New Button() : Me.btnSetDefault = New Button() : Me.btnCancel = New Button()
        Me.lnkBrowsers = New LinkLabel() : Me.lblBrowsers = New Label()
        Me.chBrowser.Text = "Browser" : Me.chBrowserName.Text = "Name" : Me.chBrowserPath.Text = "Path"
        Me.lvBrowsers.View = View.Details
        Me.lvBrowsers.Size = New Size(380, 160)
        Me.lvBrowsers.Columns.AddRange(New ColumnHeader() {Me.chBrowser, Me.chBrowserName, Me.chBrowserPath})
        Me.tpAllBrowsers.Controls.AddRange(New Control() {Me.lblBrowsers, Me.lvBrowsers, Me.lnkBrowsers})
        Me.tcSelectBrowsers.TabPages.Add(Me.tpAllBrowsers)
        Me.Controls.AddRange(New Control() {Me.tcSelectBrowsers, Me.btnOK, Me.btnSetDefault, Me.btnCancel})
        Me.ClientSize = New Size(420, 300)
        FormLayout.Arrange(Me)
    End Sub

    Private Sub LoadReport()
        Me.reportInfo = New ReportData()
    End Sub
End Class

Partial Public NotInheritable Class ResultForm
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ResultList = New ListView() : Me.chName = New ColumnHeader() : Me.chAddress = New ColumnHeader() : Me.chFolder = New ColumnHeader()
        Me.lnkFolder = New LinkLabel() : Me.btnSelectAll = New Button() : Me.btnBackup = New Button() : Me.btnRestore = New Button()
        Me.btnBakFavBrowse = New Button() : Me.btnRFavBrowse = New Button() : Me.btnClose = New Button()
        Me.chName.Text = "Name" : Me.chAddress.Text = "Address" : Me.chFolder.Text = "Folder"
        Me.ResultList.View = View.Details
        Me.ResultList.Size = New Size(440, 200)
        Me.ResultList.Columns.AddRange(New ColumnHeader() {Me.chName, Me.chAddress, Me.chFolder})
        Me.Controls.AddRange(New Control() {Me.ResultList, Me.lnkFolder, Me.btnSelectAll, Me.btnBackup, Me.btnRestore, Me.btnBakFavBrowse, Me.btnRFavBrowse, Me.btnClose})
        Me.ClientSize = New Size(460, 290)
        FormLayout.Arrange(Me)
    End Sub
End Class
