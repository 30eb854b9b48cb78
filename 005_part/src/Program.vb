''' <summary>
''' Holds shared text fields that start empty, then starts the Windows Forms message loop on an STA
''' thread with MainWindow as the main form.
''' </summary>
Friend Module Program

    Public TitleText As String = ""
    Public VersionText As String = ""
    Public AuthorText As String = ""
    Public CopyrightText As String = ""
    Public WebsiteText As String = ""
    Public SupportText As String = ""
    Public LicenseText As String = ""

    <STAThread()> _
    Sub Main()
        Application.EnableVisualStyles()
        ' Must run before any window is created, because Windows Forms rejects this setting once a
        ' window exists.
        Application.SetCompatibleTextRenderingDefault(False)
        Application.Run(New MainWindow())
    End Sub
End Module
