''' <summary>
''' The program's icon and logo (16x16), embedded from the shared blank placeholders.
''' </summary>
Friend NotInheritable Class Resources2

    Friend Shared Function GetAppIcon() As Icon
        Return New Icon(GetType(Resources2).Assembly.GetManifestResourceStream("AppIcon.ico"))
    End Function

    Friend Shared Function GetLogoBitmap() As Bitmap
        Return New Bitmap(GetType(Resources2).Assembly.GetManifestResourceStream("Logo.png"))
    End Function

End Class
