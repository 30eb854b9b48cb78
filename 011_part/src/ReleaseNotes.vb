Imports Microsoft.Win32

''' <summary>
''' The licensee shown in About, read from the product's per-user key. Nothing here stores one, so
''' the copy shows as unregistered until a licensee value exists.
''' </summary>
Friend NotInheritable Class ReleaseNotes
    Public Shared Function ProductLicensee() As String
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\" & AppInfo.GetProductName())
        If key Is Nothing Then Return String.Empty
        Return CStr(key.GetValue("Licensee", String.Empty))
    End Function

    Public Shared Function ProductLicense() As Boolean
        Return ProductLicensee() <> String.Empty
    End Function
End Class
