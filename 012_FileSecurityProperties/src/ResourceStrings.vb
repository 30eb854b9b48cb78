' Returns strings by integer id from an embedded resource stream and caches each decoded result.
' The first uncached call opens the stream and reads a header. The header gives either one key
' shared by all entries or a key length for per-entry keys. Each lookup seeks to an offset derived
' from the id, reads a key and a length, and decodes the bytes with StreamCipher. When the calling
' assembly has a public key token, a further XOR layer applies.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Text

Friend Module ResourceStrings
    Private reader As BinaryReader
    Private sharedKey As Byte()
    Private sharedKeyLength As Short
    Private returnIds As Boolean
    Private publicKeyToken As Byte()
    Private ReadOnly cache As New Dictionary(Of Integer, String)(79)

    ''' <summary>
    ''' Synchronized serializes callers, so two threads never use the shared reader position or the
    ''' cache at the same time.
    ''' </summary>
    <MethodImpl(MethodImplOptions.Synchronized)>
    Public Function GetString(ByVal id As Integer) As String
        Dim result As String = Nothing
        If cache.TryGetValue(id, result) Then
            Return result
        End If
        If reader Is Nothing Then
            Dim executingAssembly As Assembly = Assembly.GetExecutingAssembly()
            ' The token for this load comes from whichever assembly made the call that opened the
            ' stream.
            Dim callingAssembly As Assembly = Assembly.GetCallingAssembly()
            returnIds = False
            Dim stream As Stream = executingAssembly.GetManifestResourceStream(ChrW(&H200A) & ChrW(&H200B) & ChrW(&H2003) & ChrW(&H2006) & ChrW(&H2004) & ChrW(&H200B) & ChrW(&H2006) & ChrW(&H2001) & ChrW(&H200A) & ChrW(&H2002) & ChrW(&H2007) & ChrW(&H200A) & ChrW(&H2007))
            ' The string table is hidden and not shipped: without it, the id's decimal text answers.
            If stream Is Nothing Then
                Return id.ToString()
            End If
            reader = New BinaryReader(stream)
            Dim header As Short = CShort(reader.ReadInt16() Xor -16970)
            ' A zero header selects per-entry keys: sharedKeyLength gives their common length, or
            ' -1 means a length is stored before each entry. Any other header is the byte count of
            ' one shared key.
            If header = 0 Then
                sharedKeyLength = CShort(reader.ReadInt16() Xor 1569)
            Else
                sharedKey = reader.ReadBytes(header)
            End If
            publicKeyToken = callingAssembly.GetName().GetPublicKeyToken()
            ' An empty token counts as none, so callers without a strong name skip the token
            ' layer.
            If publicKeyToken IsNot Nothing AndAlso publicKeyToken.Length = 0 Then
                publicKeyToken = Nothing
            End If
        End If
        Dim offset As Integer = id Xor 998327456
        reader.BaseStream.Position = offset
        Dim key As Byte()
        Dim keyLength As Short
        If sharedKey IsNot Nothing Then
            key = sharedKey
        Else
            If sharedKeyLength = -1 Then
                ' The stored length is masked with the offset, then sign-extended from 16 bits
                ' into a Short.
                keyLength = CShort((((reader.ReadInt16() Xor -10275 Xor offset) And &HFFFF) Xor &H8000) - &H8000)
            Else
                keyLength = sharedKeyLength
            End If
            If keyLength = 0 Then
                key = Nothing
            Else
                key = reader.ReadBytes(keyLength)
            End If
        End If
        Dim length As Integer = reader.ReadInt32() Xor offset Xor -294136768
        ' The top bit of the decoded length marks single-byte characters. Clearing it leaves the
        ' byte count.
        Dim isAnsi As Boolean = (length And Integer.MinValue) <> 0
        If isAnsi Then
            length = length And Integer.MaxValue
        End If
        Dim data As Byte() = StreamCipher.ApplyKeystream(key, reader.ReadBytes(length))
        ' returnIds is only ever set False, so this layer runs only when a token exists. Each byte
        ' is XORed with token byte (index mod 8) rotated left by three bits, so 0x81 becomes 0x0C.
        If (publicKeyToken IsNot Nothing) <> returnIds Then
            For byteIndex As Integer = 0 To length - 1
                Dim tokenByte As Byte = publicKeyToken(byteIndex And 7)
                tokenByte = (tokenByte << 3) Or (tokenByte >> 5)
                data(byteIndex) = data(byteIndex) Xor tokenByte
            Next
        End If
        If isAnsi AndAlso Not returnIds Then
            Dim chars As Char() = New Char(length - 1) {}
            For charIndex As Integer = 0 To length - 1
                ' Each byte becomes the character with the same code, from 0 to 255.
                chars(charIndex) = ChrW(data(charIndex))
            Next
            result = New String(chars)
        Else
            result = Encoding.Unicode.GetString(data, 0, data.Length)
        End If
        If returnIds Then
            result = ((id + length) Xor 936568).ToString("X")
        End If
        ' Interning lets equal results share one instance. The cache then answers repeated ids
        ' without touching the stream.
        result = String.Intern(result)
        cache.Add(id, result)
        ' After the 79th entry, the reader and key material are dropped. The next uncached id
        ' reopens the stream and reads the header again.
        If cache.Count = 79 Then
            reader.Close()
            reader = Nothing
            publicKeyToken = Nothing
            sharedKey = Nothing
        End If
        Return result
    End Function
End Module
