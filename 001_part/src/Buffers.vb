''' <summary>
''' Holds a chunk record: a position and a 100-byte buffer whose size field is 100.
''' </summary>
Friend Module Buffers

    Public NotInheritable Class Chunk

        Private _position As Long
        Private _data As Byte() = New Byte(99) {}
        Private _size As Byte = 100

    End Class

End Module
