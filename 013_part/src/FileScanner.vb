Imports System.IO

''' <summary>
''' Lists the program folders of a folder for the bulk folder cleaner.
''' </summary>
Public NotInheritable Class FileScanner
    ''' <summary>
    ''' Adds one row per subfolder of folder: its full path (used to delete it and to show it), the
    ''' version of its largest program file and its parent folder. A missing folder adds nothing.
    ''' </summary>
    Public Shared Sub AddProgramFolders(ByVal folder As String, ByVal list As ListView, ByVal status As ToolStripStatusLabel)
        If Not String.IsNullOrEmpty(folder) AndAlso Directory.Exists(folder) Then
            For Each programFolder As String In Directory.GetDirectories(folder)
                Dim version As String = String.Empty
                Dim largest As Long = -1
                For Each exe As FileInfo In New DirectoryInfo(programFolder).GetFiles(My.Resources.Common_ProgramFilter)
                    If exe.Length > largest Then
                        largest = exe.Length
                        version = FileVersionInfo.GetVersionInfo(exe.FullName).FileVersion
                    End If
                Next
                list.Items.Add(New ListViewItem(New String() {programFolder, version, folder}))
            Next
        End If
        status.Text = list.Items.Count & " folders in " & folder
    End Sub
End Class
