Imports System.Security.Cryptography
Imports System.IO

Friend Module Crypto

    ''' <summary>
    ''' The extension of encrypted files and the ProgId of their association. The literals that
    ''' named them are blanked, so the program's own assembly name stands in for both.
    ''' </summary>
    Public ReadOnly EncryptedExtension As String = GetType(FileCipher).Assembly.GetName().Name

    ''' <summary>
    ''' MainForm creates one instance and reuses it for every file in both runs.
    ''' </summary>
    Public NotInheritable Class FileCipher

        Private _cryptoStream As CryptoStream
        Private _attributes As FileAttribute
        Private _inputStream As FileStream
        Private _fileInfo As FileInfo
        Private _outputStream As FileStream
        Private _inputPath As String
        Private _outputPath As String

        ''' <summary>
        ''' A file can be encrypted unless it already carries the extension of encrypted files.
        ''' </summary>
        Public Function CanEncrypt(ByVal path As String) As Boolean
            Return Not path.EndsWith("." & EncryptedExtension, StringComparison.OrdinalIgnoreCase)
        End Function

        Public Function EncryptFile(ByVal path As String, ByVal password As String, ByVal progress As ProgressBar) As Boolean
            Return Transform(path, path & "." & EncryptedExtension, password, progress, True)
        End Function

        Public Function DecryptFile(ByVal path As String, ByVal password As String, ByVal progress As ProgressBar) As Boolean
            Return Transform(path, path.Substring(0, path.Length - EncryptedExtension.Length - 1), password, progress, False)
        End Function

        ''' <summary>
        ''' An encrypted file starts with a random salt and a check that is derived from the
        ''' password with the key. The source is deleted only after the whole new file is written;
        ''' any failure leaves the source and removes the partial output.
        ''' </summary>
        Private Function Transform(ByVal inputPath As String, ByVal outputPath As String, ByVal password As String, ByVal progress As ProgressBar, ByVal encrypt As Boolean) As Boolean
            _inputPath = inputPath
            _outputPath = outputPath
            _inputStream = Nothing : _outputStream = Nothing : _cryptoStream = Nothing
            Try
                _fileInfo = New FileInfo(_inputPath)
                _attributes = GetAttr(_inputPath)
                Dim salt(15) As Byte
                Dim storedCheck(15) As Byte
                _inputStream = _fileInfo.OpenRead()
                If encrypt Then
                    RandomNumberGenerator.Create().GetBytes(salt)
                Else
                    _inputStream.Read(salt, 0, salt.Length)
                    _inputStream.Read(storedCheck, 0, storedCheck.Length)
                End If
                Dim derived As New Rfc2898DeriveBytes(password, salt, 1000)
                Dim cipher As SymmetricAlgorithm = Rijndael.Create()
                cipher.Key = derived.GetBytes(32)
                cipher.IV = derived.GetBytes(16)
                Dim check As Byte() = derived.GetBytes(16)
                ' A wrong password derives another check, and the file is left as it is.
                If Not encrypt AndAlso Convert.ToBase64String(check) <> Convert.ToBase64String(storedCheck) Then
                    _inputStream.Close()
                    Return False
                End If
                _outputStream = New FileStream(_outputPath, FileMode.Create, FileAccess.Write)
                If encrypt Then
                    _outputStream.Write(salt, 0, salt.Length)
                    _outputStream.Write(check, 0, check.Length)
                End If
                _cryptoStream = New CryptoStream(_outputStream, If(encrypt, cipher.CreateEncryptor(), cipher.CreateDecryptor()), CryptoStreamMode.Write)
                Dim buffer(65535) As Byte
                Dim count As Integer = _inputStream.Read(buffer, 0, buffer.Length)
                progress.Maximum = 100
                While count > 0
                    _cryptoStream.Write(buffer, 0, count)
                    progress.Value = CInt(_inputStream.Position * 100 \ Math.Max(1, _inputStream.Length))
                    Application.DoEvents()
                    count = _inputStream.Read(buffer, 0, buffer.Length)
                End While
                _cryptoStream.Close()
                _inputStream.Close()
                SetAttr(_inputPath, FileAttribute.Normal)
                File.Delete(_inputPath)
                SetAttr(_outputPath, _attributes)
                Return True
            Catch ex As Exception
                If _inputStream IsNot Nothing Then _inputStream.Close()
                If _outputStream IsNot Nothing Then
                    _outputStream.Close()
                    If File.Exists(_inputPath) Then File.Delete(_outputPath)
                End If
                Return False
            End Try
        End Function

    End Class

End Module
