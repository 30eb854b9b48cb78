''' <summary>
''' The program's icon and logo (16x16), embedded from the shared blank placeholders.
''' </summary>
Friend NotInheritable Class Resources

    Friend Shared Function GetAppIcon() As Icon
        Return New Icon(GetType(Resources).Assembly.GetManifestResourceStream("AppIcon.ico"))
    End Function

    Friend Shared Function GetLogoBitmap() As Bitmap
        Return New Bitmap(GetType(Resources).Assembly.GetManifestResourceStream("Logo.png"))
    End Function

End Class
