''' <summary>
''' Entry point and shared strings: each public field reads its text from ResourceStrings when the
''' module is first used, and Main runs the message loop on MainForm.
''' </summary>
Module Program

    Public _lookupText1 As String = ResourceStrings.GetString(450604695)
    ''' <summary>
    ''' MainForm offers to open this target when the trial has run out.
    ''' </summary>
    Public _helpTarget As String = ResourceStrings.GetString(450604748)
    Public _lookupText3 As String = ResourceStrings.GetString(450604812)
    Public _lookupText4 As String = ResourceStrings.GetString(450604868)
    Public _lookupText5 As String = ResourceStrings.GetString(450604945)
    Public _lookupText6 As String = ResourceStrings.GetString(450605053)
    Public _lookupText7 As String = ResourceStrings.GetString(450604996)

    <STAThread()> _
    Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Application.Run(New MainForm)
    End Sub

End Module
