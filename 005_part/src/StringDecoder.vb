''' <summary>
''' Stand-in for the program's hidden string lookup: its table is hidden and not shipped, so
''' each id answers its own decimal text.
''' </summary>
Friend NotInheritable Class StringDecoder
    Public Shared Function zi(ByVal id As Integer) As String
        Return id.ToString()
    End Function
End Class
