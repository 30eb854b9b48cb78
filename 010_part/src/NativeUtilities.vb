''' <summary>
''' Holds the application title, path, folder and standard icon bitmaps as shared public fields,
''' plus private Win32 declarations for reading keyboard state and compacting a path to a pixel
''' width.
''' </summary>
Friend Module NativeUtilities
    Public _appTitle As String
    Public _iconLarge As Bitmap
    Public _appPath As String
    Public _iconSmall As Bitmap
    Public _iconWarning As Bitmap
    Public _iconError As Bitmap
    Public _iconInfo As Bitmap
    Public _iconQuestion As Bitmap
    Public _appFolder As String

    Private Declare Function GetKeyboardState Lib "user32" (ByRef pbKeyState As Byte) As Integer
    Private Declare Auto Function PathCompactPath Lib "shlwapi.dll" (ByVal hDC As IntPtr, ByVal pszPath As String, ByVal dx As Integer) As Boolean
End Module
