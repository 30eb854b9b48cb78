' Finds files, folders, shortcuts and registry keys that match one program's executable name,
' display name, uninstall key or install folder, and lists each match as a checked row in the
' shared dialog's result list. A ResidueScanner is built from those four values; ScanUserLocations
' then walks the install folder, Start Menu, desktop and application data folders, and
' ScanRegistryHives walks registry trees, with every hit going through AddItem.
' Application.DoEvents runs after each status label update so the dialog repaints during long
' walks. CheckFile lowercases ExeFileName in place, so later checks and reported values see the
' lowercased name. FileOperation's shared methods fill one shared ShellOpStruct and hand it to the
' shell's SHFileOperationA call to copy, move, recycle or delete folders.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.IO
Imports Microsoft.VisualBasic


''' <summary>
''' Scans the file system and registry for entries matching the name, executable, install folder or
''' key given to the constructor, and adds each match to Dialog.ResultList. Dialog must be set before any
''' instance is created, because the PathGraphics initializer below calls Dialog.CreateGraphics.
''' </summary>
Public NotInheritable Class ResidueScanner
    ''' <summary>
    ''' Shared, so every scanner instance writes its status text, icons and rows to this one dialog.
    ''' </summary>
    Public Shared Dialog As InfoDialog
    ''' <summary>
    ''' Pixel width that GetPath passes to PathCompactPath, which shortens long paths to fit the
    ''' status label; it is read at each call, so it can change between scans.
    ''' </summary>
    Public Shared CompactWidth As Integer

    ''' <summary>
    ''' Declared Auto, so the string is marshaled in the platform's native character set; GetPath
    ''' holds the device context that the measurement uses.
    ''' </summary>
    Private Declare Auto Function PathCompactPath Lib "shlwapi.dll" (ByVal hDC As IntPtr, ByVal lpszPath As String, ByVal dx As Integer) As Boolean

    Private PathGraphics As Graphics = Dialog.CreateGraphics
    Private DisplayName As String = String.Empty
    Private InstallDir As String = String.Empty
    Private ExeFileName As String = String.Empty
    Private KeyName As String = String.Empty

#Region "Constructor Sub New()"
    Public Sub New(ByVal Executable As String, ByVal Name As String, ByVal UninstallKey As String, ByVal InstallLocation As String)

        ExeFileName = Executable
        DisplayName = Name
        KeyName = UninstallKey

        ' An empty InstallLocation leaves InstallDir empty, which turns off the install-folder
        ' checks in ScanUserLocations and CheckKey.
        If InstallLocation <> String.Empty Then
            ' When InstallLocation ends with the looked-up string, Path.GetDirectoryName is
            ' applied instead of keeping the raw value, so InstallDir never ends with that string.
            ' An InstallLocation of Nothing would fail here, since Nothing <> String.Empty is
            ' False in VB only for the comparison, not for Substring.
            If InstallLocation.Substring(InstallLocation.Length - 1) = ResourceStrings.LookupString(-46780592) Then
                InstallDir = Path.GetDirectoryName(InstallLocation)
            Else
                InstallDir = InstallLocation
            End If
        End If

    End Sub

#End Region

#Region "Sub AddItem"
    ''' <summary>
    ''' Builds a three-column row of path, matched value and a type label; Type selects the label
    ''' and icon, and Select Case takes the first Case whose looked-up string equals it. A Type
    ''' matching no Case leaves LViewItem as Nothing, so the Add call fails inside the Try and no
    ''' row appears.
    ''' </summary>
    Private Sub AddItem(ByVal Name As String, ByVal Value As String, ByVal Type As String)
        Try
            Dim sStrs(2) As String
            Dim LViewItem As ListViewItem = Nothing

            sStrs(0) = Name
            sStrs(1) = Value

            Select Case Type
                Case ResourceStrings.LookupString(-46789652)
                    sStrs(2) = ResourceStrings.LookupString(-46783673)
                    LViewItem = New ListViewItem(sStrs)
                    ' Fixed indexes 0 to 3 rely on ResultImages already holding those icons; shell
                    ' icons added by the file case are appended after them.
                    LViewItem.ImageIndex = 0
                Case ResourceStrings.LookupString(-46789633)
                    sStrs(2) = ResourceStrings.LookupString(-46783864)
                    LViewItem = New ListViewItem(sStrs)
                    ' Only this case fetches a per-file shell icon; it is appended to ResultImages
                    ' and its new last index is used, so each such row grows the image list by
                    ' one.
                    Dim Icon As Icon = IconExtractor.GetShellIcon(sStrs(0), IconExtractor.ShellIconOptions.SmallIcon, String.Empty)
                    If Icon IsNot Nothing Then
                        Dialog.ResultImages.Images.Add(Icon)
                        LViewItem.ImageIndex = Dialog.ResultImages.Images.Count - 1
                    End If
                Case ResourceStrings.LookupString(-46789750)
                    sStrs(2) = ResourceStrings.LookupString(-46783814)
                    LViewItem = New ListViewItem(sStrs)
                    LViewItem.ImageIndex = 1
                Case ResourceStrings.LookupString(-46783845)
                    sStrs(2) = ResourceStrings.LookupString(-46783845)
                    LViewItem = New ListViewItem(sStrs)
                    LViewItem.ImageIndex = 3
                Case ResourceStrings.LookupString(-46783829)
                    sStrs(2) = ResourceStrings.LookupString(-46783829)
                    LViewItem = New ListViewItem(sStrs)
                    LViewItem.ImageIndex = 2
            End Select

            ' Rows are added already checked and scrolled into view as they are found.
            Dialog.ResultList.Items.Add(LViewItem).Checked = True
            LViewItem.EnsureVisible()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Function GetPath"
    ''' <summary>
    ''' Returns sPath as a display string, cut before the first occurrence of the looked-up string
    ''' when PathCompactPath succeeds. InStr is 1-based and returns 0 when absent, so Length is -1
    ''' for no match and 0 for a match at the start, and both return sPath whole; a match at
    ''' position 11 gives Length 10 and the first 10 characters.
    ''' </summary>
    Private Function GetPath(ByVal sPath As String, ByVal gT As Graphics, ByVal R As Integer) As String
        Dim str As String = sPath

        Dim hdc As IntPtr = gT.GetHdc

        Dim Compacter As Boolean = PathCompactPath(hdc, sPath, R)

        ' The device context is released before any return, since the Graphics object cannot be
        ' drawn on again until ReleaseHdc is called.
        gT.ReleaseHdc(hdc)

        If Compacter = True Then
            Dim Length As Integer = InStr(sPath, ResourceStrings.LookupString(-46789671)) - 1

            If Length > 0 Then
                Return Left(sPath, Length)
            Else
                Return sPath
            End If
        Else
            Return str
        End If
    End Function

#End Region

#Region "Sub CheckFolder"
    ''' <summary>
    ''' Adds only the direct children of sFolder, folders with one type and files with the
    ''' icon-fetching type. It has no Try, so an unreadable folder throws to the caller, which skips
    ''' the rest of that caller's Try block.
    ''' </summary>
    Private Sub CheckFolder(ByVal sFolder As String)
        Dialog.StatusLabel.Text = sFolder

        Application.DoEvents()

        Dim dInfo As New DirectoryInfo(sFolder)

        For Each fInfo As FileSystemInfo In dInfo.GetFileSystemInfos
            Dialog.StatusLabel.Text = fInfo.FullName

            Application.DoEvents()

            If TypeOf fInfo Is DirectoryInfo Then
                AddItem(fInfo.FullName, String.Empty, ResourceStrings.LookupString(-46789750))
            ElseIf TypeOf fInfo Is FileInfo Then
                AddItem(fInfo.FullName, String.Empty, ResourceStrings.LookupString(-46789633))
            End If
        Next
    End Sub

#End Region

#Region "Function TryDeleteRegistryPath"
    ''' <summary>
    ''' Takes a full key path whose first part is a root name such as Registry.CurrentUser.Name.
    ''' Returns True when the key is deleted or already absent, and False when deletion fails or
    ''' when the path cannot be resolved.
    ''' </summary>
    Public Function TryDeleteRegistryPath(ByVal Key As String) As Boolean
        TryDeleteRegistryPath = False

        Try
            Dim baseRegistry As RegistryKey = Nothing

            Dim subKeyName() As String = Key.Split("\"c)

            ' A path with no backslash has no second part, so subKeyName(1) throws and the outer
            ' Catch leaves the result False.
            Dim baseKeyName As String = Key.Split("\"c)(0)
            Dim keyValue As String = subKeyName(1)

            If subKeyName.Length > 2 Then
                Dim j As Byte

                For j = 2 To subKeyName.Length - 1
                    keyValue += ResourceStrings.LookupString(-46780592) + subKeyName(j)
                Next
            End If

            ' A root other than these three leaves baseRegistry as Nothing, so the OpenSubKey call
            ' throws and the function returns False.
            Select Case baseKeyName
                Case Registry.ClassesRoot.Name
                    baseRegistry = Registry.ClassesRoot
                Case Registry.CurrentUser.Name
                    baseRegistry = Registry.CurrentUser
                Case Registry.LocalMachine.Name
                    baseRegistry = Registry.LocalMachine
            End Select

            Dim k As RegistryKey = baseRegistry.OpenSubKey(keyValue)

            If k Is Nothing Then
                TryDeleteRegistryPath = True
            Else
                Try
                    ' DeleteSubKeyTree removes the key with all its subkeys and values; a failure
                    ' is shown to the user and reported as False.
                    baseRegistry.DeleteSubKeyTree(keyValue)
                    TryDeleteRegistryPath = True
                Catch ex As Exception
                    MessageBox.Show(ex.Message, ResourceStrings.LookupString(-46783925), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    TryDeleteRegistryPath = False
                End Try
            End If
        Catch
        End Try
    End Function
#End Region

#Region "Sub CheckDisplayName"
    ''' <summary>
    ''' Non-recursive. sFile is lowercased here, and ExeFileName has already been lowercased by
    ''' CheckFile when this runs from ScanUserLocations.
    ''' </summary>
    Private Sub CheckDisplayName(ByVal sFolder As String)
        Try
            Dialog.StatusLabel.Text = GetPath(sFolder, PathGraphics, CompactWidth)

            Application.DoEvents()

            If Directory.Exists(sFolder) Then
                ' Only the top level of sFolder is searched, using the looked-up pattern.
                Dim files() As String = Directory.GetFiles(sFolder, ResourceStrings.LookupString(-46779221), SearchOption.TopDirectoryOnly)
                Dim File As String
                Dim sFile As String

                For Each File In files
                    sFile = Path.GetFileNameWithoutExtension(File).ToLower
                    ' An empty ExeFileName would match every file, since Contains("") is always
                    ' True, so it matches none.
                    If ExeFileName <> String.Empty AndAlso Not ExeFileName.ToLower.Contains(ResourceStrings.LookupString(-46779198)) Then
                        ' A match is an exact name, or either name containing the other: with
                        ' ExeFileName "setup", files named "setup_old" and "set" both match. A
                        ' file whose name without extension is empty also matches, because
                        ' ExeFileName.Contains("") is True.
                        If sFile = ExeFileName OrElse sFile.Contains(ExeFileName) OrElse ExeFileName.Contains(sFile) Then
                            AddItem(File, String.Empty, ResourceStrings.LookupString(-46783829))
                        End If
                    End If
                Next
            End If
        Catch
        End Try
    End Sub

#End Region

#Region "Sub CheckKey"
    ''' <summary>
    ''' Checks the key at sSubkey under sKey, then recurses into each subkey that does not match by
    ''' name. When key is True the value checks are skipped and only subkey names are compared. If
    ''' OpenSubKey returns Nothing for a missing or unreadable key, the k.Name and k.GetSubKeyNames
    ''' calls throw inside their Try blocks, so that branch adds nothing.
    ''' </summary>
    Private Sub CheckKey(ByVal sKey As RegistryKey, ByVal sSubkey As String, ByVal key As Boolean)
        Try
            Dim k As RegistryKey

            If sSubkey = String.Empty Then
                k = sKey
            Else
                k = sKey.OpenSubKey(sSubkey)
            End If

            If key = False Then

                Dim valueName As String

                Try
                    Dialog.StatusLabel.Text = GetPath(k.Name, PathGraphics, CompactWidth)

                    Application.DoEvents()

                    ' At most one item is added per key. Precedence is exact DisplayName, then
                    ' exact ExeFileName, then InstallDir as a substring, then exact KeyName.
                    For Each valueName In k.GetValueNames()
                        Try
                            ' A value that cannot convert to String throws, and the inner Catch
                            ' skips only that value so the remaining values of the key are still
                            ' checked.
                            Dim val As String = CType(k.GetValue(valueName, String.Empty), String).ToLower()

                            If DisplayName <> String.Empty Then
                                If val = DisplayName.ToLower() Then
                                    AddItem(k.Name, DisplayName, ResourceStrings.LookupString(-46789652))
                                    Exit For
                                End If
                            End If

                            If ExeFileName <> String.Empty Then
                                If val = ExeFileName.ToLower() Then
                                    AddItem(k.Name, ExeFileName, ResourceStrings.LookupString(-46789652))
                                    Exit For
                                End If
                            End If

                            If InstallDir <> String.Empty Then
                                ' InStr is used as a substring test, so a value holding InstallDir
                                ' anywhere, such as a command line that starts inside that folder,
                                ' matches.
                                If InStr(val, InstallDir.ToLower()) <> 0 Then
                                    AddItem(k.Name, InstallDir, ResourceStrings.LookupString(-46789652))
                                    Exit For
                                End If
                            End If

                            ' When KeyName is empty, an empty string value matches, and so does a
                            ' missing value, because GetValue defaults to String.Empty.
                            If val = KeyName.ToLower Then
                                AddItem(k.Name, KeyName, ResourceStrings.LookupString(-46789652))
                                Exit For
                            End If
                        Catch
                        End Try
                    Next
                Catch
                End Try
            End If

            Try
                For Each SubName As String In k.GetSubKeyNames
                    Try
                        ' Subkeys whose name equals this looked-up string are neither matched nor
                        ' descended into.
                        If SubName <> ResourceStrings.LookupString(-46789753) Then
                            ' The KeyName comparison is case-sensitive, while the DisplayName
                            ' comparison is not. A matching subkey is reported and not descended
                            ' into.
                            If SubName = KeyName OrElse (DisplayName <> String.Empty AndAlso SubName.ToLower = DisplayName.ToLower) Then
                                Dialog.StatusLabel.Text = GetPath(k.Name & ResourceStrings.LookupString(-46780592) & SubName, PathGraphics, CompactWidth)

                                Application.DoEvents()

                                If SubName = KeyName Then
                                    AddItem(k.Name & ResourceStrings.LookupString(-46780592) & SubName, KeyName, ResourceStrings.LookupString(-46789652))
                                Else
                                    AddItem(k.Name & ResourceStrings.LookupString(-46780592) & SubName, DisplayName, ResourceStrings.LookupString(-46789652))
                                End If
                            Else
                                ' The recursive path is built relative to sKey, the root passed
                                ' in, not to k: sSubkey, the looked-up string and SubName joined
                                ' in that order. Each level reopens its key from the root through
                                ' the full path.
                                Dim newsSK As String = String.Empty

                                If sSubkey = String.Empty Then
                                    newsSK = SubName
                                Else
                                    newsSK = sSubkey & ResourceStrings.LookupString(-46780592) & SubName
                                End If

                                Try
                                    sKey.OpenSubKey(newsSK)

                                    ' Recursion goes as deep as the registry tree under the
                                    ' starting key. Each level has its own Try, so an unreadable
                                    ' subkey is skipped without ending the walk of its siblings.
                                    CheckKey(sKey, newsSK, key)
                                Catch
                                End Try
                            End If
                        End If
                    Catch
                    End Try
                Next
            Catch
            End Try
        Catch
        End Try
    End Sub

#End Region

#Region "Sub CheckFile"
    ''' <summary>
    ''' Searches sFolder and all its subfolders for files matching the looked-up pattern, using the
    ''' same name rule as CheckDisplayName. With SearchOption.AllDirectories, one unreadable
    ''' subfolder makes GetFiles throw, and the outer Catch then skips the whole folder.
    ''' </summary>
    Private Sub CheckFile(ByVal sFolder As String)
        Try
            ' The field itself is lowercased, not a copy, so rows that CheckKey later adds report
            ' the lowercased executable name.
            ExeFileName = ExeFileName.ToLower()

            For Each sFile As String In Directory.GetFiles(sFolder, ResourceStrings.LookupString(-46781599), SearchOption.AllDirectories)
                Try
                    Dialog.StatusLabel.Text = GetPath(sFile, PathGraphics, CompactWidth)

                    Application.DoEvents()

                    Dim fName As String = Path.GetFileNameWithoutExtension(sFile).ToLower

                    If ExeFileName <> String.Empty AndAlso Not ExeFileName.Contains(ResourceStrings.LookupString(-46779198)) Then
                        If fName = ExeFileName OrElse fName.Contains(ExeFileName) OrElse ExeFileName.Contains(fName) Then
                            AddItem(sFile, String.Empty, ResourceStrings.LookupString(-46783845))
                        End If
                    End If
                Catch
                End Try
            Next
        Catch
        End Try
    End Sub

#End Region

#Region "Sub ScanUserLocations"
    Public Sub ScanUserLocations()
        Try
            ' Directory.Exists returns False for an empty InstallDir, so the install folder is
            ' skipped when none was given.
            If Directory.Exists(InstallDir) Then
                CheckFolder(InstallDir)
            End If

            Dim xstart As String = Environment.GetFolderPath(Environment.SpecialFolder.StartMenu)
            ' A second location is derived by replacing every case-sensitive occurrence of the
            ' user name in the path. If the user name does not appear, the result equals xstart,
            ' and the same folder is scanned twice and its matches are listed twice.
            Dim xstartall As String = xstart.Replace(Environment.UserName, ResourceStrings.LookupString(-46779225))

            ' CheckFile runs before the CheckDisplayName calls, so the lowercasing of ExeFileName
            ' is already done when they compare names.
            CheckFile(xstart)
            CheckFile(xstartall)

            Dim x As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            Dim xdesktop As String = x.Replace(Environment.UserName, ResourceStrings.LookupString(-46779225))
            ' The looked-up string is appended directly to the ApplicationData path, then given
            ' the same user name replacement as the Start Menu and desktop paths.
            Dim xlocal As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + ResourceStrings.LookupString(-46789737)
            Dim xlocallocal As String = xlocal.Replace(Environment.UserName, ResourceStrings.LookupString(-46779225))

            CheckDisplayName(x)
            CheckDisplayName(xdesktop)
            CheckDisplayName(xlocal)
            CheckDisplayName(xlocallocal)

#Region "Look in ApplicationData"
            ' Any folder whose name contains KeyName, ignoring case, has its direct children added.
            If KeyName.StartsWith(ResourceStrings.LookupString(-46778894)) Then
                Try

                    Dim sArray As String() = Nothing
                    Dim j As Byte

                    ' ReDim Preserve on a Nothing array creates a new three-element array, indexes
                    ' 0 to 2.
                    ReDim Preserve sArray(2)

                    sArray(0) = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + ResourceStrings.LookupString(-46789817)
                    sArray(1) = sArray(0).Replace(Environment.UserName, ResourceStrings.LookupString(-46779225))
                    ' Environment variables in the looked-up string are expanded before the suffix
                    ' is appended, so this entry does not depend on the current user's folders.
                    sArray(2) = Environment.ExpandEnvironmentVariables(ResourceStrings.LookupString(-46789790)) + ResourceStrings.LookupString(-46789763)

                    For j = 0 To sArray.Length - 1
                        Try
                            ' Each root has its own Try, so a missing or unreadable root does not
                            ' stop the other two from being scanned.
                            If Directory.Exists(sArray(j)) Then
                                For Each sFolder As String In Directory.GetDirectories(sArray(j))
                                    ' The test runs on the whole lowercased path, not just the
                                    ' last folder name, so a KeyName found in the root path itself
                                    ' matches every folder under it.
                                    If InStr(sFolder.ToLower, KeyName.ToLower) <> 0 Then
                                        CheckFolder(sFolder)
                                    End If
                                Next
                            End If
                        Catch
                        End Try
                    Next
                Catch
                End Try
            End If

#End Region

        Catch
        End Try
    End Sub

#End Region

#Region "Sub ScanRegistryHives"
    ''' <summary>
    ''' The first call walks all of HKEY_CLASSES_ROOT from its root, and the next two walk subtrees
    ''' named by looked-up strings. The last call passes True, so under its subtree only subkey
    ''' names are compared with KeyName and DisplayName, not values. One Try covers all four calls,
    ''' so an exception escaping a walk skips the walks after it.
    ''' </summary>
    Public Sub ScanRegistryHives()
        Try
            CheckKey(Registry.ClassesRoot, String.Empty, False)
            CheckKey(Registry.CurrentUser, ResourceStrings.LookupString(-46789886), False)
            CheckKey(Registry.LocalMachine, ResourceStrings.LookupString(-46789859), False)
            CheckKey(Registry.LocalMachine, ResourceStrings.LookupString(-46789925), True)
        Catch
        End Try
    End Sub
#End Region

End Class


''' <summary>
''' Exposes shared wrappers around the shell file operation API; the empty constructor is not needed
''' to call them.
''' </summary>
Public NotInheritable Class FileOperation

#Region "Constructor New()"
    Public Sub New()

    End Sub


#End Region

#Region "Api Function declarations"
    ''' <summary>
    ''' Sequential layout keeps these fields in the order the SHFILEOPSTRUCT declaration expects:
    ''' window handle, operation code, source, target, flags, aborted flag, name mappings and
    ''' progress title.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure ShellOpStruct
        Public WindowHandle As Integer
        Public Operation As Integer
        Public SourcePath As String
        Public TargetPath As String
        Public Flags As Short
        Public AnyOperationsAborted As Boolean
        Public NameMappings As Integer
        Public ProgressTitle As String
    End Structure

    ''' <summary>
    ''' The ANSI entry point is used, so the source and target strings are marshaled as ANSI text.
    ''' The structure is passed ByRef so the API can write back results such as the aborted flag.
    ''' </summary>
    Private Declare Ansi Function SHFileOperation Lib "shell32.dll" Alias "SHFileOperationA" (ByRef lpFileOp As ShellOpStruct) As Integer

#End Region

    ''' <summary>
    ''' One shared structure serves every method, and fields are not cleared between calls: a
    ''' TargetPath set by CopyFolder stays set during a later RecycleFolder. Concurrent calls would
    ''' all write into this same structure.
    ''' </summary>
    Private Shared FileOp As ShellOpStruct

#Region "CopyFolder"
    ''' <summary>
    ''' Creates ToFolder when it does not exist, then copies from FromFolder. Copy selects which
    ''' looked-up suffix is added to the source path. The API's integer result is narrowed with
    ''' CShort, which throws OverflowException for values outside Short range.
    ''' </summary>
    Public Shared Function CopyFolder(ByVal FromFolder As String, ByVal ToFolder As String, _
     ByVal ShowDialog As Boolean, ByVal Copy As Boolean) As Short
        Dim ReturnValue As Integer
        If Not Directory.Exists(ToFolder) Then Directory.CreateDirectory(ToFolder)
        Application.DoEvents()
        ' A trailing looked-up string is removed from both paths so that the suffix added below
        ' follows the folder name directly.
        If FromFolder.EndsWith(ResourceStrings.LookupString(-46780592)) Then
            FromFolder = FromFolder.Remove(FromFolder.Length - 1, 1)
        End If
        If ToFolder.EndsWith(ResourceStrings.LookupString(-46780592)) Then
            ToFolder = ToFolder.Remove(ToFolder.Length - 1, 1)
        End If
        'copy all of the files to the other folder
        With FileOp
            .AnyOperationsAborted = True
            ' Operation code 2 is the shell's copy operation; code 1 in MoveFolder is move and
            ' code 3 is delete.
            .Operation = 2
            If Copy Then
                .SourcePath = FromFolder + ResourceStrings.LookupString(-46789671)
            Else
                .SourcePath = FromFolder + ResourceStrings.LookupString(-46789679)
            End If

            .TargetPath = ToFolder
            ' Flag 16 suppresses confirmation prompts and 1024 suppresses error dialogs; adding 4
            ' also hides the progress dialog, so ShowDialog only controls whether progress is
            ' shown.
            If ShowDialog Then .Flags = 16 + 1024 Else .Flags = 16 + 1024 + 4
        End With
        ReturnValue = SHFileOperation(FileOp)
        Return CShort(ReturnValue)
    End Function
#End Region

#Region "RecycleFolder"
    ''' <summary>
    ''' FolderName is ByRef and gains the looked-up suffix, so the caller's variable changes;
    ''' calling twice with the same variable appends the suffix twice.
    ''' </summary>
    Public Shared Function RecycleFolder(ByRef FolderName As String, ByVal ShowDialog As Boolean) As Short
        Dim ReturnValue As Integer
        FolderName = FolderName + ResourceStrings.LookupString(-46789671)
        With FileOp
            .AnyOperationsAborted = True
            .Operation = 3
            .SourcePath = FolderName
            ' Flag 64 lets the shell send the deleted folder to the Recycle Bin instead of
            ' removing it permanently.
            If ShowDialog Then .Flags = 16 + 64 + 1024 Else .Flags = 16 + 64 + 1024 + 4
        End With
        'delete the folder to the recycle bin
        ReturnValue = SHFileOperation(FileOp)
        Return CShort(ReturnValue)
    End Function
#End Region

#Region "DeleteFolder"
    Public Shared Function DeleteFolder(ByRef FolderName As String, ByVal ShowDialog As Boolean) As Short
        Dim ReturnValue As Integer
        FolderName = FolderName + ResourceStrings.LookupString(-46789671)
        With FileOp
            .AnyOperationsAborted = True
            .Operation = 3
            .SourcePath = FolderName
            If ShowDialog Then
                ' Without flag 64 the deletion is permanent, unlike RecycleFolder.
                ' FolderName is changed ByRef in the same way.
                .Flags = 16 + 1024
            Else
                .Flags = 16 + 1024 + 4
            End If
        End With
        ReturnValue = SHFileOperation(FileOp)
        Return CShort(ReturnValue)
    End Function
#End Region

#Region "MoveFolder"
    ''' <summary>
    ''' Same steps as CopyFolder, including the creation of ToFolder and the trimming of trailing
    ''' strings, but with operation code 1, so the source items are moved rather than copied.
    ''' </summary>
    Public Shared Function MoveFolder(ByVal FromFolder As String, ByVal ToFolder As String, ByVal ShowDialog As Boolean, ByVal Copy As Boolean) As Short
        Dim ReturnValue As Integer

        If Not Directory.Exists(ToFolder) Then Directory.CreateDirectory(ToFolder)

        Application.DoEvents()

        If FromFolder.EndsWith(ResourceStrings.LookupString(-46780592)) Then
            FromFolder = FromFolder.Remove(FromFolder.Length - 1, 1)
        End If
        If ToFolder.EndsWith(ResourceStrings.LookupString(-46780592)) Then
            ToFolder = ToFolder.Remove(ToFolder.Length - 1, 1)
        End If

        With FileOp
            .AnyOperationsAborted = True
            .Operation = 1

            If Copy Then
                .SourcePath = FromFolder + ResourceStrings.LookupString(-46789671)
            Else
                .SourcePath = FromFolder + ResourceStrings.LookupString(-46789679)
            End If

            .TargetPath = ToFolder

            If ShowDialog Then
                .Flags = 16 + 1024
            Else
                .Flags = 16 + 1024 + 4
            End If
        End With
        ReturnValue = SHFileOperation(FileOp)
        Return CShort(ReturnValue)
    End Function

#End Region
End Class
