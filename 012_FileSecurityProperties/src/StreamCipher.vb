''' <summary>
''' Changes the data array in place and returns it. Each byte is XORed with key byte 1, the previous
''' input byte plus three, and one byte from a linear congruential generator seeded from key bytes 0
''' and 2 and the length. Each generator step supplies two bytes, low byte first.
''' </summary>
Friend Module StreamCipher
    Public Function ApplyKeystream(ByVal key As Byte(), ByVal data As Byte()) As Byte()
        Dim seedByte As Byte = key(1)
        Dim length As Integer = data.Length
        Dim previous As Byte = CByte(((length + 11) Xor (seedByte + 7)) And &HFF)
        Dim state As UInteger = (CUInt(key(0)) Or (CUInt(key(2)) << 8)) + (CUInt(previous) << 3)
        Dim random As UShort = 0
        For index As Integer = 0 To length - 1
            If (index And 1) = 0 Then
                state = CUInt((CULng(state) * 214013UL + 2531011UL) And &HFFFFFFFFUL)
                random = CUShort(state >> 16)
            End If
            Dim low As Byte = CByte(random And &HFF)
            random >>= 8
            Dim current As Byte = data(index)
            data(index) = CByte((current Xor seedByte Xor (previous + 3) Xor low) And &HFF)
            previous = current
        Next
        Return data
    End Function
End Module
