''' <summary>
''' Collects public shared strings named for registry keys, an extension filter, an error title, a
''' default name and result messages.
''' </summary>
Friend Module StringTable

    Public RegistryRootKey As String = ""
    Public RegistryValueName As String = ""
    Public ExtensionFilter As String = ""
    Public ErrorTitle As String = ""
    Public DefaultFileName As String = ""
    Public SuccessMessage As String = ""
    Public FailureMessage As String = ""

End Module
