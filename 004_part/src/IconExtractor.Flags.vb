Partial Public NotInheritable Class IconExtractor
    ''' <summary>
    ''' Icon size for GetFileIcon, OR-ed into the SHGetFileInfo flags.
    ''' </summary>
    Public Enum IconOptions As Integer
        LargeIcon = &H0
        SmallIcon = &H1
    End Enum

    <Flags()> Private Enum ShellInfoFlags As Integer
        SHGFI_USEFILEATTRIBUTES = &H10
        SHGFI_ICON = &H100
    End Enum
End Class
