Partial Public NotInheritable Class IconExtractor

    ''' <summary>
    ''' Size and look of the icon GetShellIcon asks the shell for (SHGFI values).
    ''' </summary>
    <Flags()> Public Enum ShellIconOptions
        LargeIcon = &H0
        SmallIcon = &H1
        OpenIcon = &H2
        LinkOverlay = &H8000
        Selected = &H10000
    End Enum

    Partial Private Structure ShellFileInfo
        Public Sub New(ByVal empty As Boolean)
            _iconHandle = IntPtr.Zero
            _displayName = String.Empty
            _typeName = String.Empty
        End Sub
    End Structure

End Class
