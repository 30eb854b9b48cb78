''' <summary>
''' Stand-ins for user32 SendMessage and kernel32 GetDriveType, which Mono does not have: window
''' messages are not sent (0 is answered), and drive types come from System.IO.
''' </summary>
Module ShellUtilities
    Public Enum DriveType
        Unknown = 0
        NoRootDirectory = 1
        RemoveableDisk = 2
        LocalDisk = 3
        NetworkDrive = 4
        CompactDisk = 5
        RamDisk = 6
    End Enum

    Public Function SendMessageLong(ByVal hwnd As Integer, ByVal wMsg As UInt32, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        Return 0
    End Function

    ''' <summary>
    ''' A drive that System.IO does not know, such as a Windows drive letter here, has no root.
    ''' </summary>
    Public Function GetDriveType(ByVal drive As String) As DriveType
        Try
            Return CType(New IO.DriveInfo(drive).DriveType, DriveType)
        Catch
            Return DriveType.NoRootDirectory
        End Try
    End Function
End Module
