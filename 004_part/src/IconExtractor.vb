Imports System.IO
Imports System.Runtime.InteropServices

Partial Public NotInheritable Class IconExtractor
    Private Declare Function ExtractIcon Lib "shell32.dll" Alias "ExtractIconA" ( _
     ByVal hinst As IntPtr, _
     ByVal file As String, _
     ByVal n As Integer) As IntPtr

    ''' <summary>
    ''' Looks up icon number N inside File, using the module handle of the executing assembly's
    ''' first module as the instance argument, and turns the returned handle into a Bitmap. Any
    ''' exception along the way makes the result Nothing instead of propagating.
    ''' </summary>
    Public Shared Function GetIconBitmap(ByVal File As String, ByVal N As Integer) As Bitmap
        Try
            ' An index of -1 is treated as the first icon, index 0.
            If N = -1 Then N = 0
            Dim hinst As IntPtr = Marshal.GetHINSTANCE( _
                System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0))
            Dim hIcon As IntPtr = ExtractIcon(hinst, File, N)
            Return Bitmap.FromHicon(hIcon)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Works the same way as GetIconBitmap, but wraps the returned handle as an Icon through
    ''' Icon.FromHandle instead of copying it into a Bitmap.
    ''' </summary>
    Public Shared Function GetIcon(ByVal File As String, ByVal N As Integer) As Icon
        Try
            If N = -1 Then N = 0
            Dim hinst As IntPtr = Marshal.GetHINSTANCE( _
                System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0))
            Dim hIcon As IntPtr = ExtractIcon(hinst, File, N)
            Return Icon.FromHandle(hIcon)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Asks the shell for the icon associated with the given file name, keeps a copy of it and,
    ''' when tofile is not empty, also writes that copy to tofile in icon format. Any exception
    ''' yields Nothing.
    ''' </summary>
    Public Shared Function GetFileIcon(ByVal file As String, ByVal attr As IconOptions, ByVal tofile As String) As Icon

        Try

            Dim fi As New ShellFileInfo()

            ' The shell call needs the marshaled size of the structure, not its managed size, so
            ' Marshal.SizeOf is used here.
            Dim fiSize As Integer = System.Runtime.InteropServices.Marshal.SizeOf(fi)

            ' SHGFI_USEFILEATTRIBUTES makes the shell work from the attribute value passed in the
            ' call rather than from the file on disk, so the path does not have to exist. The
            ' flags in attr are ORed onto these two.
            Dim fa As ShellInfoFlags = ShellInfoFlags.SHGFI_ICON Or ShellInfoFlags.SHGFI_USEFILEATTRIBUTES

            SHGetFileInfo(file, 256, fi, fiSize, fa Or attr)

            ' The shell's handle is the caller's to destroy, so the icon keeps a copy of its own.
            Dim ret As Icon = CType(Icon.FromHandle(fi.IconHandle).Clone(), Icon)
            DestroyIcon(fi.IconHandle)

            If tofile <> String.Empty Then
                Dim fs As FileStream = New FileStream(tofile, FileMode.Create)
                ret.Save(fs)
                fs.Close()
            End If

            Return ret

        Catch
        End Try
        ' Reached only when the Try block threw.
        Return Nothing
    End Function

    ' Extracts the a bitmap of the nth icon (optionally) 
    ' specifying whether you want large(32x32) or small(16x16)
    ' icon from the given file
    Public Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Integer

    ''' <summary>
    ''' Fills one large and one small icon handle for each of nIcons icons starting at nIconIndex,
    ''' and returns a count. GetIconBitmapByIndex treats a count of zero or less as failure.
    ''' </summary>
    Private Declare Function ExtractIconEx Lib "shell32.dll" Alias "ExtractIconExA" ( _
                                          ByVal lpszFile As String, _
                                          ByVal nIconIndex As Integer, _
                                          ByRef phiconLarge As IntPtr, _
                                          ByRef phIconSmall As IntPtr, _
                                          ByVal nIcons As Integer) As Integer

    ''' <summary>
    ''' Imported by ordinal 62 with Unicode marshaling. lpstrFile is a buffer with room for nMaxFile
    ''' characters, and lpdwIconIndex is passed by reference.
    ''' </summary>
    Public Declare Unicode Function PickIconDlg Lib "shell32.dll" Alias "#62" ( _
                                          ByVal hwndOwner As IntPtr, _
                                          ByVal lpstrFile As System.Text.StringBuilder, _
                                          ByVal nMaxFile As Integer, _
                                          ByRef lpdwIconIndex As Integer) As Integer

    ''' <summary>
    ''' Auto charset matches the CharSet.Auto of ShellFileInfo, so the string fields are marshaled
    ''' the same way as the path.
    ''' </summary>
    Private Declare Auto Function SHGetFileInfo Lib "shell32" ( _
                                          ByVal pszPath As String, _
                                          ByVal dwFileAttributes As Integer, _
                                          ByRef psfi As ShellFileInfo, _
                                          ByVal cbFileInfo As Integer, _
                                          ByVal uFlags As ShellInfoFlags) As Integer


    ''' <summary>
    ''' Extracts exactly one icon at index n, in both its large and small forms. It copies the
    ''' requested size into a Bitmap and then destroys both handles the API created.
    ''' </summary>
    Public Shared Function GetIconBitmapByIndex(ByVal file As String, ByVal n As Int16, ByVal largeIcon As Boolean) As Bitmap

        ' used to hold the icon that is returned by the API
        Dim hIcon As IntPtr

        Try
            Dim phIcon As IntPtr = IntPtr.Zero
            Dim nIcon As IntPtr = IntPtr.Zero

            If n = -1 Then
                n = 0
            End If

            ' set the hIcon variable to the icon 
            ' (the return value just says whether we succeed or failed)
            If ExtractIconEx(file, n, phIcon, nIcon, 1) <= 0 Then
                ' return nothing to show failure
                Return Nothing
            End If
            If largeIcon Then 'check whether we want the icon large or small
                hIcon = phIcon
            Else
                ' grab the small icon instead
                hIcon = nIcon
            End If
            ' The Bitmap is built while the handle is still alive. Only after that are the handles
            ' destroyed.
            Dim objicon As Bitmap = Bitmap.FromHicon(hIcon)

            ' destroy the icon handles that were created
            If phIcon <> IntPtr.Zero Then
                DestroyIcon(phIcon)
            End If

            If nIcon <> IntPtr.Zero Then
                DestroyIcon(nIcon)
            End If

            'Return the icon object
            Return objicon

        Catch
        End Try
        'Return Nothing if something went wrong
        Return Nothing
    End Function

#Region "Image to Icon"
    ''' <summary>
    ''' GetHicon creates a new icon handle from the bitmap's pixels. The bitmap can be disposed
    ''' right after, because the Icon wraps that separate handle.
    ''' </summary>
    Public Shared Function ConvertToIcon(ByVal img As Image) As Icon
        Dim bmp As New Bitmap(img)
        Dim Ico As Icon = Icon.FromHandle(bmp.GetHicon())
        bmp.Dispose() 'flush bmp
        Return Ico
    End Function
#End Region

    ''' <summary>
    ''' The field order and the fixed buffer sizes of 260 and 80 characters are embedded inline and
    ''' must match the layout SHGetFileInfo writes into.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Private Structure ShellFileInfo
        Public IconHandle As IntPtr
        Public IconIndex As Integer
        Public IconAttributes As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public DisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public TypeName As String
    End Structure

    ''' <summary>
    ''' Splits an icon location of the form "path,index" at commas and always returns at least two
    ''' parts. A leading marker character on the index is removed and one is subtracted from the
    ''' number, so "x.dll,&lt;marker&gt;3" gives {"x.dll","2"}. With one part, or more than two
    ''' parts, the second element is replaced by a resource default.
    ''' </summary>
    Public Shared Function ParseIconLocation(ByVal iconLocation As String) As String()

        Dim separator() As Char = New Char() {","c}

        Dim s As String() = iconLocation.Split(separator)

        If s.Length = 2 Then

            If s(1)(0) = ResourceStrings.GetString(450602579) Then
                ' The rest of the text is converted to a Double, decremented, and turned back into
                ' a string, so "3" becomes "2". Non-numeric text throws here.
                s(1) = (CType(s(1).Remove(0, 1), Double) - 1) & ""
            End If
            Return s
        End If

        ' ReDim Preserve s(1) grows a one-element array to two elements, so s(1) can be assigned.
        If s.Length < 2 Then ReDim Preserve s(1)
        s(1) = ResourceStrings.GetString(450609077)

        Return s
    End Function
End Class
