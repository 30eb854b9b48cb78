''' <summary>One invalid registry entry found by RegistryScanner.</summary>
Public NotInheritable Class IssueFoundEventArgs
    Inherits EventArgs

    Public ReadOnly KeyName, SubKeyName, ValueName, ValueContents, Reason, Category As String

    Public Sub New(ByVal KeyName As String, ByVal SubKeyName As String, ByVal ValueName As String, ByVal ValueContents As String, ByVal Reason As String, ByVal Category As String)
        Me.KeyName = KeyName
        Me.SubKeyName = SubKeyName
        Me.ValueName = ValueName
        Me.ValueContents = ValueContents
        Me.Reason = Reason
        Me.Category = Category
    End Sub
End Class

''' <summary>The section and the key that RegistryScanner is working on.</summary>
Public NotInheritable Class StatusEventArgs
    Inherits EventArgs

    Public ReadOnly Section, Status As String

    Public Sub New(ByVal Section As String, ByVal Status As String)
        Me.Section = Section
        Me.Status = Status
    End Sub
End Class

''' <summary>Lowercase key paths that RegistryScanner leaves alone.</summary>
Public NotInheritable Class ExclusionList
    Inherits List(Of String)
End Class
