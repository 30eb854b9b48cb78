Imports Microsoft.Win32

''' <summary>
''' Backs up (exports) the Uninstall key to a .reg file and restores (imports) such a file, through
''' the registry cleaner's DataFile.
''' </summary>
Public NotInheritable Class FileDialogHelper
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
        Using key As RegistryKey = root.OpenSubKey(keyName)
            DataFile.Export(file, key)
        End Using
    End Sub

    Friend Shared Sub ImportFile(ByVal file As String)
        DataFile.Import(file)
    End Sub
End Class
