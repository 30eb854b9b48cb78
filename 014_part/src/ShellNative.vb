' Fetches a file's shell icon through shell32. GetIcon fills a ShellFileInfo through
' SHGetFileInfo, wraps the returned handle in an Icon and can also write it to an .ico file.
' GetFileIcon only passes its arguments on to GetIcon.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Drawing.Imaging

Partial Public NotInheritable Class ShellNative

#Region " ShellApi32 Interop "

    Private Declare Function ExtractIcon Lib "shell32.dll" Alias "ExtractIconA" (ByVal hInst As IntPtr, ByVal lpszExeFilePath As String, ByVal nIconIndex As Integer) As IntPtr
    Private Declare Function ExtractIconEx Lib "shell32.dll" Alias "ExtractIconExA" (ByVal lpszFile As String, ByVal nIconIndex As Integer, ByRef phiconLarge As IntPtr, ByRef phiconSmall As IntPtr, ByVal nIcons As Integer) As Integer
    ''' <summary>
    ''' SHGetFileInfo is declared Auto to match the structure's CharSet.Auto, so the strings in
    ''' ShellFileInfo are marshalled in the same width that the chosen entry point writes.
    ''' </summary>
    Private Declare Auto Function SHGetFileInfo Lib "shell32" (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As ShellFileInfo, ByVal cbSizeFileInfo As Integer, ByVal uFlags As SHGFI) As Integer
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)>
    Private Structure ShellFileInfo
        Dim IconHandle As IntPtr            ' : icon  
        Dim IconIndex As Integer            ' : icoIndex  
        Dim Attributes As Integer           ' : SFGAO_ flags  
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Dim DisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Dim TypeName As String

    End Structure

    Public Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Integer
    Public Declare Unicode Function PickIconDlg Lib "shell32.dll" Alias "#62" (ByVal hwnd As System.IntPtr,
    ByVal lpstrFile As StringBuilder,
    ByVal nMaxFile As Int32,
    ByRef lpdwIconIndex As Int32
   ) As Int32

#End Region


    ''' <summary>
    ''' Large and Small are 0 and 1, the same values as SHGFI.LargeIcon and SHGFI.SmallIcon, which
    ''' is what lets GetIcon cast one to the other.
    ''' </summary>
    Public Enum ThumbnailSize
        Large = 0
        Small = 1
    End Enum

    <Flags()> Private Enum SHGFI
        LargeIcon = &H0
        SmallIcon = &H1
        UseFileAttributes = &H10
        Icon = &H100
    End Enum

    ''' <summary>
    ''' The shell's icon for a file, saved as an .ico file when savePath is given. Nothing when the
    ''' shell gives no icon.
    ''' </summary>
    Public Shared Function GetIcon(ByVal path As String, ByVal size As ThumbnailSize, ByVal savePath As String) As Icon
        Try
            Dim info As New ShellFileInfo
            ' For example, ThumbnailSize.Small casts to &H1, so the flags become &H100 Or &H10 Or
            ' &H1 = &H111. With UseFileAttributes the shell picks the icon from the name without
            ' opening the file.
            SHGetFileInfo(path, 256, info, Marshal.SizeOf(info), SHGFI.Icon Or SHGFI.UseFileAttributes Or CType(size, SHGFI))
            If info.IconHandle = IntPtr.Zero Then Return Nothing
            Dim result As Icon = Icon.FromHandle(info.IconHandle)
            If savePath <> String.Empty Then
                Using stream As New IO.FileStream(savePath, IO.FileMode.Create)
                    result.Save(stream)
                End Using
            End If
            Return result
        Catch
            Return Nothing
        End Try
    End Function

    Public Shared Function GetFileIcon(ByVal path As String, ByVal size As ThumbnailSize, ByVal savePath As String) As Icon
        Return GetIcon(path, size, savePath)
    End Function

End Class
