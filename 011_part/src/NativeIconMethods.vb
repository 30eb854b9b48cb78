' Declares Win32 calls that extract icons from files, ask the shell for a file's icon and type
' name, show the icon picker and free icon handles. SHGetFileInfo fills the structure, so its
' field order and character set must match the native layout.
Imports System.Text
Imports System.Runtime.InteropServices

Partial Public NotInheritable Class NativeIconMethods
    ''' <summary>
    ''' Icon handles returned by the extract and shell calls are unmanaged and must be released
    ''' here.
    ''' </summary>
    Public Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Integer
    Private Declare Function ExtractIcon Lib "shell32.dll" Alias "ExtractIconA" (ByVal hInst As IntPtr, ByVal lpszExeFileName As String, ByVal nIconIndex As Integer) As IntPtr
    Private Declare Function ExtractIconEx Lib "shell32.dll" Alias "ExtractIconExA" (ByVal lpszFile As String, ByVal nIconIndex As Integer, ByRef phiconLarge As IntPtr, ByRef phiconSmall As IntPtr, ByVal nIcons As Integer) As Integer
    ''' <summary>
    ''' The caller sizes the StringBuilder and passes that capacity. The chosen path is written back
    ''' into it, and the chosen index comes back through iIconIndex.
    ''' </summary>
    Public Declare Unicode Function PickIconDlg Lib "shell32.dll" Alias "#62" (ByVal hWndOwner As IntPtr, ByVal IconPath As StringBuilder, ByVal IconPath_Length As Integer, ByRef iIconIndex As Integer) As Integer

    Private Declare Auto Function SHGetFileInfo Lib "shell32" (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As ShellFileInfo, ByVal cbFileInfo As Integer, ByVal uFlags As ShellInfoFlags) As Integer

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)>
    Private Structure ShellFileInfo
        Public _iconHandle As IntPtr ' Handle to the icon that represents the file
        Public _iconIndex As Integer ' Index of the icon
        Public _attributes As Integer ' SFGAO_ flags
        ''' <summary>
        ''' The fixed sizes match the inline character arrays of the native structure. Other sizes
        ''' would shift every later field.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public _displayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public _typeName As String
    End Structure
End Class
