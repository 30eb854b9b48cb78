''' <summary>
''' Reads the entry assembly's file version resource once into a shared field and returns its
''' company and product name strings from it.
''' </summary>
Public NotInheritable Class AppVersionInfo

    Private Shared _versionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetEntryAssembly().Location)

    Public Shared Function GetCompanyName() As String
        Return _versionInfo.CompanyName
    End Function

    Public Shared Function GetProductName() As String
        Return _versionInfo.ProductName
    End Function

End Class
