Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Drawing.Imaging

Partial Public NotInheritable Class ShellNative

#Region " ShellApi32 Interop "

    ''' <summary>
    ''' Returns an icon handle that the caller must release with DestroyIcon.
    ''' </summary>
    Private Declare Function ExtractIcon Lib "shell32.dll" Alias "ExtractIconA" (ByVal hInst As IntPtr, ByVal lpszExeFilePath As String, ByVal nIconIndex As Integer) As IntPtr
    Private Declare Function ExtractIconEx Lib "shell32.dll" Alias "ExtractIconExA" (ByVal lpszFile As String, ByVal nIconIndex As Integer, ByRef phiconLarge As Integer, ByRef phiconSmall As Integer, ByVal nIcons As Integer) As Integer
    Private Declare Auto Function SHGetFileInfo Lib "shell32" (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As ShellFileInfo, ByVal cbSizeFileInfo As Integer, ByVal uFlags As SHGFI) As Integer
    ''' <summary>
    ''' Field order and sizes mirror the native structure that SHGetFileInfo fills, so reordering or
    ''' resizing fields breaks marshalling.
    ''' </summary>
    Private Structure ShellFileInfo
        Dim IconHandle As IntPtr            ' : icon  
        Dim IconIndex As Integer            ' : icoIndex  
        Dim Attributes As Integer           ' : SFGAO_ flags  
        <MarshalAs(UnmanagedType.LPStr, SizeConst:=260)> Dim DisplayName As String
        <MarshalAs(UnmanagedType.LPStr, SizeConst:=80)> Dim TypeName As String

    End Structure

    Public Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As Integer) As Integer
    ''' <summary>
    ''' Called by ordinal 62. nMaxFile must not exceed the StringBuilder capacity. The chosen icon
    ''' index comes back through lpdwIconIndex.
    ''' </summary>
    Public Declare Unicode Function PickIconDlg Lib "shell32.dll" Alias "#62" (ByVal hwnd As System.IntPtr,
    ByVal lpstrFile As StringBuilder,
    ByVal nMaxFile As Int32,
    ByRef lpdwIconIndex As Int32
   ) As Int32

#End Region


End Class
