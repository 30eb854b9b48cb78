Partial Public NotInheritable Class ProgressDialogHost

    ''' <summary>
    ''' The dialog's display flags (the shell's PROGDLG values).
    ''' </summary>
    <Flags()> Public Enum ProgressAnimation
        Normal = &H0
        Modal = &H1
        AutoTime = &H2
        NoTime = &H4
        NoMinimize = &H8
        NoProgressBar = &H10
        Marquee = &H20
        NoCancel = &H40
    End Enum

    ''' <summary>
    ''' Sets the dialog's title.
    ''' </summary>
    Public Sub SetTitle(ByVal title As String)
        _title = title
        _dialog.SetTitle(title)
    End Sub

    ''' <summary>
    ''' Sets the text on the dialog's first line.
    ''' </summary>
    Public Sub SetText(ByVal text As String)
        _text = text
        _dialog.SetLine(1, text, 0, IntPtr.Zero)
    End Sub

    ''' <summary>
    ''' Sets the message shown once the user cancels.
    ''' </summary>
    Public Sub SetCancelMessage(ByVal message As String)
        _cancelMessage = message
        _dialog.SetCancelMsg(message, IntPtr.Zero)
    End Sub

End Class
