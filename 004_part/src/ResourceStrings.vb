''' <summary>
''' Stand-in for the program's string table lookup. The table is hidden and not shipped, so nothing
''' is decoded: each id answers its own decimal text.
''' </summary>
Friend NotInheritable Class ResourceStrings
    Public Shared Function GetString(ByVal id As Integer) As String
        Return id.ToString()
    End Function
End Class
