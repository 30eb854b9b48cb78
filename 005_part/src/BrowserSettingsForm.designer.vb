Partial Public NotInheritable Class BrowserSettingsForm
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

    Private tcMain As System.Windows.Forms.TabControl
    Private tpGeneral As System.Windows.Forms.TabPage
    Private tpFavorites As System.Windows.Forms.TabPage
    Private tpRemove As System.Windows.Forms.TabPage
    Private tpAdvanced As System.Windows.Forms.TabPage
    Private tpIEMaxthon As System.Windows.Forms.TabPage
    Private btnSave As System.Windows.Forms.Button
    Private btnClose As System.Windows.Forms.Button
    Private grbCache As System.Windows.Forms.GroupBox
    Private cbxScriptDebugger As System.Windows.Forms.CheckBox
    Private cbxCookies As System.Windows.Forms.CheckBox
    Private cbxAboutBlank As System.Windows.Forms.CheckBox
    Private grbSettings As System.Windows.Forms.GroupBox
    Private nupSize As System.Windows.Forms.NumericUpDown
    Private cbxCleanCookies As System.Windows.Forms.CheckBox
    Private cbxCleanHistory As System.Windows.Forms.CheckBox
    Private cbxOtherFiles As System.Windows.Forms.CheckBox
    Private cbxEmptyTemp As System.Windows.Forms.CheckBox
    Private cbxImages As System.Windows.Forms.CheckBox
    Private grbOptions As System.Windows.Forms.GroupBox
    Private cbxDeleteForm As System.Windows.Forms.CheckBox
    Private cbxClearPasswords As System.Windows.Forms.CheckBox
    Private cbxHistory As System.Windows.Forms.CheckBox
    Private cbxCookiesRemove As System.Windows.Forms.CheckBox
    Private cbxTempFiles As System.Windows.Forms.CheckBox
    Private cbxCache As System.Windows.Forms.CheckBox
    Private cbxLegacy As System.Windows.Forms.CheckBox
    Private cbxFavicons As System.Windows.Forms.CheckBox
    Private grbSelectBrowsers As System.Windows.Forms.GroupBox
    Private grbSearchEngines As System.Windows.Forms.GroupBox
    Private tbxAddress As System.Windows.Forms.TextBox
    Private tbxName As System.Windows.Forms.TextBox
    Private tbxAddressAdv As System.Windows.Forms.TextBox
    Private lblSearchEngineWebsite As System.Windows.Forms.Label
    Private lblSearchEngineImage As System.Windows.Forms.Label
    Private lblSearchEngineName As System.Windows.Forms.Label
    Private lblSearchEngineNew As System.Windows.Forms.Label
    Private lblRSSFeedLink As System.Windows.Forms.Label
    Private pbSearch As System.Windows.Forms.PictureBox
    Private btnSearch As System.Windows.Forms.Button
    Private pbBrowse As System.Windows.Forms.PictureBox
    Private tbxBrowse As System.Windows.Forms.TextBox
    Private btnClear As System.Windows.Forms.Button
    Private btnApply As System.Windows.Forms.Button
    Private btnHelp As System.Windows.Forms.Button
    Private btnDefault As System.Windows.Forms.Button
    Private lvFav As System.Windows.Forms.ListView
    Private chName As System.Windows.Forms.ColumnHeader
    Private chAddress As System.Windows.Forms.ColumnHeader
    Private grbFavorites As System.Windows.Forms.GroupBox
    Private grbFavAdd As System.Windows.Forms.GroupBox
    Private grbFavoritesAdvanced As System.Windows.Forms.GroupBox
    Private lnkRestoreIE As System.Windows.Forms.LinkLabel
    Private lblSelect As System.Windows.Forms.Label
    Private pbRSS As System.Windows.Forms.PictureBox
    Private pbSearchEngine As System.Windows.Forms.PictureBox
    Private lblIconFav As System.Windows.Forms.Label
    Private pbIconFav As System.Windows.Forms.PictureBox
    Private pbExportFav As System.Windows.Forms.PictureBox
    Private lblIEL As System.Windows.Forms.Label
    Private lblIERO As System.Windows.Forms.Label
    Private tbxRSS As System.Windows.Forms.TextBox
    Private lblRSS As System.Windows.Forms.Label
    Private pbRSSDone As System.Windows.Forms.PictureBox
    Private pbSearchDone As System.Windows.Forms.PictureBox
    Private pbIconDone As System.Windows.Forms.PictureBox
    Private lnkIE8 As System.Windows.Forms.LinkLabel
    Private lblIE8Url As System.Windows.Forms.Label
    Private tbxFavicon As System.Windows.Forms.TextBox
    Private pbImportFav As System.Windows.Forms.PictureBox
    Private pbFaviconDone As System.Windows.Forms.PictureBox
    Private lnkExportFav As System.Windows.Forms.LinkLabel
    Private pbExportDone As System.Windows.Forms.PictureBox
    Private grbSearchEnginesExisting As System.Windows.Forms.GroupBox
    Private lvSearchEngine As System.Windows.Forms.ListView
    Private btnRemoveSearchEngine As System.Windows.Forms.Button
    Private btnModifyIESearchEngines As System.Windows.Forms.Button
    Private lblSearchEngine As System.Windows.Forms.Label
    Private chIESearchEngine As System.Windows.Forms.ColumnHeader
    Private chIESearchEngineName As System.Windows.Forms.ColumnHeader
    Private chIESearchEngineUrl As System.Windows.Forms.ColumnHeader
    Private grbRSSFeed As System.Windows.Forms.GroupBox
    Private lvRSSFeed As System.Windows.Forms.ListView
    Private btnRemoveRSSFeed As System.Windows.Forms.Button
    Private btnModifyRSSFeed As System.Windows.Forms.Button
    Private lblRSSFeed As System.Windows.Forms.Label
    Private chRSSFeedName As System.Windows.Forms.ColumnHeader
    Private chRSSFeedUrl As System.Windows.Forms.ColumnHeader
    Private lblAutoC As System.Windows.Forms.Label
    Private tpAutoCompleter As System.Windows.Forms.TabPage
    Private grbAutoCompleteToClipboard As System.Windows.Forms.GroupBox
    Private cbxClipboardUrls As System.Windows.Forms.CheckBox
    Private cbxClipboardForms As System.Windows.Forms.CheckBox
    Private grbAutoCompleteClear As System.Windows.Forms.GroupBox
    Private cbxDownloadFilter As System.Windows.Forms.CheckBox
    Private cbxCheckSignature As System.Windows.Forms.CheckBox
    Private cbxExtractFilter As System.Windows.Forms.CheckBox
    Private cbxXMLHTTP As System.Windows.Forms.CheckBox
    Private cbxXDomainReq As System.Windows.Forms.CheckBox
    Private grbAutoCompleteEnabling As System.Windows.Forms.GroupBox
    Private lblClean As System.Windows.Forms.Label
    Private btnFilDown As System.Windows.Forms.Button
    Private btnFilCheck As System.Windows.Forms.Button
    Private btnFilAdd As System.Windows.Forms.Button
    Private btnFilRemove As System.Windows.Forms.Button
    Private btnFilImport As System.Windows.Forms.Button
    Private btnFilExport As System.Windows.Forms.Button
    Private grbWebFilAdd As System.Windows.Forms.GroupBox
    Private cbxURLPattern As System.Windows.Forms.ComboBox
    Private cbxHTTPHeaderUser As System.Windows.Forms.CheckBox
    Private cbxReferer As System.Windows.Forms.CheckBox
    Private cbxHTTPHeaderX As System.Windows.Forms.CheckBox
    Private grbWebFil As System.Windows.Forms.GroupBox
    Private cbxActive As System.Windows.Forms.CheckBox
    Private grbMenu As System.Windows.Forms.GroupBox
    Private cbxMenuReset As System.Windows.Forms.CheckBox
    Private cbxMenuBookmarks As System.Windows.Forms.CheckBox
    Private cbxMenuTools As System.Windows.Forms.CheckBox
    Private cbxMenuFavorites As System.Windows.Forms.CheckBox
    Private grbLegacy As System.Windows.Forms.GroupBox
    Private cbxLoosenHTML As System.Windows.Forms.CheckBox
    Private cbxTLS As System.Windows.Forms.CheckBox
    Private cbxCompatView As System.Windows.Forms.CheckBox
    Private cbxPopupBlocker As System.Windows.Forms.CheckBox
    Private lvWebFil As System.Windows.Forms.ListView
    Private colHTMLCode As System.Windows.Forms.ColumnHeader
    Private pbWebFil As System.Windows.Forms.PictureBox
    Private cdSelectFolder As System.Windows.Forms.FolderBrowserDialog
    Private ofdOpenFile As System.Windows.Forms.OpenFileDialog
    Private ttRestart As System.Windows.Forms.ToolTip
    Private cbxTabs As System.Windows.Forms.CheckBox

    Private DeleteReturnCode As Short
    Private SettingsChanged As Boolean
    Private baseSettings As ConfigData
    Private eData As ConfigItem
    Private Version As String
    Private LastRFavFilePath As String
    Private LegacyFilePath As String
    Private LegacyFolder As String
    Private HelpFilePath As String

    Public Sub New()
        InitializeComponent()
        LoadSettings()
        ApplySettings()
    End Sub
End Class
