' Reads the machine-wide uninstall registry key to fill a ListView with installed programs,
' showing each one's display name, install date, folder, icon and main executable name, and offers
' helpers to list one entry's details, fetch its uninstall commands, delete it or test that it
' exists. LoadInstalledPrograms first collects Start Menu shortcut files through GetAllShortcuts
' and DirSearch, which build up the shared filePath array. It then matches each registry entry to
' a shortcut by name, so the shortcut can supply a missing folder or icon. SaveItemNamesToFile
' writes a list of program names to an option file next to the executable. While the primary flag
' in the user settings key is set, LoadInstalledPrograms and MarkItemsNotInSavedList paint entries
' missing from that list red. All uninstall-key access goes through the myKey field, which is
' opened when the object is created.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Windows.Forms

Public NotInheritable Class InstalledAppsScanner

    ''' <summary>
    ''' Next free slot in filePath. It is shared across DirSearch's recursion, reset only by a
    ''' top-level DirSearch call and raised once per file found.
    ''' </summary>
    Private fileCount As Short
    ''' <summary>
    ''' Grows by one slot per match through ReDim Preserve; it starts empty, so before any match
    ''' GetAllShortcuts returns a zero-length array rather than Nothing.
    ''' </summary>
    Private filePath() As String = {}
    ''' <summary>
    ''' Filled at the start of LoadInstalledPrograms; GetShortCutPath loops over it, so it must be
    ''' loaded before any name lookup.
    ''' </summary>
    Private fileShortcutPath() As String
    ''' <summary>
    ''' Folder of the executable; the option file path is built by appending a resource name to it,
    ''' with no separator added here.
    ''' </summary>
    Dim curdir As String = Application.StartupPath
    ''' <summary>
    ''' Set registry key to open registry services.
    ''' </summary>
    ''' <remarks>A fresh Mono registry has no Uninstall key, so it is created when missing.</remarks>
    Private myKey As RegistryKey = Registry.LocalMachine.CreateSubKey(My.Resources.Reg_Uninstall)

#Region "Subroutines"
    ''' <summary>
    ''' List the registry details of an installed program.
    ''' </summary>
    ''' <param name="listview"></param>
    ''' <remarks></remarks>
    Public Sub AddRegistryEntryDetails(ByVal keyName As String, ByVal listview As ListView)
        ' The row counter i assumes the list is empty on entry, so the index of the row just added
        ' equals i and its value goes into that row's second column. The key must exist, since
        ' OpenSubKey returns Nothing otherwise.
        Dim subKey As RegistryKey = myKey.OpenSubKey(keyName)
        Dim i As Byte = 0
        ' Each optional value adds a row only when present and non-empty; the Installed row is
        ' always added, so with no uninstall string it becomes row 0.
        If subKey.GetValue(My.Resources.Reg_UninstallString, String.Empty) <> String.Empty Then
            listview.Items.Add(My.Resources.Reg_UninstallStringCaption)
            listview.Items(i).SubItems.Add(subKey.GetValue(My.Resources.Reg_UninstallString))
            i += 1
        End If
        listview.Items.Add(My.Resources.Reg_Installed)
        ' A missing Installed value defaults to 0 and shows as not registered; only the value 1
        ' counts as registered.
        If subKey.GetValue(My.Resources.Reg_Installed, 0) = 1 Then
            listview.Items(i).SubItems.Add(My.Resources.Reg_Registered)
        Else
            listview.Items(i).SubItems.Add(My.Resources.Reg_NotRegistered)
        End If
        i += 1
        ' Checked against Nothing rather than an empty string, so an empty InstallLocation value
        ' still adds a row with a blank second column.
        If Not subKey.GetValue(My.Resources.Reg_InstallLocation_UnInstall) Is Nothing Then
            listview.Items.Add(My.Resources.Reg_InstallLocation_UnInstall)
            listview.Items(i).SubItems.Add(subKey.GetValue(My.Resources.Reg_InstallLocation_UnInstall))
            i += 1
        End If
        If subKey.GetValue(My.Resources.Reg_Publisher, String.Empty) <> String.Empty Then
            listview.Items.Add(My.Resources.Reg_Publisher)
            listview.Items(i).SubItems.Add(subKey.GetValue(My.Resources.Reg_Publisher))
            i += 1
        End If
        If subKey.GetValue(My.Resources.Reg_HelpLink, String.Empty) <> String.Empty Then
            listview.Items.Add(My.Resources.Reg_HelpLink)
            listview.Items(i).SubItems.Add(subKey.GetValue(My.Resources.Reg_HelpLink))
            i += 1
        End If
        If subKey.GetValue(My.Resources.Reg_URLInfoAbout, String.Empty) <> String.Empty Then
            listview.Items.Add(My.Resources.Reg_URLInfoAbout)
            listview.Items(i).SubItems.Add(subKey.GetValue(My.Resources.Reg_URLInfoAbout))
            i += 1
        End If
        If subKey.GetValue(My.Resources.Reg_Version, String.Empty) <> String.Empty Then
            listview.Items.Add(My.Resources.Reg_Version)
            listview.Items(i).SubItems.Add(subKey.GetValue(My.Resources.Reg_Version))
            i += 1
        End If
        If subKey.GetValue(My.Resources.Reg_Comments, String.Empty) <> String.Empty Then
            listview.Items.Add(My.Resources.Reg_Comments)
            ' Last row, so the counter is not raised.
            listview.Items(i).SubItems.Add(subKey.GetValue(My.Resources.Reg_Comments))
        End If
    End Sub
    ''' <summary>
    ''' Close registry connection.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CloseRegistryRoots()
        ' Closes the three shared root keys; the other methods open keys under these roots, so
        ' call this after they are done.
        Registry.ClassesRoot.Close()
        Registry.LocalMachine.Close()
        Registry.CurrentUser.Close()
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' Get Program Pathe
    ''' </summary>
    ''' <param name="path"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetProgramPath(ByVal path As String) As String
        ' Lowercasing first lets the later binary InStr searches against lowercase literals ignore
        ' case; any path with a "\windows\" segment is rejected even before variables are
        ' expanded.
        path = path.ToLower
        If Not InStr(path, "\windows\") = 0 Then Return ""
        path = Environment.ExpandEnvironmentVariables(path)
        If path <> String.Empty Then
            Dim programPath As String
            ' A quoted command keeps the text between the first pair of quotes, e.g.
            ' "\"c:\app\run.exe\" /x" splits into "", "c:\app\run.exe" and " /x", and index 1 is
            ' taken.
            If path.Split(New Char() {""""c}).Length > 1 Then
                programPath = path.Split(New Char() {""""c})(1)
            ElseIf InStr(path, ".exe", CompareMethod.Binary) > 0 Then
                ' InStr is 1-based, so Substring(0, pos + 3) ends just after ".exe": for
                ' "c:\a\b.exe,0" the match is at 7 and the result is the 10 characters
                ' "c:\a\b.exe".
                Dim iPosition As Byte = InStr(path, ".exe", CompareMethod.Binary)
                programPath = path.Substring(0, iPosition + 3)
            ElseIf InStr(path, ".com", CompareMethod.Binary) > 0 Then
                Dim iPosition As Byte = InStr(path, ".com", CompareMethod.Binary)
                programPath = path.Substring(0, iPosition + 2)
            ElseIf InStr(path, ".ico", CompareMethod.Binary) > 0 Then
                'icon path
                Dim iPosition As Byte = InStr(path, ".ico", CompareMethod.Binary)
                ' Keeps the text after ".ico", then trims around a ".lnk" match: "a.ico,b.lnk"
                ' becomes ",b.lnk" and then "b.lnk".
                programPath = path.Substring(iPosition + 3, path.Length - iPosition - 3)
                If InStr(programPath, ".lnk", CompareMethod.Binary) > 0 Then
                    iPosition = InStr(programPath, ".lnk", CompareMethod.Binary)
                    programPath = programPath.Substring(iPosition - 2)
                End If
            Else
                programPath = path
            End If
            ' Only the folder of the chosen path is kept.
            programPath = System.IO.Path.GetDirectoryName(programPath)
            ' Rejects a folder where the Windows-directory resource or "$ntuninstallkb" starts at
            ' the third character, and any folder still holding ".lnk"; every rejection falls
            ' through to the empty result.
            If InStr(programPath, My.Resources.Common_WinDir, CompareMethod.Binary) <> 3 _
            AndAlso InStr(programPath, "$ntuninstallkb", CompareMethod.Binary) <> 3 AndAlso
            InStr(programPath, ".lnk", CompareMethod.Binary) = 0 Then
                Return programPath
            End If
        End If
        Return String.Empty
    End Function
    ''' <summary>
    ''' Get Programm Size of Installed Program.
    ''' </summary>
    ''' <param name="keyname"></param>
    ''' <returns></returns>
    ''' <remarks>If is empty it try to count the Directory size.</remarks>
    Public Function GetEstimatedSizeText(ByVal keyname As String, ByVal path As String) As String
        ' The key must exist. The registry size is read as text; when it is absent and a folder is
        ' given, the folder's byte total divided by 1024 stands in for it.
        Dim count As String = myKey.OpenSubKey(keyname).GetValue(My.Resources.Reg_EstimatedSize, String.Empty)
        If path <> String.Empty AndAlso count = String.Empty Then
            ' Any failure while walking the folder, such as a denied subfolder, is swallowed and
            ' leaves the size empty.
            Try
                count = Format((GetDirectorySize(New DirectoryInfo(path))) / 1024, My.Resources.Common_Format)
            Catch
            End Try
        End If
        If count <> String.Empty Then
            ' Both sources are divided by 1024 once more; a folder of 3,145,728 bytes gives 3072
            ' and then 3 before formatting. The formatted text is converted back to a number here,
            ' so the format resource must produce parseable text.
            count = Format(count / 1024, My.Resources.Common_Format)
        End If
        Return count
    End Function
    ''' <summary>
    ''' Returns the DirectorySize.
    ''' </summary>
    ''' <param name="dir"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDirectorySize(ByVal dir As DirectoryInfo) As Long
        ' Recursively sums file lengths of the folder and all subfolders; exceptions are not
        ' caught here but by the caller.
        Dim count As Long = 0
        Dim fileInfo As FileInfo
        For Each fileInfo In dir.GetFiles()
            count += fileInfo.Length
        Next
        Dim subdir As DirectoryInfo
        For Each subdir In dir.GetDirectories()
            count += GetDirectorySize(subdir)
        Next
        Return count
    End Function
    ''' <summary>
    ''' List all paths from the given folder and subfolder.
    ''' </summary>
    ''' <param name="root"></param>
    ''' <param name="recursive"></param>
    ''' <param name="filter"></param>
    ''' <remarks></remarks>
    Private Sub DirSearch(ByVal root As String, ByVal recursive As Boolean, ByVal filter As String)
        ' Any failure stops the listing of that folder silently, while files already gathered stay
        ' in filePath.
        Try
            ' Only the top-level call passes True and restarts at slot 0; nested calls pass False
            ' so they append to the same array.
            If recursive Then
                fileCount = 0
            End If
            For Each sFile As String In Directory.GetFiles(root, filter)
                ReDim Preserve filePath(fileCount)
                filePath(fileCount) = sFile
                fileCount += 1S
            Next
            For Each sDir As String In Directory.GetDirectories(root)
                DirSearch(sDir, False, filter)
            Next
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Get the largest program file of a folder.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetLargestProgramFile(ByVal path As String) As String
        ' Looks only at the top folder, not subfolders; the file with the greatest length wins,
        ' ties keep the first one seen, and no match gives an empty string.
        If Directory.GetFiles(path, My.Resources.Common_ProgramFilter).Length > 0 Then
            Dim sShortcutPath As String = String.Empty
            For Each cur As String In Directory.GetFiles(path, My.Resources.Common_ProgramFilter)
                If sShortcutPath <> String.Empty Then
                    If New FileInfo(cur).Length > New FileInfo(sShortcutPath).Length Then
                        sShortcutPath = cur
                    End If
                Else
                    sShortcutPath = cur
                End If
            Next
            Return sShortcutPath
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' Get Icon Path.
    ''' </summary>
    ''' <param name="progName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetIconPath(ByVal progName As String) As String
        ' Five roots are searched in this fixed order: application search under ClassesRoot,
        ' uninstall search under LocalMachine and CurrentUser, then App Paths under LocalMachine
        ' and CurrentUser; a root that is missing is Nothing and is skipped.
        Dim regKeyAppRoot As RegistryKey() = New RegistryKey(4) {Registry.ClassesRoot.OpenSubKey(My.Resources.Reg_ApplicationSearch), _
        Registry.LocalMachine.OpenSubKey(My.Resources.Reg_UninstallSearch), Registry.CurrentUser.OpenSubKey(My.Resources.Reg_UninstallSearch), _
        Registry.LocalMachine.OpenSubKey(My.Resources.Reg_App_Paths), Registry.CurrentUser.OpenSubKey(My.Resources.Reg_App_Paths)}
        Dim iconPath As String
        For i As Byte = 0 To 4
            If Not regKeyAppRoot(i) Is Nothing Then
                If regKeyAppRoot(i).GetSubKeyNames().Length > 0 Then
                    For Each regKeyName As String In regKeyAppRoot(i).GetSubKeyNames()
                        iconPath = regKeyAppRoot(i).OpenSubKey(regKeyName).GetValue(My.Resources.Reg_Path, String.Empty)
                        If iconPath <> String.Empty Then
                            ' Returns the first Path value that contains the given name, matched
                            ' case-sensitively; LoadInstalledPrograms passes the uninstall key
                            ' name.
                            If InStr(iconPath, progName, CompareMethod.Binary) > 0 Then
                                Return iconPath
                            End If
                        End If
                    Next
                End If
            End If
        Next
        Return String.Empty
    End Function
#End Region

#Region "Interface Functions"
    Public Sub LoadInstalledPrograms(ByVal listview As ListView, ByVal imglistLarge As ImageList, ByVal imglistSmall As ImageList)
        ' Columns of one list row: 0 display name, 2 install date, 3 DisplayIcon, 4 key name, 5
        ' folder, 6 executable name; each is set again for every listed entry before use.
        Dim args(6) As String
        fileShortcutPath = GetAllShortcuts()
        Dim apps() As String = Nothing
        ' The saved name list is loaded only when the primary flag is set and the option file
        ' exists; otherwise apps stays Nothing and no row is colored.
        If ReadPrimaryFlag() Then
            If File.Exists(curdir & My.Resources.Common_OptionFile) Then
                apps = ReadRegOptFromFile()
            End If
        End If
        For Each keyname In myKey.GetSubKeyNames()
            ' One failing entry is skipped without stopping the scan, and DoEvents after each key
            ' keeps the window responsive during a long scan.
            Try
                ' When the secondary flag is set, keys whose names start with "$MSI" are left out.
                If Not ReadSecondaryFlag() OrElse Not keyname.StartsWith("$MSI") Then
                    With myKey.OpenSubKey(keyname)
                        If Not .GetValueNames Is Nothing Then
                            args(4) = keyname
                            args(0) = .GetValue(My.Resources.Reg_DisplayName, String.Empty)
                            args(3) = .GetValue(My.Resources.Reg_DisplayIcon, String.Empty)
                            ' Only entries with both a display name and a DisplayIcon value are
                            ' listed.
                            If args(0) <> String.Empty AndAlso args(3) <> String.Empty Then
                                ' The shortcut found by display name feeds the working-directory,
                                ' target and icon fallbacks below.
                                Dim sh As New clsShortcut.ShellShortcut(GetShortCutPath(args(0)))
                                args(5) = String.Empty
                                ' Folder fallback order: InstallLocation, InstallSource, shortcut
                                ' working directory, folder of the shortcut target, then the
                                ' folder derived from DisplayIcon, which is skipped for keys
                                ' starting with the uninstall-name resource.
                                If .GetValue(My.Resources.Reg_InstallLocation, String.Empty) <> String.Empty Then
                                    args(5) = .GetValue(My.Resources.Reg_InstallLocation)
                                ElseIf .GetValue(My.Resources.Reg_InstallSource, String.Empty) <> String.Empty Then
                                    args(5) = .GetValue(My.Resources.Reg_InstallSource)
                                ElseIf (sh.WorkingDirectory <> String.Empty) Then
                                    args(5) = sh.WorkingDirectory
                                ElseIf sh.Path <> String.Empty Then
                                    args(5) = Path.GetDirectoryName(sh.Path)
                                ElseIf Not (keyname.StartsWith(My.Resources.Reg_UninstallName)) AndAlso GetProgramPath(args(3)) <> String.Empty Then
                                    args(5) = GetProgramPath(args(3))
                                End If
                                ' The registry install date comes first; when it is missing, the
                                ' creation date of the install folder stands in.
                                args(2) = ConvertToDate(.GetValue(My.Resources.Reg_InstallDate, String.Empty))
                                If args(2) = String.Empty AndAlso args(5) <> String.Empty Then
                                    args(2) = New DirectoryInfo(args(5)).CreationTime.Date
                                End If
                                Dim iconPath As String = String.Empty
                                Dim ico As Icon = Nothing
                                If .GetValue(My.Resources.Reg_DefaultIcon, String.Empty) <> String.Empty Then
                                    ' DefaultIcon is used only when the file named before its
                                    ' first comma exists.
                                    If File.Exists(.GetValue(My.Resources.Reg_DefaultIcon).Split(My.Resources.Common_Komma)(0)) Then
                                        iconPath = .GetValue(My.Resources.Reg_DefaultIcon)
                                    End If
                                End If
                                ' Each later source is tried only while iconPath is still empty:
                                ' registry search by key name, shortcut icon, shortcut target,
                                ' then the largest program file in the folder.
                                If iconPath = String.Empty AndAlso args(4).StartsWith(My.Resources.Reg_UninstallName) Then
                                    iconPath = GetIconPath(args(4))
                                End If
                                If iconPath = String.Empty AndAlso sh.IconPath <> String.Empty Then
                                    iconPath = sh.IconPath
                                End If
                                If iconPath = String.Empty AndAlso sh.Path <> String.Empty Then
                                    iconPath = sh.Path
                                End If
                                If iconPath = String.Empty AndAlso args(5) <> String.Empty _
                                AndAlso Directory.Exists(args(5)) Then
                                    iconPath = GetLargestProgramFile(args(5))
                                End If
                                args(6) = String.Empty
                                If iconPath <> String.Empty Then

                                    ' A "file,index" value extracts that numbered icon; a
                                    ' non-numeric index makes CInt throw, and the per-key Catch
                                    ' then drops the whole entry.
                                    If InStr(iconPath, My.Resources.Common_Komma, CompareMethod.Binary) > 0 Then
                                        Dim iconFile As String = iconPath.Split(New Char() {","c})(0)
                                        Dim iIndex As String = iconPath.Split(New Char() {","c})(1)
                                        ico = IconExtractor.ExtractIconFromFile(iconFile, CInt(iIndex))
                                    End If
                                    ' Without an indexed icon, or when extraction yields Nothing,
                                    ' the shell's large icon for the path is used.
                                    If ico Is Nothing Then
                                        ico = IconExtractor.GetShellIcon(iconPath, IconExtractor.ShellIconOptions.LargeIcon, String.Empty)
                                    End If
                                    ' The executable name is kept only for a .exe source whose
                                    ' path has no system-root resource at the third character;
                                    ' "c:\a\app.exe,0" yields "app", because the extension is read
                                    ' as ".exe,0".
                                    If Path.GetExtension(iconPath.Split(New Char() {","c})(0)).ToLower() = My.Resources.Common_EXE_Ext _
                                    AndAlso InStr(iconPath.ToLower(), My.Resources.Common_SystemRoot, CompareMethod.Binary) <> 3 Then
                                        Dim name As String = Path.GetFileNameWithoutExtension(iconPath)
                                        If name.ToLower() <> My.Resources.Common_ExcludedName1 AndAlso name.ToLower() <> My.Resources.Common_ExcludedName2 _
                                        AndAlso name.ToLower() <> My.Resources.Common_ExcludedName3 AndAlso name.ToLower() <> My.Resources.Common_ExcludedName4 _
                                        AndAlso name.ToLower() <> My.Resources.Common_ExcludedName5 AndAlso name.ToLower() <> My.Resources.Common_ExcludedName6 _
                                        AndAlso name.ToLower() <> My.Resources.Common_ExcludedName7 Then
                                            args(6) = name
                                        End If
                                    End If
                                End If
                                ' A new icon is added to both image lists so they share one index;
                                ' rows without an icon use index 0, so both lists need an image
                                ' there before the call.
                                Dim lvi As New ListViewItem(args)
                                If ico IsNot Nothing Then
                                    imglistLarge.Images.Add(ico)
                                    imglistSmall.Images.Add(ico)
                                    lvi.ImageIndex = imglistLarge.Images.Count - 1
                                Else
                                    lvi.ImageIndex = 0
                                End If
                                ' Rows whose display name is missing from the saved list are
                                ' painted red on white.
                                If apps IsNot Nothing Then
                                    If Array.IndexOf(apps, args(0)) < 0 Then
                                        lvi.BackColor = Color.Red
                                        lvi.ForeColor = Color.White
                                    End If
                                End If
                                listview.Items.Add(lvi)
                            End If
                        End If
                        .Close()
                    End With
                End If
            Catch exc As Exception
            End Try
            Application.DoEvents()
        Next
    End Sub
    Public Sub SaveItemNamesToFile(ByVal listview As ListView)
        ' Overwrites the option file with one item text per line, the format ReadRegOptFromFile
        ' reads back; the file is opened outside the Try, so a failure to open it reaches the
        ' caller.
        Dim write As New StreamWriter(curdir & My.Resources.Common_OptionFile, False)
        Try
            For Each item As ListViewItem In listview.Items
                write.WriteLine(item.Text)
            Next
        Catch ex As Exception
            ' A write error is shown to the user, and Finally still closes the file.
            MessageBox.Show(ex.Message, My.Resources.Common_MsgboxTitleInformation, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            write.Close()
        End Try
    End Sub
    Public Sub MarkItemsNotInSavedList(ByVal listview As ListView)
        ' With the flag set, rows missing from the saved list are painted red and rows found keep
        ' their current colors; with it cleared, every row returns to black on white.
        If ReadPrimaryFlag() Then
            If File.Exists(curdir & My.Resources.Common_OptionFile) Then
                Dim apps() As String = ReadRegOptFromFile()
                If apps IsNot Nothing Then
                    For Each item As ListViewItem In listview.Items
                        If Array.IndexOf(apps, item.Text) < 0 Then
                            item.BackColor = Color.Red
                            item.ForeColor = Color.White
                        End If
                    Next
                End If
            End If
        Else
            For Each item As ListViewItem In listview.Items
                item.BackColor = Color.White
                item.ForeColor = Color.Black
            Next
        End If
    End Sub
    Private Function ReadRegOptFromFile() As String()
        ' Grows the array by one per line and returns Nothing for an empty file, which both
        ' callers check before use.
        Dim read As New StreamReader(curdir & My.Resources.Common_OptionFile)
        Dim apps() As String = Nothing
        Dim iCounter As Short = 0
        Try
            While read.Peek >= 0
                ReDim Preserve apps(iCounter)
                apps(iCounter) = read.ReadLine
                iCounter += 1S
            End While
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.Common_MsgboxTitleInformation, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            read.Close()
        End Try
        Return apps
    End Function
    Private Function GetShortCutPath(ByVal displayName As String) As String
        Dim displayNameFromInsideShortcut As String
        ' Three passes, from strict to loose: exact file-name match, shortcut name containing the
        ' display name, then display name containing the shortcut name. For display name "foo
        ' editor", shortcuts "foo editor pro" and "foo" fail pass one, and pass two returns "foo
        ' editor pro".
        For Each shortcutFile As String In fileShortcutPath
            displayNameFromInsideShortcut = Path.GetFileNameWithoutExtension(shortcutFile).ToLower()
            displayName = displayName.ToLower()
            ' Shortcut names containing "uninstal" are ignored in every pass.
            If Not displayNameFromInsideShortcut.Contains("uninstal") Then

                If displayName = displayNameFromInsideShortcut Then
                    ' Shortcuts whose working directory or target has the Windows-directory
                    ' resource at the third character are passed over.
                    If InStr(New clsShortcut.ShellShortcut(shortcutFile).WorkingDirectory.ToLower, My.Resources.Common_WinDir, CompareMethod.Binary) <> 3 AndAlso
                    InStr(New clsShortcut.ShellShortcut(shortcutFile).Path.ToLower, My.Resources.Common_WinDir, CompareMethod.Binary) <> 3 Then
                        Return shortcutFile
                    End If
                End If
            End If
        Next
        For Each shortcutFile As String In fileShortcutPath
            displayNameFromInsideShortcut = Path.GetFileNameWithoutExtension(shortcutFile).ToLower()
            displayName = displayName.ToLower()
            If Not displayNameFromInsideShortcut.Contains("uninstal") Then

                If displayNameFromInsideShortcut.Contains(displayName) Then
                    If InStr(New clsShortcut.ShellShortcut(shortcutFile).WorkingDirectory.ToLower, My.Resources.Common_WinDir, CompareMethod.Binary) <> 3 AndAlso
                    InStr(New clsShortcut.ShellShortcut(shortcutFile).Path.ToLower, My.Resources.Common_WinDir, CompareMethod.Binary) <> 3 Then
                        Return shortcutFile
                    End If
                End If
            End If

        Next
        For Each shortcutFile As String In fileShortcutPath
            displayNameFromInsideShortcut = Path.GetFileNameWithoutExtension(shortcutFile).ToLower()
            displayName = displayName.ToLower()
            If Not displayNameFromInsideShortcut.Contains("uninstal") Then

                If displayName.Contains(displayNameFromInsideShortcut) Then
                    If InStr(New clsShortcut.ShellShortcut(shortcutFile).WorkingDirectory.ToLower, My.Resources.Common_WinDir, CompareMethod.Binary) <> 3 AndAlso
                    InStr(New clsShortcut.ShellShortcut(shortcutFile).Path.ToLower, My.Resources.Common_WinDir, CompareMethod.Binary) <> 3 Then
                        Return shortcutFile
                    End If
                End If
            End If
        Next

        ' No match in any pass gives an empty path.
        Return String.Empty
    End Function
    Public Function GetUninstallValues(ByVal keyName As String) As String()
        ' Always returns three entries: uninstall command, quiet uninstall string and NoModify,
        ' with the placeholder resource in place of any missing or empty value. The key must
        ' exist.
        Dim values(2) As String
        If myKey.OpenSubKey(keyName).GetValue(My.Resources.Reg_UninstallCommand, String.Empty) <> String.Empty Then
            values(0) = myKey.OpenSubKey(keyName).GetValue(My.Resources.Reg_UninstallCommand)
        Else
            values(0) = My.Resources.Common_Nothing
        End If
        If myKey.OpenSubKey(keyName).GetValue(My.Resources.Reg_QuietUninstallString, String.Empty) <> String.Empty Then
            values(1) = myKey.OpenSubKey(keyName).GetValue(My.Resources.Reg_QuietUninstallString)
        Else
            values(1) = My.Resources.Common_Nothing
        End If
        If myKey.OpenSubKey(keyName).GetValue(My.Resources.Reg_NoModify, String.Empty) <> String.Empty Then
            values(2) = myKey.OpenSubKey(keyName).GetValue(My.Resources.Reg_NoModify)
        Else
            values(2) = My.Resources.Common_Nothing
        End If
        Return values
    End Function
    Public Function RemoveSubKeyTree(ByVal subkey As String) As Boolean
        Try
            ' Deletes the entry with all its subkeys; any failure, such as a missing key or denied
            ' access, is reported as False instead of thrown.
            myKey.DeleteSubKeyTree(subkey)
        Catch keyEx As Exception
            Return False
        End Try
        Return True
    End Function
    Private Function ConvertToDate(ByVal value As String) As String
        ' Regroups the first eight characters with the separator resource, e.g. "abcdefgh" gives
        ' "abcd", "ef" and "gh"; text shorter than eight characters makes Substring throw.
        If value <> String.Empty Then
            Dim dateformat(4) As String
            dateformat(0) = value.Substring(0, 4)
            dateformat(1) = My.Resources.Common_DateSeparator
            dateformat(2) = value.Substring(4, 2)
            dateformat(3) = My.Resources.Common_DateSeparator
            dateformat(4) = value.Substring(6, 2)
            Return String.Concat(dateformat)
        Else
            Return String.Empty
        End If

    End Function
    Public Function SubKeyExists(ByVal keyName As String) As Boolean
        ' The other public members call OpenSubKey(...).GetValue without a check, so this test can
        ' guard them.
        If myKey.OpenSubKey(keyName) Is Nothing Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Get All Shortcut Files from Windows Start Menu.
    ''' </summary>
    ''' <returns>All Shortuts from Start Menu.</returns>
    Private Function GetAllShortcuts() As String()
        ' The user's Start Menu is searched first, recursively, with the slot counter reset.
        Dim path As String = Environment.GetFolderPath(Environment.SpecialFolder.StartMenu)
        ' The Start Menu folder is "" on Mono; it is then the one under the user's application data.
        If path = String.Empty Then path = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Microsoft", "Windows", "Start Menu")
        DirSearch(path, True, My.Resources.Common_Lnk)
        ' When the user name sits between two copies of the separator resource, every occurrence
        ' of it is replaced by the shared-user resource; otherwise the path is rebuilt segment by
        ' segment, and any segment containing the user name becomes the shared-user folder
        ' resource.
        If InStr(path, My.Resources.Common_C_Users & Environment.UserName & My.Resources.Common_C_Users, CompareMethod.Binary) > 0 Then
            'normal in many cases
            path = path.Replace(Environment.UserName, My.Resources.Common_AnyUser)
        Else
            'convert to your normal username "static"
            Dim staticPath As String = String.Empty
            Dim pathArray() As String = path.Split(New Char() {"\"c})
            For i As Short = 0 To pathArray.Length - 1
                If InStr(pathArray(i), Environment.UserName, CompareMethod.Binary) > 0 Then
                    staticPath &= My.Resources.Common_AnyUserFolder
                Else
                    staticPath &= pathArray(i) & My.Resources.Common_C_Users
                End If
            Next
            path = staticPath
        End If
        ' Passing False keeps the counter, so these shortcuts append after the user's own;
        ' subfolders are still searched, since DirSearch always recurses.
        DirSearch(path, False, My.Resources.Common_Lnk)
        Return filePath
    End Function
    Public Function ReadPrimaryFlag() As Boolean
        Dim bStart As Boolean = False
        Try
            ' A missing settings key makes OpenSubKey return Nothing; the resulting exception is
            ' caught and the flag reads as False, as it does when the value is absent.
            bStart = Registry.CurrentUser.OpenSubKey(My.Resources.Reg_Settings).GetValue(My.Resources.Reg_Portable, False)
        Catch ex As Exception

        End Try
        Return bStart
    End Function
    Public Sub SavePrimaryFlag(ByVal value As Boolean)
        Try
            ' CreateSubKey makes the settings key when needed; any error is ignored, leaving the
            ' old value.
            With Registry.CurrentUser.CreateSubKey(My.Resources.Reg_Settings)
                .SetValue(My.Resources.Reg_Portable, value)
            End With
        Catch ex As Exception

        End Try
    End Sub
    Public Function ReadSecondaryFlag() As Boolean
        Dim bStart As Boolean = False
        Try
            ' Same lookup as the primary flag but for another value; LoadInstalledPrograms uses it
            ' to skip "$MSI" keys.
            bStart = Registry.CurrentUser.OpenSubKey(My.Resources.Reg_Settings).GetValue(My.Resources.Obselete_ExtraStartService, False)
        Catch ex As Exception

        End Try
        Return bStart
    End Function
    Public Sub SaveSecondaryFlag(ByVal value As Boolean)
        Try
            ' Creates the settings key when needed; errors are ignored.
            With Registry.CurrentUser.CreateSubKey(My.Resources.Reg_Settings)
                .SetValue(My.Resources.Obselete_ExtraStartService, value)
            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class
