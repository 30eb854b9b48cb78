Partial Public NotInheritable Class NativeIconMethods
    <Flags()> Private Enum ShellInfoFlags As Integer
        SHGFI_USEFILEATTRIBUTES = &H10
        SHGFI_ICON = &H100
    End Enum
End Class
