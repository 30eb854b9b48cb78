Imports System.IO

''' <summary>
''' Icons of files for the program list and the leftover list. A file's icon is the one the
''' system associates with it; a missing file or a failure gives Nothing, and callers then keep
''' their default image.
''' </summary>
Public NotInheritable Class IconExtractor
    Public Enum ShellIconOption
        LargeIcon = 0
        SmallIcon = 1
    End Enum

    ''' <summary>
    ''' The icon of file; index is the icon's position in the file and only one icon is read here.
    ''' </summary>
    Public Shared Function ExtractIconFromFile(ByVal file As String, ByVal index As Integer) As Icon
        Try
            If System.IO.File.Exists(file) Then Return Icon.ExtractAssociatedIcon(file)
        Catch
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' The file's icon at the size of flag; it is also saved to saveIconPath unless that is empty.
    ''' </summary>
    Public Shared Function GetShellIcon(ByVal file As String, ByVal flag As ShellIconOption, ByVal saveIconPath As String) As Icon
        Dim ico As Icon = ExtractIconFromFile(file, 0)
        If ico Is Nothing Then Return Nothing
        If flag = ShellIconOption.SmallIcon Then ico = New Icon(ico, 16, 16)
        If saveIconPath <> String.Empty Then
            Using stream As New FileStream(saveIconPath, FileMode.Create)
                ico.Save(stream)
            End Using
        End If
        Return ico
    End Function
End Class
