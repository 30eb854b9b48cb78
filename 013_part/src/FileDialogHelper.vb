Imports System.IO
Imports System.Text
Imports Microsoft.Win32

''' <summary>
''' Backs up (exports) the Uninstall key to a .reg file and restores (imports) such a file, in the
''' text format of the Windows registry editor.
''' </summary>
Public NotInheritable Class FileDialogHelper
    Private Const Header As String = "Windows Registry Editor Version 5.00"

    ''' <summary>
    ''' Asks for the file, then exports HKLM\Uninstall to it (export True) or imports it. Returns
    ''' True when the file was written or read; a cancelled dialog or a failure returns False.
    ''' </summary>
    Public Shared Function ProcessFile(ByVal dialog As FileDialog, ByVal status As ToolStripStatusLabel, Optional ByVal export As Boolean = False) As Boolean
        dialog.Filter = "Registry files (*.reg)|*.reg"
        If dialog.ShowDialog() <> DialogResult.OK Then Return False
        Try
            If export Then
                ExportKey(Registry.LocalMachine, My.Resources.Reg_Uninstall, dialog.FileName)
                status.Text = "Saved: " & dialog.FileName
            Else
                ImportFile(dialog.FileName)
                status.Text = "Restored: " & dialog.FileName
            End If
            Return True
        Catch ex As Exception
            status.Text = ex.Message
            Return False
        End Try
    End Function

    Friend Shared Sub ExportKey(ByVal root As RegistryKey, ByVal keyName As String, ByVal file As String)
        Dim text As New StringBuilder(Header & vbCrLf)
        Using key As RegistryKey = root.OpenSubKey(keyName)
            WriteKey(key, text)
        End Using
        System.IO.File.WriteAllText(file, text.ToString(), Encoding.Unicode)
    End Sub

    Private Shared Sub WriteKey(ByVal key As RegistryKey, ByVal text As StringBuilder)
        text.Append(vbCrLf & "[" & key.Name & "]" & vbCrLf)
        For Each name As String In key.GetValueNames()
            text.Append(If(name = String.Empty, "@", Quote(name)) & "=")
            Dim value As Object = key.GetValue(name)
            Select Case key.GetValueKind(name)
                Case RegistryValueKind.DWord
                    text.Append("dword:" & CInt(value).ToString("x8"))
                Case RegistryValueKind.Binary
                    text.Append("hex:" & BitConverter.ToString(CType(value, Byte())).Replace("-", ",").ToLower())
                Case Else
                    text.Append(Quote(CStr(value)))
            End Select
            text.Append(vbCrLf)
        Next
        For Each subName As String In key.GetSubKeyNames()
            Using subKey As RegistryKey = key.OpenSubKey(subName)
                WriteKey(subKey, text)
            End Using
        Next
    End Sub

    Private Shared Function Quote(ByVal s As String) As String
        Return """" & s.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

    ''' <summary>
    ''' Merges the file into the registry: every [key] is created and its values are written.
    ''' </summary>
    Friend Shared Sub ImportFile(ByVal file As String)
        Dim lines() As String = System.IO.File.ReadAllLines(file)
        If lines.Length = 0 OrElse lines(0) <> Header Then Throw New InvalidDataException(file)
        Dim key As RegistryKey = Nothing
        For Each line As String In lines
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                If key IsNot Nothing Then key.Close()
                Dim path As String = line.Substring(1, line.Length - 2)
                Dim hive As String = path.Split("\"c)(0)
                For Each root As RegistryKey In New RegistryKey() {Registry.ClassesRoot, Registry.CurrentUser, Registry.LocalMachine}
                    If root.Name = hive Then key = root.CreateSubKey(path.Substring(hive.Length + 1))
                Next
            ElseIf key IsNot Nothing AndAlso line.Contains("=") Then
                Dim name As String = "", rest As String
                If line.StartsWith("@=") Then
                    rest = line.Substring(2)
                Else
                    Dim i As Integer = ClosingQuote(line, 1)
                    name = Unquote(line.Substring(1, i - 1))
                    rest = line.Substring(i + 2)
                End If
                If rest.StartsWith("dword:") Then
                    key.SetValue(name, Convert.ToInt32(rest.Substring(6), 16), RegistryValueKind.DWord)
                ElseIf rest.StartsWith("hex:") Then
                    Dim hexBytes() As String = rest.Substring(4).Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                    key.SetValue(name, System.Array.ConvertAll(hexBytes, Function(b) Convert.ToByte(b, 16)), RegistryValueKind.Binary)
                Else
                    key.SetValue(name, Unquote(rest.Substring(1, rest.Length - 2)))
                End If
            End If
        Next
        If key IsNot Nothing Then key.Close()
    End Sub

    Private Shared Function ClosingQuote(ByVal s As String, ByVal start As Integer) As Integer
        Dim i As Integer = start
        While s(i) <> """"c
            If s(i) = "\"c Then i += 1
            i += 1
        End While
        Return i
    End Function

    Private Shared Function Unquote(ByVal s As String) As String
        Return s.Replace("\""", """").Replace("\\", "\")
    End Function
End Class
