Imports System.IO

''' <summary>
''' Browser settings window. Its web filter list is kept as a table in an XML settings file
''' through XmlTableHelper.
''' </summary>
Partial Public NotInheritable Class BrowserSettingsForm

    ''' <summary>
    ''' The XML settings file: a root element with one section per table.
    ''' </summary>
    Friend Shared SettingsFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "IE Manager", "settings.xml")

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tcMain = New TabControl()
        Me.tpGeneral = New TabPage() : Me.tpFavorites = New TabPage() : Me.tpRemove = New TabPage()
        Me.tpAdvanced = New TabPage() : Me.tpIEMaxthon = New TabPage() : Me.tpAutoCompleter = New TabPage()
        Me.btnSave = New Button() : Me.btnApply = New Button() : Me.btnDefault = New Button() : Me.btnHelp = New Button() : Me.btnClose = New Button()
        Me.grbCache = New GroupBox() : Me.cbxScriptDebugger = New CheckBox() : Me.cbxCookies = New CheckBox() : Me.cbxAboutBlank = New CheckBox() : Me.cbxTabs = New CheckBox() : Me.cbxPopupBlocker = New CheckBox()
        Me.grbSettings = New GroupBox() : Me.nupSize = New NumericUpDown() : Me.cbxCleanCookies = New CheckBox() : Me.cbxCleanHistory = New CheckBox() : Me.cbxOtherFiles = New CheckBox() : Me.cbxEmptyTemp = New CheckBox() : Me.cbxImages = New CheckBox()
        Me.grbSelectBrowsers = New GroupBox() : Me.lblSelect = New Label() : Me.lblIEL = New Label() : Me.lblIERO = New Label() : Me.lnkRestoreIE = New LinkLabel()
        Me.grbFavorites = New GroupBox() : Me.lvFav = New ListView() : Me.chName = New ColumnHeader() : Me.chAddress = New ColumnHeader()
        Me.grbFavAdd = New GroupBox() : Me.tbxName = New TextBox() : Me.tbxAddress = New TextBox() : Me.tbxBrowse = New TextBox() : Me.pbBrowse = New PictureBox() : Me.btnClear = New Button()
        Me.grbFavoritesAdvanced = New GroupBox() : Me.tbxAddressAdv = New TextBox() : Me.lblIconFav = New Label() : Me.pbIconFav = New PictureBox() : Me.pbIconDone = New PictureBox() : Me.tbxFavicon = New TextBox() : Me.pbFaviconDone = New PictureBox()
        Me.pbImportFav = New PictureBox() : Me.pbExportFav = New PictureBox() : Me.lnkExportFav = New LinkLabel() : Me.pbExportDone = New PictureBox()
        Me.grbOptions = New GroupBox() : Me.cbxDeleteForm = New CheckBox() : Me.cbxClearPasswords = New CheckBox() : Me.cbxHistory = New CheckBox() : Me.cbxCookiesRemove = New CheckBox() : Me.cbxTempFiles = New CheckBox() : Me.cbxCache = New CheckBox() : Me.cbxFavicons = New CheckBox() : Me.lblClean = New Label()
        Me.grbSearchEngines = New GroupBox() : Me.lblSearchEngineNew = New Label() : Me.lblSearchEngineName = New Label() : Me.lblSearchEngineImage = New Label() : Me.lblSearchEngineWebsite = New Label() : Me.pbSearchEngine = New PictureBox() : Me.pbSearch = New PictureBox() : Me.pbSearchDone = New PictureBox() : Me.btnSearch = New Button()
        Me.grbSearchEnginesExisting = New GroupBox() : Me.lblSearchEngine = New Label() : Me.lvSearchEngine = New ListView() : Me.chIESearchEngine = New ColumnHeader() : Me.chIESearchEngineName = New ColumnHeader() : Me.chIESearchEngineUrl = New ColumnHeader() : Me.btnRemoveSearchEngine = New Button() : Me.btnModifyIESearchEngines = New Button()
        Me.grbRSSFeed = New GroupBox() : Me.lblRSSFeed = New Label() : Me.lvRSSFeed = New ListView() : Me.chRSSFeedName = New ColumnHeader() : Me.chRSSFeedUrl = New ColumnHeader() : Me.btnRemoveRSSFeed = New Button() : Me.btnModifyRSSFeed = New Button()
        Me.lblRSS = New Label() : Me.tbxRSS = New TextBox() : Me.lblRSSFeedLink = New Label() : Me.pbRSS = New PictureBox() : Me.pbRSSDone = New PictureBox()
        Me.grbLegacy = New GroupBox() : Me.cbxLegacy = New CheckBox() : Me.cbxLoosenHTML = New CheckBox() : Me.cbxTLS = New CheckBox() : Me.cbxCompatView = New CheckBox()
        Me.grbMenu = New GroupBox() : Me.cbxMenuReset = New CheckBox() : Me.cbxMenuBookmarks = New CheckBox() : Me.cbxMenuTools = New CheckBox() : Me.cbxMenuFavorites = New CheckBox() : Me.lnkIE8 = New LinkLabel() : Me.lblIE8Url = New Label()
        Me.grbAutoCompleteToClipboard = New GroupBox() : Me.cbxClipboardUrls = New CheckBox() : Me.cbxClipboardForms = New CheckBox()
        Me.grbAutoCompleteClear = New GroupBox() : Me.cbxDownloadFilter = New CheckBox() : Me.cbxCheckSignature = New CheckBox() : Me.cbxExtractFilter = New CheckBox() : Me.cbxXMLHTTP = New CheckBox() : Me.cbxXDomainReq = New CheckBox()
        Me.grbAutoCompleteEnabling = New GroupBox() : Me.lblAutoC = New Label()
        Me.grbWebFil = New GroupBox() : Me.cbxActive = New CheckBox() : Me.lvWebFil = New ListView() : Me.colHTMLCode = New ColumnHeader() : Me.pbWebFil = New PictureBox()
        Me.btnFilAdd = New Button() : Me.btnFilRemove = New Button() : Me.btnFilDown = New Button() : Me.btnFilCheck = New Button() : Me.btnFilImport = New Button() : Me.btnFilExport = New Button()
        Me.grbWebFilAdd = New GroupBox() : Me.cbxURLPattern = New ComboBox() : Me.cbxHTTPHeaderUser = New CheckBox() : Me.cbxReferer = New CheckBox() : Me.cbxHTTPHeaderX = New CheckBox()
        Me.cdSelectFolder = New FolderBrowserDialog() : Me.ofdOpenFile = New OpenFileDialog() : Me.ttRestart = New ToolTip(Me.components)
        Me.SuspendLayout()
        Me.chName.Text = "Name" : Me.chAddress.Text = "Address" : Me.colHTMLCode.Text = "HTML code" : Me.colHTMLCode.Width = 300
        Me.chIESearchEngine.Text = "Search engine" : Me.chIESearchEngineName.Text = "Name" : Me.chIESearchEngineUrl.Text = "URL"
        Me.chRSSFeedName.Text = "Name" : Me.chRSSFeedUrl.Text = "URL"
        For Each list As ListView In New ListView() {Me.lvFav, Me.lvSearchEngine, Me.lvRSSFeed, Me.lvWebFil}
            list.View = View.Details
            list.FullRowSelect = True
            list.Size = New Size(330, 110)
        Next
        Me.lvFav.Columns.AddRange(New ColumnHeader() {Me.chName, Me.chAddress})
        Me.lvSearchEngine.Columns.AddRange(New ColumnHeader() {Me.chIESearchEngine, Me.chIESearchEngineName, Me.chIESearchEngineUrl})
        Me.lvRSSFeed.Columns.AddRange(New ColumnHeader() {Me.chRSSFeedName, Me.chRSSFeedUrl})
        Me.lvWebFil.Columns.Add(Me.colHTMLCode)
        Me.cbxURLPattern.Width = 330
        For Each picture As PictureBox In New PictureBox() {Me.pbBrowse, Me.pbIconFav, Me.pbIconDone, Me.pbFaviconDone, Me.pbImportFav, Me.pbExportFav, Me.pbExportDone, Me.pbSearchEngine, Me.pbSearch, Me.pbSearchDone, Me.pbRSS, Me.pbRSSDone, Me.pbWebFil}
            picture.Size = New Size(16, 16)
        Next
        Me.grbCache.Controls.AddRange(New Control() {Me.cbxScriptDebugger, Me.cbxCookies, Me.cbxAboutBlank, Me.cbxTabs, Me.cbxPopupBlocker})
        Me.grbSettings.Controls.AddRange(New Control() {Me.nupSize, Me.cbxCleanCookies, Me.cbxCleanHistory, Me.cbxOtherFiles, Me.cbxEmptyTemp, Me.cbxImages})
        Me.grbSelectBrowsers.Controls.AddRange(New Control() {Me.lblSelect, Me.lblIEL, Me.lblIERO, Me.lnkRestoreIE})
        Me.tpGeneral.Controls.AddRange(New Control() {Me.grbCache, Me.grbSettings, Me.grbSelectBrowsers})
        Me.grbFavorites.Controls.Add(Me.lvFav)
        Me.grbFavAdd.Controls.AddRange(New Control() {Me.tbxName, Me.tbxAddress, Me.tbxBrowse, Me.pbBrowse, Me.btnClear})
        Me.grbFavoritesAdvanced.Controls.AddRange(New Control() {Me.tbxAddressAdv, Me.lblIconFav, Me.pbIconFav, Me.pbIconDone, Me.tbxFavicon, Me.pbFaviconDone, Me.pbImportFav, Me.pbExportFav, Me.lnkExportFav, Me.pbExportDone})
        Me.tpFavorites.Controls.AddRange(New Control() {Me.grbFavorites, Me.grbFavAdd, Me.grbFavoritesAdvanced})
        Me.grbOptions.Controls.AddRange(New Control() {Me.cbxDeleteForm, Me.cbxClearPasswords, Me.cbxHistory, Me.cbxCookiesRemove, Me.cbxTempFiles, Me.cbxCache, Me.cbxFavicons})
        Me.tpRemove.Controls.AddRange(New Control() {Me.grbOptions, Me.lblClean})
        Me.grbSearchEngines.Controls.AddRange(New Control() {Me.lblSearchEngineNew, Me.lblSearchEngineName, Me.lblSearchEngineImage, Me.lblSearchEngineWebsite, Me.pbSearchEngine, Me.pbSearch, Me.pbSearchDone, Me.btnSearch})
        Me.grbSearchEnginesExisting.Controls.AddRange(New Control() {Me.lblSearchEngine, Me.lvSearchEngine, Me.btnRemoveSearchEngine, Me.btnModifyIESearchEngines})
        Me.grbRSSFeed.Controls.AddRange(New Control() {Me.lblRSSFeed, Me.lvRSSFeed, Me.btnRemoveRSSFeed, Me.btnModifyRSSFeed, Me.lblRSS, Me.tbxRSS, Me.lblRSSFeedLink, Me.pbRSS, Me.pbRSSDone})
        Me.tpAdvanced.Controls.AddRange(New Control() {Me.grbSearchEngines, Me.grbSearchEnginesExisting, Me.grbRSSFeed})
        Me.grbLegacy.Controls.AddRange(New Control() {Me.cbxLegacy, Me.cbxLoosenHTML, Me.cbxTLS, Me.cbxCompatView})
        Me.grbMenu.Controls.AddRange(New Control() {Me.cbxMenuReset, Me.cbxMenuBookmarks, Me.cbxMenuTools, Me.cbxMenuFavorites})
        Me.tpIEMaxthon.Controls.AddRange(New Control() {Me.grbLegacy, Me.grbMenu, Me.lnkIE8, Me.lblIE8Url})
        Me.grbAutoCompleteToClipboard.Controls.AddRange(New Control() {Me.cbxClipboardUrls, Me.cbxClipboardForms})
        Me.grbAutoCompleteClear.Controls.AddRange(New Control() {Me.cbxDownloadFilter, Me.cbxCheckSignature, Me.cbxExtractFilter, Me.cbxXMLHTTP, Me.cbxXDomainReq})
        Me.grbAutoCompleteEnabling.Controls.Add(Me.lblAutoC)
        Me.grbWebFil.Controls.AddRange(New Control() {Me.cbxActive, Me.lvWebFil, Me.btnFilAdd, Me.btnFilRemove, Me.btnFilDown, Me.btnFilCheck, Me.btnFilImport, Me.btnFilExport, Me.pbWebFil})
        Me.grbWebFilAdd.Controls.AddRange(New Control() {Me.cbxURLPattern, Me.cbxHTTPHeaderUser, Me.cbxReferer, Me.cbxHTTPHeaderX})
        Me.tpAutoCompleter.Controls.AddRange(New Control() {Me.grbWebFil, Me.grbWebFilAdd, Me.grbAutoCompleteToClipboard, Me.grbAutoCompleteClear, Me.grbAutoCompleteEnabling})
        Me.tcMain.TabPages.AddRange(New TabPage() {Me.tpGeneral, Me.tpFavorites, Me.tpRemove, Me.tpAdvanced, Me.tpIEMaxthon, Me.tpAutoCompleter})
        Me.Controls.AddRange(New Control() {Me.tcMain, Me.btnSave, Me.btnApply, Me.btnDefault, Me.btnHelp, Me.btnClose})
        AddHandler Me.btnSave.Click, AddressOf Me.btnSave_Click
        AddHandler Me.btnClose.Click, AddressOf Me.btnClose_Click
        AddHandler Me.btnHelp.Click, AddressOf Me.btnHelp_Click
        AddHandler Me.btnFilAdd.Click, AddressOf Me.btnFilAdd_Click
        AddHandler Me.btnFilRemove.Click, AddressOf Me.btnFilRemove_Click
        Me.ClientSize = New Size(760, 560)
        Me.Text = "Browser settings"
        FormLayout.Arrange(Me)
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Makes sure the settings file exists: an empty root element is its plainest form.
    ''' </summary>
    Private Sub LoadSettings()
        If Not File.Exists(SettingsFile) Then
            Directory.CreateDirectory(Path.GetDirectoryName(SettingsFile))
            File.WriteAllText(SettingsFile, "<settings />")
        End If
    End Sub

    Private Sub ApplySettings()
        Me.lvWebFil.Items.Clear()
        For Each row As DataRow In XmlTableHelper.LoadSingleColumnTable(SettingsFile, Me.lvWebFil.Name).Rows
            Me.lvWebFil.Items.Add(CStr(row(0)))
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        XmlTableHelper.SaveTableToXml(SettingsFile, Me.lvWebFil.Name, XmlTableHelper.ListViewToDataTable(Me.lvWebFil))
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using help As New ImportEditDialog()
            help.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs)
        Close()
    End Sub

    Private Sub btnFilAdd_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Me.cbxURLPattern.Text <> String.Empty Then Me.lvWebFil.Items.Add(Me.cbxURLPattern.Text)
    End Sub

    Private Sub btnFilRemove_Click(ByVal sender As Object, ByVal e As EventArgs)
        For Each item As ListViewItem In Me.lvWebFil.SelectedItems
            item.Remove()
        Next
    End Sub
End Class
