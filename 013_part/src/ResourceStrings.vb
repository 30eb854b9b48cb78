''' <summary>
''' Stand-in for the program's hidden string table: the table is hidden and not shipped, so each
''' lookup decodes nothing and answers the id's decimal text.
''' </summary>
Friend NotInheritable Class ResourceStrings
    Public Shared Function LookupString(ByVal id As Integer) As String
        Return id.ToString()
    End Function
End Class
