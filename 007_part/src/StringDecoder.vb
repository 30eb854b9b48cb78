Imports System.IO

Friend NotInheritable Class StringDecoder
    Private Shared _reader As BinaryReader
    Private Shared _buffer As Byte()
    Private Shared _offset As Short
    Private Shared _initialized As Boolean
    Private Shared _keyBytes As Byte()
    ''' <summary>
    ''' Starts with room for 196 entries and grows beyond that when needed.
    ''' </summary>
    Private Shared ReadOnly _cache As New Dictionary(Of Integer, String)(196)

    ''' <summary>
    ''' Stand-in: the string table is hidden and not shipped, so no text is decoded and each id
    ''' answers its own decimal text.
    ''' </summary>
    Public Shared Function Decode(ByVal id As Integer) As String
        Return id.ToString()
    End Function
End Class
