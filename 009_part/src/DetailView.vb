Imports Microsoft.Win32

''' <summary>Shows one finding: its key, its value name and the data the value holds now.</summary>
Friend Module DetailView
    Public Sub Display(ByVal keyPath As String, ByVal valueName As String)
        Dim data As Object = Nothing
        Dim separator As String = ResourceStrings.GetString(1497095391)
        Dim cut As Integer = keyPath.IndexOf(separator)
        Dim hive As RegistryKey = If(cut < 0, Nothing, DataFile.FindHive(keyPath.Substring(0, cut)))
        If hive IsNot Nothing Then
            Using key As RegistryKey = hive.OpenSubKey(keyPath.Substring(cut + separator.Length))
                If key IsNot Nothing Then data = key.GetValue(valueName)
            End Using
        End If
        MessageBox.Show(keyPath & Environment.NewLine & valueName & Environment.NewLine & Convert.ToString(data), AppText.GetTitle(), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Module
