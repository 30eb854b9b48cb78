''' <summary>
''' Holds registry key and value names and URLs, each decoded by StringDecoder.pr when the module is
''' first used, and the STA entry point that enables visual styles before any window exists and then
''' runs MainForm.
''' </summary>
Friend Module AppConstants
    Public _registrySubKey As String = StringDecoder.pr(-434022687)
    Public _productNameValue As String = StringDecoder.pr(-434022884)
    Public _versionValue As String = StringDecoder.pr(-434022820)
    Public _updateUrl As String = StringDecoder.pr(-434017900)
    Public _supportUrl As String = StringDecoder.pr(-434017821)
    Public _userValueName As String = StringDecoder.pr(-434018033)
    Public _dateValueName As String = StringDecoder.pr(-434018028)

    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Application.Run(New MainForm)
    End Sub

End Module
