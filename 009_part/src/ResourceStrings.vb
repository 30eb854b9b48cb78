''' <summary>
''' Stand-in for the program's string lookup: the string table is hidden and not shipped, so each
''' id answers its own decimal text.
''' </summary>
Friend Module ResourceStrings
    Public Function GetString(ByVal id As Integer) As String
        Return id.ToString()
    End Function
End Module
