Imports Microsoft.Win32
Imports System.IO
Imports System.Text

''' <summary>
''' Writes the registry to a .reg file and reads one back into it, through Microsoft.Win32.Registry
''' (there is no regedit to do it).
''' </summary>
Public Module DataFile
    Private ReadOnly Hives As RegistryKey() = {Registry.ClassesRoot, Registry.CurrentUser, Registry.LocalMachine, Registry.Users}
    Private Const Header As String = "Windows Registry Editor Version 5.00"

    ''' <summary>The root key of the given name, or Nothing.</summary>
    Public Function FindHive(ByVal name As String) As RegistryKey
        For Each hive As RegistryKey In Hives
            If String.Equals(hive.Name, name, StringComparison.OrdinalIgnoreCase) Then Return hive
        Next
        Return Nothing
    End Function

    ''' <summary>Asks for a file name and exports the registry to it.</summary>
    Public Sub Export()
        Using saveDialog As New SaveFileDialog()
            saveDialog.DefaultExt = "reg"
            saveDialog.Filter = "*.reg|*.reg"
            If saveDialog.ShowDialog() = DialogResult.OK Then Export(saveDialog.FileName)
        End Using
    End Sub

    ''' <summary>Writes every key and value of the registry to a .reg file.</summary>
    Public Sub Export(ByVal path As String)
        Export(path, Hives)
    End Sub

    ''' <summary>Writes the given keys, with their subkeys and values, to a .reg file.</summary>
    Public Sub Export(ByVal path As String, ByVal ParamArray keys As RegistryKey())
        Using writer As New StreamWriter(path, False, Encoding.Unicode)
            writer.WriteLine(Header)
            For Each key As RegistryKey In keys
                ExportKey(writer, key)
            Next
        End Using
    End Sub

    Private Sub ExportKey(ByVal writer As StreamWriter, ByVal key As RegistryKey)
        writer.WriteLine()
        writer.WriteLine("[" & key.Name & "]")
        For Each name As String In key.GetValueNames()
            Dim data As Object = key.GetValue(name, Nothing, RegistryValueOptions.DoNotExpandEnvironmentNames)
            Dim text As String
            Select Case key.GetValueKind(name)
                Case RegistryValueKind.String
                    text = Quote(CStr(data))
                Case RegistryValueKind.DWord
                    text = "dword:" & CInt(data).ToString("x8")
                Case RegistryValueKind.Binary
                    text = "hex:" & Hex(CType(data, Byte()))
                Case RegistryValueKind.ExpandString
                    text = "hex(2):" & Hex(Encoding.Unicode.GetBytes(CStr(data) & ChrW(0)))
                Case RegistryValueKind.MultiString
                    text = "hex(7):" & Hex(Encoding.Unicode.GetBytes(String.Join(ChrW(0), CType(data, String())) & ChrW(0) & ChrW(0)))
                Case Else
                    text = "hex(b):" & Hex(BitConverter.GetBytes(CLng(data)))
            End Select
            writer.WriteLine(If(name = String.Empty, "@", Quote(name)) & "=" & text)
        Next
        For Each subKeyName As String In key.GetSubKeyNames()
            Using subKey As RegistryKey = key.OpenSubKey(subKeyName)
                If subKey IsNot Nothing Then ExportKey(writer, subKey)
            End Using
        Next
    End Sub

    Private Function Quote(ByVal text As String) As String
        Return """" & text.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

    Private Function Hex(ByVal data As Byte()) As String
        Return BitConverter.ToString(data).Replace("-", ",").ToLowerInvariant()
    End Function

    ''' <summary>Writes the keys and values of a .reg file into the registry.</summary>
    Public Sub Import(ByVal path As String)
        Dim lines As String() = File.ReadAllLines(path)
        If lines.Length = 0 OrElse lines(0) <> Header Then Throw New InvalidDataException(path)
        Dim key As RegistryKey = Nothing
        Dim i As Integer = 1
        While i < lines.Length
            Dim line As String = lines(i).Trim()
            ' Hex data may go on over several lines, each but the last ending in a backslash.
            While line.EndsWith("\") AndAlso i + 1 < lines.Length AndAlso Not line.EndsWith("""")
                i += 1
                line = line.Substring(0, line.Length - 1) & lines(i).Trim()
            End While
            i += 1
            If line.StartsWith("[-") Then
                key = Nothing
                Dim cut As Integer = line.IndexOf("\")
                FindHive(line.Substring(2, cut - 2)).DeleteSubKeyTree(line.Substring(cut + 1, line.Length - cut - 2), False)
            ElseIf line.StartsWith("[") Then
                Dim name As String = line.Substring(1, line.Length - 2)
                Dim cut As Integer = name.IndexOf("\")
                key = If(cut < 0, FindHive(name), FindHive(name.Substring(0, cut)).CreateSubKey(name.Substring(cut + 1)))
            ElseIf key IsNot Nothing AndAlso (line.StartsWith("""") OrElse line.StartsWith("@=")) Then
                ImportValue(key, line)
            End If
        End While
    End Sub

    Private Sub ImportValue(ByVal key As RegistryKey, ByVal line As String)
        Dim name As String = String.Empty
        Dim rest As String = line.Substring(2)
        If line.StartsWith("""") Then
            Dim j As Integer = ReadQuoted(line, 0, name)
            rest = line.Substring(j + 2)
        End If
        If rest = "-" Then
            key.DeleteValue(name, False)
        ElseIf rest.StartsWith("""") Then
            Dim text As String = Nothing
            ReadQuoted(rest, 0, text)
            key.SetValue(name, text, RegistryValueKind.String)
        ElseIf rest.StartsWith("dword:") Then
            key.SetValue(name, Convert.ToInt32(rest.Substring(6), 16), RegistryValueKind.DWord)
        Else
            Dim colon As Integer = rest.IndexOf(":")
            Dim kind As String = rest.Substring(0, colon)
            Dim digits As String = rest.Substring(colon + 1).Replace(" ", String.Empty)
            Dim data As Byte() = If(digits = String.Empty, New Byte() {}, Array.ConvertAll(digits.Split(","c), Function(b) Convert.ToByte(b, 16)))
            Select Case kind
                Case "hex(2)"
                    key.SetValue(name, Encoding.Unicode.GetString(data).TrimEnd(ChrW(0)), RegistryValueKind.ExpandString)
                Case "hex(7)"
                    key.SetValue(name, Encoding.Unicode.GetString(data).TrimEnd(ChrW(0)).Split(ChrW(0)), RegistryValueKind.MultiString)
                Case "hex(b)"
                    key.SetValue(name, BitConverter.ToInt64(data, 0), RegistryValueKind.QWord)
                Case Else
                    key.SetValue(name, data, RegistryValueKind.Binary)
            End Select
        End If
    End Sub

    ''' <summary>Reads the quoted text that starts at start; returns the index of its closing quote.</summary>
    Private Function ReadQuoted(ByVal line As String, ByVal start As Integer, ByRef text As String) As Integer
        Dim result As New StringBuilder()
        Dim j As Integer = start + 1
        While line(j) <> """"c
            If line(j) = "\"c Then j += 1
            result.Append(line(j))
            j += 1
        End While
        text = result.ToString()
        Return j
    End Function
End Module
