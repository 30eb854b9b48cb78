Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Partial Public NotInheritable Class IconExtractor

#Region " ExtractAssociatedIcon "
    ''' <summary>
    ''' Public so callers can release the icon handles they get from handle-based methods such as
    ''' ExtractIconFromFile.
    ''' </summary>
    Public Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Integer
    Private Declare Function ExtractIcon Lib "shell32.dll" Alias "ExtractIconA" (ByVal hInst As IntPtr, ByVal lpszExeFileName As String, ByVal nIconIndex As Integer) As IntPtr
    Public Declare Unicode Function PickIconDlg Lib "shell32.dll" Alias "#62" (ByVal hIcon As IntPtr, ByVal lpszFile As StringBuilder, ByVal nMaxFile As Integer, ByRef lpdwIconIndex As Integer) As Integer
    ''' <summary>
    ''' Loads the icon at index from an executable, library or icon file through ExtractIcon and
    ''' copies it into a Bitmap; an index of -1 is treated as 0, and any exception makes the
    ''' function return Nothing.
    ''' </summary>
    Public Shared Function ExtractBitmap(ByVal Fichero As String, ByVal index As Integer) As Bitmap
        Try
            Select Case index
                Case -1
                    index = 0
            End Select
            ' ExtractIcon needs a module instance handle, which is taken from the first module of
            ' this assembly.
            Dim hInst As IntPtr = Marshal.GetHINSTANCE(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0))
            Return Bitmap.FromHicon(ExtractIcon(hInst, Fichero, index))
        Catch ex As Exception
            Exit Try
        End Try
        Return Nothing
    End Function
#End Region

#Region " ExtractAssociatedIcon as icon "
    ''' <summary>
    ''' Does the same lookup as ExtractBitmap but wraps the raw handle in an Icon; Icon.FromHandle
    ''' does not own that handle, so the Icon works only until DestroyIcon is called on it.
    ''' </summary>
    Public Shared Function ExtractIconFromFile(ByVal Fichero As String, ByVal index As Integer) As Icon
        Try
            Select Case index
                Case -1
                    index = 0
            End Select
            Dim hInst As IntPtr = Marshal.GetHINSTANCE(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0))
            Return Icon.FromHandle(ExtractIcon(hInst, Fichero, index))
        Catch ex As Exception
            Exit Try
        End Try
        Return Nothing
    End Function
#End Region

#Region " ExtractIconOfAnyFile "
    ''' <summary>
    ''' Auto charset matches the CharSet.Auto of ShellFileInfo, so the string buffers are marshalled
    ''' at the same character width as the function variant that is chosen.
    ''' </summary>
    Private Declare Auto Function SHGetFileInfo Lib "shell32" (ByVal pszPath As String, ByVal fileAttributes As Integer, ByRef psfi As ShellFileInfo, ByVal cbFileInfo As Integer, ByVal uFlags As ShellInfoFlags) As Integer
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)>
    Partial Private Structure ShellFileInfo
        Public _iconHandle As IntPtr
        Public _iconIndex As Integer
        Public _attributes As Integer
        ''' <summary>
        ''' The fixed 260- and 80-character buffers give the structure its Windows SHFILEINFO size,
        ''' which Marshal.SizeOf reports as cbFileInfo.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public _displayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public _typeName As String
    End Structure
    <Flags()> Private Enum ShellInfoFlags As Integer
        SHGFI_ATTRIBUTES = &H800
        SHGFI_DISPLAYNAME = &H200
        SHGFI_EXETYPE = &H2000
        SHGFI_ICON = &H100
        SHGFI_ICONLOCATION = &H1000
        SHGFI_LARGEICON = &H0
        SHGFI_LINKOVERLAY = &H8000
        SHGFI_OPENICON = &H2
        SHGFI_PIDL = &H8
        SHGFI_SELECTED = &H10000
        SHGFI_SHELLICONSIZE = &H4
        SHGFI_SMALLICON = &H1
        SHGFI_SYSICONINDEX = &H4000
        SHGFI_TYPENAME = &H400
        SHGFI_USEFILEATTRIBUTES = &H10
    End Enum
    ''' <summary>
    ''' Asks the shell for the icon it shows for a file name, can save that icon to disk, and
    ''' returns it; any exception gives Nothing.
    ''' </summary>
    Public Shared Function GetShellIcon(ByVal file As String, ByVal flag As ShellIconOptions, ByVal SaveIconPath As String) As Icon
        Try
            Dim info As New ShellFileInfo(True)
            Dim cbFileInfo As Integer = Marshal.SizeOf(info)
            ' SHGFI_USEFILEATTRIBUTES makes the shell use the passed attributes instead of opening
            ' the file, so the path need not exist; the caller's flag is then combined in to
            ' choose options such as icon size.
            Dim ff As ShellInfoFlags = ShellInfoFlags.SHGFI_ICON Or ShellInfoFlags.SHGFI_USEFILEATTRIBUTES
            ff = ff Or flag
            SHGetFileInfo(file, 256, info, cbFileInfo, ff)
            Dim shellIcon As Icon = Icon.FromHandle(info._iconHandle)
            ' In VB, Nothing compares equal to String.Empty, so both an empty and a Nothing
            ' SaveIconPath skip saving; any other path is created or overwritten with the icon.
            If SaveIconPath <> String.Empty Then
                Using myFile As New FileStream(SaveIconPath, FileMode.Create)
                    shellIcon.Save(myFile)
                End Using
            End If
            Return shellIcon
        Catch ex As Exception

        End Try
        Return Nothing
    End Function
#End Region

#Region " ExtractIcon from EXE or DLL "
    Private Declare Function ExtractIconEx Lib "shell32.dll" Alias "ExtractIconExA" (ByVal lpszFile As String, ByVal nIconIndex As Integer, ByRef phiconLarge As IntPtr, ByRef phiconSmall As IntPtr, ByVal nIcons As Integer) As Integer
    ''' <summary>
    ''' Calls ExtractIconEx, which fills both a large and a small handle for the icon at index,
    ''' copies the one that is asked for into a Bitmap, and destroys both handles before returning;
    ''' it gives Nothing when no icon was extracted or an exception occurs.
    ''' </summary>
    Public Shared Function ExtractBitmapFromIconEx(ByVal file As String, ByVal index As Short, ByVal isIconLarge As Boolean) As Bitmap
        Dim large, small As IntPtr
        Try
            Dim hIcon As IntPtr = IntPtr.Zero
            If index = -1 Then index = 0
            ' A result above zero means at least one icon was extracted; an index of -1 has
            ' already been mapped to 0.
            If ExtractIconEx(file, index, large, small, 1) > 0 Then
                If isIconLarge = True Then
                    hIcon = large
                Else
                    hIcon = small
                End If
                ' FromHicon makes a copy, so destroying the handles on the next lines leaves the
                ' Bitmap intact.
                Dim myIcon As Bitmap = Bitmap.FromHicon(hIcon)
                If large <> IntPtr.Zero Then DestroyIcon(large)
                If small <> IntPtr.Zero Then DestroyIcon(small)
                Return myIcon
            End If
        Catch ex As Exception
            Exit Try
        End Try
        Return Nothing
    End Function
#End Region

#Region " ConvertImageToIcon "
    ''' <summary>
    ''' GetHicon creates a new icon handle that does not depend on the Bitmap, so the Bitmap can be
    ''' disposed; the returned Icon does not own that handle.
    ''' </summary>
    Public Shared Function ConvertToIcon(ByVal sourceImage As Image) As Icon
        Dim bt As Bitmap = New Bitmap(sourceImage)
        Dim newi As Icon = Icon.FromHandle(bt.GetHicon())
        bt.Dispose()
        Return newi
    End Function
#End Region

#Region " ArgumentIcon "
    ''' <summary>
    ''' Splits a "path,index" string on commas. With exactly two parts whose index starts with a
    ''' decoded marker, the marker is removed and 1 is subtracted; with fewer than two parts, a
    ''' decoded default index is appended. More than two parts keep every part, but the second is
    ''' replaced by the default.
    ''' </summary>
    Public Shared Function SplitIconPath(ByVal iconPath As String) As String()
        Dim args As String()
        Dim delimitador() As Char = New Char(0) {}
        delimitador(0) = ","c
        args = iconPath.Split(delimitador)
        If args.Length = 2 Then
            ' An empty second part, as in "file.dll,", makes args(1)(0) throw, because the string
            ' has no first character.
            If args(1)(0).ToString() = StringDecoder.pr(-434027611) Then
                ' Subtracting 1 forces numeric conversion of the remaining text, so a marker
                ' followed by 5 becomes "4", and text that is not numeric throws.
                args(1) = (args(1).Remove(0, 1) - 1)
            End If
        Else
            ' ReDim Preserve grows a one-element array to two elements and keeps the path in
            ' element 0.
            If args.Length < 2 Then ReDim Preserve args(1)
            args(1) = StringDecoder.pr(-434026231)
        End If

        Return args
    End Function
#End Region

End Class
