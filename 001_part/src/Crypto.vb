Imports System.Security.Cryptography
Imports System.IO

Friend Module Crypto

    ''' <summary>
    ''' MainForm creates one instance and reuses it for every file in both runs.
    ''' </summary>
    Public NotInheritable Class CryptoState

        Private _cryptoStream As CryptoStream
        Private _attributes As FileAttribute
        Private _inputStream As FileStream
        Private _fileInfo As FileInfo
        Private _outputStream As FileStream
        Private _inputPath As String
        Private _outputPath As String

    End Class

End Module
