#Region "Imports"

Imports System.IO
Imports Microsoft.Win32
Imports TaskScheduler

#End Region

''' <summary>
''' Lists startup entries from registry keys and startup folders, and moves, deletes and exports
''' them. Every location has an enabled form and a disabled twin, both resolved by
''' GetStartupLocation.
''' </summary>
Public NotInheritable Class StartupManager

#Region "Private Region"

    ''' <summary>
    ''' Lines of the saved list, read once in the constructor. It is Nothing when the file is
    ''' missing or empty.
    ''' </summary>
    Private _orgstartuplist() As String 'Holds Reference To Original StartUp List
    ''' <summary>
    ''' Row buffer for the seven list columns (indexes 0 to 6). Both scan paths share it, and it is
    ''' overwritten for each entry.
    ''' </summary>
    Private _row() As String = New String(6) {}
    ''' <summary>
    ''' Filled by CollectRunningModules, one name per process. It is Nothing until that runs.
    ''' </summary>
    Private _startupcommand() As String 'Holds StartUp Commands Running In Memory
    Private _nonstackstartupcommand() As String 'Holds Allowed Modules
    Private _path As String = Application.StartupPath 'Stores Path To Application
    Private _imageList As ImageList 'Reference To ImageLists
    Private _listView As ListView 'Reference To Listview
    ''' <summary>
    ''' Counts only when bolDestTarg is False. Nothing in this class resets it, so repeated scans on
    ''' one instance add up. As a Short it stops at 32767: the next increment overflows and the
    ''' Catch in HighlightIfNotSaved drops it.
    ''' </summary>
    Private _mismatchCount As Short = 0 'Counts Entries Missing From The Saved List
    Private _MyshStartupShortCut As clsShortcut.ShellShortcut 'ShortCut Object For Reading ShortCut Info.

#End Region

#Region "Public Sub - New() x 2"

    ''' <summary>
    ''' Contructor - No Parameters
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        'Store Saved StartUp List
        _orgstartuplist = SavedStartupList
    End Sub


    ''' <summary>
    ''' Contructor - Pass References
    ''' </summary>
    ''' <param name="listview">Main ListView Reference</param>
    ''' <param name="imagelist">Main ImageLists Object</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal listview As ListView, ByVal imagelist As ImageList)
        'Store Saved StartUp List
        _orgstartuplist = SavedStartupList
        ' Only this constructor sets the list view and image list that every scan method adds rows
        ' and icons to.
        _listView = listview
        _imageList = imagelist
    End Sub

#End Region

#Region "Startup Modifications"

    ''' <summary>
    ''' Adds Program to Selected Startup
    ''' </summary>
    ''' <param name="objDestination">Holds Path/Object</param>
    ''' <param name="strName">Holds Name Of Program</param>
    ''' <param name="strPath">Should Hold Path To Program Or Target String If Shortcut</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 9 - Added Filename Support
    ''' </history>
    Public Sub SaveShortcut(ByVal objDestination As Object, ByVal strName As String, ByVal strPath As String)
        'Add Program To Startup
        Try
            'Attempt Create Filename
            objDestination.SetValue(strName, strPath)
        Catch 'Error Occurred
            'Assume Object Is String Destination Path Need To Create
            Dim strfilename As String 'Holds Shortcut Filename

            'Check If Path Exists
            If Not Directory.Exists(objDestination) Then
                'Create Path As It Does Not Exist
                Directory.CreateDirectory(objDestination)
            End If
            'Create Shortcut Filename
            strfilename = objDestination & System.IO.Path.DirectorySeparatorChar & strName & _
                strFileExtensionShortcut
            'Create Shortcut To Program
            _MyshStartupShortCut = New clsShortcut.ShellShortcut(strfilename)
            'Set Target
            _MyshStartupShortCut.Path = strPath
            'Save Shortcut
            _MyshStartupShortCut.Save()
        End Try
    End Sub

    ''' <summary>
    ''' Returns Location Of Selected Startup Program
    ''' </summary>
    ''' <param name="strLocation">Holds Location Of Startup Type</param>
    ''' <param name="bolAddEditRemove">Specifies Enabled Location (True) or Disabled Location (False)</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 9 - Added Startup Support
    ''' 9.2 - Added Quick Launch
    ''' </history>
    Public Function GetStartupLocation(ByVal strLocation As String, ByVal bolAddEditRemove As Boolean) As Object
        'Return Startup As per Type
        If bolAddEditRemove Then
            'Enabled Locations
            Select Case strLocation
                ' Registry locations return a RegistryKey from CreateSubKey, which creates a
                ' missing key and opens it writable, so this needs write access to the hive.
                ' Folder locations return a path String. SaveShortcut and CallByName bind to
                ' whichever type comes back at run time.
                Case strRun                            'Run
                    Return Registry.LocalMachine.CreateSubKey(strRunPath)
                Case strRunCurrentUser                 'Run(Current User)
                    Return Registry.CurrentUser.CreateSubKey(strRunPath)
                Case strRunOnce                        'Run Once
                    Return Registry.LocalMachine.CreateSubKey(strRunOncePath)
                Case strRunOnceCurrentUser             'Run Once(Current User)
                    Return Registry.CurrentUser.CreateSubKey(strRunOncePath)
                Case strServices                       'Services
                    Return Registry.LocalMachine.CreateSubKey(strServicesPath)
                Case strServiceCurrentUser             'Services(Current User)
                    Return Registry.CurrentUser.CreateSubKey(strServicesPath)
                Case strQuickLaunch                    'Quick Launch
                    Return Registry.LocalMachine.CreateSubKey(strQuickLaunchPath)
                Case strQuickLaunchCurrentUser         'Quick Launch(Current User)
                    Return Registry.CurrentUser.CreateSubKey(strQuickLaunchPath)
                Case strUserStartup                    'User Startup
                    Return Registry.LocalMachine.CreateSubKey(strCurrentVersionPath)
                Case strSecondaryUserStartup           '2nd Startup
                    Return Registry.CurrentUser.CreateSubKey(strCurrentVersionPath)
                Case strShellStartUpLocation           'Shell Startup
                    Return Registry.LocalMachine.CreateSubKey(strKeyShellStartUp)
                Case strShellStartUpLocationCurrentUser 'Shell Startup(Current User)
                    Return Registry.CurrentUser.CreateSubKey(strKeyShellStartUp)
                Case strCurrentUserStartup             'Startup Folder(Common)
                    ' strCurrentUserStartup gives the per-user Startup folder with every
                    ' occurrence of the user name replaced by strCommonUserName.
                    ' strAllUsersStartup below gives the unchanged per-user folder. ExportEntries
                    ' writes the same two paths.
                    Return SpecialFolderPath(Environment.SpecialFolder.Startup).Replace( _
                        Environment.UserName, strCommonUserName)
                Case strAllUsersStartup                'Startup Folder
                    Return SpecialFolderPath(Environment.SpecialFolder.Startup)
            End Select
        Else
            'Disabled Locations
            Select Case strLocation
                ' Each enabled location above has exactly one disabled twin under the same root,
                ' and MoveItemFile relies on this to move entries back and forth.
                Case strRun                            'Run
                    Return Registry.LocalMachine.CreateSubKey(strRunDisabled)
                Case strRunCurrentUser                 'Run(Current User)
                    Return Registry.CurrentUser.CreateSubKey(strRunDisabled)
                Case strRunOnce                        'Run Once
                    Return Registry.LocalMachine.CreateSubKey(strRunOnceDisable)
                Case strRunOnceCurrentUser             'Run Once(Current User)
                    Return Registry.CurrentUser.CreateSubKey(strRunOnceDisable)
                Case strServices                       'Services
                    Return Registry.LocalMachine.CreateSubKey(strServicesDisable)
                Case strServiceCurrentUser             'Services(Current User)
                    Return Registry.CurrentUser.CreateSubKey(strServicesDisable)
                Case strQuickLaunch                    'Quick Launch
                    Return Registry.LocalMachine.CreateSubKey(strQuickLaunchDisable)
                Case strQuickLaunchCurrentUser         'Quick Launch(Current User)
                    Return Registry.CurrentUser.CreateSubKey(strQuickLaunchDisable)
                Case strUserStartup                    'User Startup
                    Return Registry.LocalMachine.CreateSubKey(strCurrentVersionDisable)
                Case strSecondaryUserStartup           '2nd Startup
                    Return Registry.CurrentUser.CreateSubKey(strCurrentVersionDisable)
                Case strShellStartUpLocation           'Shell Startup
                    Return Registry.LocalMachine.CreateSubKey(strKeyShellStartUpDisabled)
                Case strShellStartUpLocationCurrentUser 'Shell Startup(Current User)
                    Return Registry.CurrentUser.CreateSubKey(strKeyShellStartUpDisabled)
                Case strCurrentUserStartup             'Start Menu Folder(Common)
                    ' Disabled folder entries live under the Start Menu folder plus
                    ' strStartMenuPath, with the same user-name replacement as the enabled folder.
                    Return String.Concat(SpecialFolderPath(Environment.SpecialFolder.StartMenu), strStartMenuPath).Replace( _
                        Environment.UserName, strCommonUserName)
                Case strAllUsersStartup                'Start Menu Folder
                    Return String.Concat(SpecialFolderPath(Environment.SpecialFolder.StartMenu), strStartMenuPath)
            End Select
        End If
        ' An unmatched location returns String.Empty instead of a key or folder.
        Return String.Empty
    End Function


    ''' <summary>
    ''' Deletes Startup Programs
    ''' </summary>
    ''' <param name="Item">Holds Reference To ListViewItem Object</param>
    ''' <remarks></remarks>
    Public Sub DeleteItemFile(ByVal Item As ListViewItem)
        'Remove Entry From Its Location
        Try
            'Should We Just Delete
            If Item.SubItems.Item(6).Text = strRegistry Then
                ' Registry entry: the value is removed by calling strDebugModuleDelete late-bound
                ' on the key for the item's location, with the value name and False as arguments.
                ' Item.Checked picks the enabled or disabled key, so the check state must still
                ' match where the entry actually lives.
                Dim StrArgument(1) As Object
                StrArgument(0) = Item.SubItems(0).Text
                StrArgument(1) = False
                CallByName(GetStartupLocation(Item.SubItems(3).Text, Item.Checked), _
                    strDebugModuleDelete, CallType.Method, StrArgument)
                Item.SubItems(0).Text = StrArgument(0)
            Else
                'Assume Just File
                System.IO.File.Delete(GetStartupLocation(Item.SubItems(3).Text, Item.Checked) & System.IO.Path.DirectorySeparatorChar & Item.Text & _
                "." & Item.SubItems(6).Text)
            End If

        Catch 'Ignore Error
        End Try


    End Sub

    ''' <summary>
    ''' Enables/Disables Startup Programs (Optimized For Speed)
    ''' </summary>
    ''' <param name="Item">Holds Reference To ListViewItem Object</param>
    ''' <param name="bolStatus">Holds Status Of Program</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 9.2 - Added Speed Enhancement | Now Only Opens Path Once
    ''' </history>
    Public Sub MoveItemFile(ByVal Item As ListViewItem, ByVal bolStatus As Boolean)
        'Based On Status Make Program Disabled Or Visa Versa
        Try
            'Should We Just Delete
            If Item.SubItems.Item(6).Text = strRegistry Then
                ' bolStatus names the location the entry is in now, and Not bolStatus is where it
                ' goes. Registry entries are first written to the destination by SaveShortcut,
                ' using the name in column 0 and the raw value in column 1, and only then removed
                ' from the source. An error in either step is swallowed by the outer Catch; a
                ' failed write leaves the entry where it was.
                'Write Entry To Opposite Location
                SaveShortcut(GetStartupLocation(Item.SubItems(3).Text, Not bolStatus), Item.SubItems(0).Text, Item.SubItems(1).Text)
                'Allow System To Process
                Application.DoEvents()
                Dim StrArgument(1) As Object
                StrArgument(0) = Item.SubItems(0).Text
                StrArgument(1) = False
                CallByName(GetStartupLocation(Item.SubItems(3).Text, bolStatus), _
                    strDebugModuleDelete, CallType.Method, StrArgument)
                Item.SubItems(0).Text = StrArgument(0)
            Else
                'Assume Just File - Change SubItems(6).Text | Disabled Status
                'Get Current Startup Path
                Dim strFrom As String = GetStartupLocation(Item.SubItems.Item(3).Text, bolStatus) & System.IO.Path.DirectorySeparatorChar & Item.SubItems(0).Text & "." & Item.SubItems(6).Text
                ' File entries keep their name and extension, so "<source>\App.lnk" moves to
                ' "<destination>\App.lnk". The destination folder is created first because
                ' File.Move does not create folders.
                Dim strTo As String = GetStartupLocation(Item.SubItems.Item(3).Text, Not bolStatus)
                'Check If We Have Something To Move
                If Not Directory.Exists(strTo) Then
                    'Create Missing Path
                    Directory.CreateDirectory(strTo)
                End If
                'Allow System To Process
                Application.DoEvents()
                ' File.Move throws when the target file already exists or the source is missing.
                ' The error is dropped and the file stays where it was.
                Try
                    'Move File
                    System.IO.File.Move(strFrom, strTo & System.IO.Path.DirectorySeparatorChar & Item.SubItems(0).Text & "." & Item.SubItems(6).Text)
                Catch
                End Try
            End If

        Catch 'Ignore Error
        End Try
    End Sub

#End Region

#Region "CollectRunningModules()"

    ''' <summary>
    ''' Collects The Modules Running In Memory
    ''' </summary>
    ''' <remarks>Extracts Running Modules Into An Array</remarks>
    Public Sub CollectRunningModules()
        ' Call this before any scan. Until it runs, _startupcommand is Nothing, so
        ' IsModuleLoaded fails inside its Try, returns False, and every entry shows as not
        ' running.
        Dim intCount As Integer = 0
        Try
            'Retrieve Current Running Processes
            Dim stprocess As Process() = Process.GetProcesses
            Dim stMyProcess As Process
            For Each stMyProcess In stprocess
                Try
                    'Re-Dim
                    ReDim Preserve _startupcommand(intCount)
                    ' MainModule throws for processes that cannot be inspected. The fallback
                    ' ProcessName has no extension ("App" instead of "App.exe"), which is why
                    ' IsModuleLoaded also compares names without their extension.
                    Try
                        'Get Module Name - If Possible
                        _startupcommand(intCount) = stMyProcess.MainModule.ModuleName
                    Catch
                        'If Unable To Get Module In - Use Name Of Process
                        _startupcommand(intCount) = stMyProcess.ProcessName
                    End Try
                    ' The array grows by one slot per process, and the counter restarts at 0 on
                    ' each call. A repeated call therefore rebuilds the list from the current
                    ' processes.
                    intCount += 1
                Catch
                End Try
            Next
        Catch
            'No Processes - Do Nothing
        End Try
    End Sub

#End Region

#Region "Registry Startup Enable/Disable Methods "

    ''' <summary>
    ''' Enables/Disables Run
    ''' </summary>
    ''' <param name="bolEnableDisable">True =Enabled</param>
    ''' <remarks></remarks>
    Public Sub SetLocalMachineRunEntry(ByVal bolEnableDisable As Boolean)
        'Disable|Enable Run
        'Run
        EnableDisable _
            (Registry.LocalMachine, strRunPath, True, _
             strRunRegistry, bolEnableDisable)
        'Run(Disabled)
        EnableDisable _
            (Registry.LocalMachine, strRunDisabled, False, _
             strRunRegistry, bolEnableDisable)
    End Sub

    ''' <summary>
    ''' Enables/Disables RunOnce
    ''' </summary>
    ''' <param name="bolEnableDisable">True =Enabled</param>
    ''' <remarks></remarks>
    Public Sub SetLocalMachineRunOnceEntry(ByVal bolEnableDisable As Boolean)
        'Disable|Enable Run
        EnableDisable _
            (Registry.LocalMachine, strRunOncePath, True, _
             strRunOnceRegistry, bolEnableDisable)
        'Run(Disabled)
        EnableDisable _
            (Registry.LocalMachine, strRunOnceDisable, False, _
            strRunOnceRegistry, bolEnableDisable)
    End Sub

    ''' <summary>
    ''' Enables/Disables Services, Quick Launch, Startup And Shell Startup
    ''' </summary>
    ''' <param name="bolEnableDisable">True =Enabled</param>
    ''' <remarks></remarks>
    Public Sub SetAllLocalMachineEntries(ByVal bolEnableDisable As Boolean)
        'Disable|Enable Run
        EnableDisable _
            (Registry.LocalMachine, strServicesPath, True, _
             strServiceRegistry, bolEnableDisable)
        'ServicesDisabled
        EnableDisable _
            (Registry.LocalMachine, strServicesDisable, False, _
             strServiceRegistry, bolEnableDisable)
        'Quick Launch
        'Enable QuickLaunch
        EnableDisable(Registry.LocalMachine, _
           strQuickLaunchPath, True, _
           strQuickLaunchRegistry, bolEnableDisable)
        'Disable QuickLaunch
        EnableDisable(Registry.LocalMachine, _
           strQuickLaunchDisable, False, _
           strQuickLaunchRegistry, bolEnableDisable)
        'User Startup
        EnableDisable(Registry.LocalMachine, _
           strCurrentVersionPath, True, _
           strCurrentVersionRegistry, bolEnableDisable)
        'User Startup(Disabled)
        EnableDisable(Registry.LocalMachine, _
           strCurrentVersionDisable, False, _
           strCurrentVersionRegistry, bolEnableDisable)
        'ShellServiceClass
        'OLE-Note Used In Targeting Shell Extensions Start With Windows
        CheckAndAssignOLE(Registry.LocalMachine, strKeyShellStartUp, _
           True, strShellStartUpRegistry, bolEnableDisable)
        'OLE-Note Disabled
        CheckAndAssignOLE(Registry.LocalMachine, strKeyShellStartUpDisabled, _
           False, strShellStartUpRegistry, bolEnableDisable)

    End Sub

    ''' <summary>
    ''' Enables/Disables Run(CurrentUser)
    ''' </summary>
    ''' <param name="bolEnableDisable">True =Enabled</param>
    ''' <remarks></remarks>
    Public Sub SetCurrentUserRunEntry(ByVal bolEnableDisable As Boolean)
        'Disable|Enable Run
        EnableDisable _
            (Registry.CurrentUser, strRunPath, True, _
             strCurrentUserRunRegistry, bolEnableDisable)
        'Run(Disabled)
        EnableDisable _
            (Registry.CurrentUser, strRunDisabled, False, _
             strCurrentUserRunRegistry, bolEnableDisable)

    End Sub

    ''' <summary>
    ''' Enables/Disables RunOnce(CurrentUser)
    ''' </summary>
    ''' <param name="bolEnableDisable">True =Enabled</param>
    ''' <remarks></remarks>
    Public Sub SetCurrentUserRunOnceEntry(ByVal bolEnableDisable As Boolean)
        'Disable|Enable Run
        EnableDisable _
            (Registry.CurrentUser, strRunOncePath, True, _
             strRunOnceCurrentUserRegistry, bolEnableDisable)
        'Run(Disabled)
        EnableDisable _
            (Registry.CurrentUser, strRunOnceDisable, False, _
             strRunOnceCurrentUserRegistry, bolEnableDisable)
    End Sub

    ''' <summary>
    ''' Enables/Disables Services, Quick Launch, Startup And Shell Startup(CurrentUser)
    ''' </summary>
    ''' <param name="bolEnableDisable">True =Enabled</param>
    ''' <remarks></remarks>
    Public Sub SetAllCurrentUserEntries(ByVal bolEnableDisable As Boolean)
        'Disable|Enable Run
        EnableDisable _
            (Registry.CurrentUser, strServicesPath, True, _
             strServicesCurrentUserRegistry, bolEnableDisable)
        'ServicesDisabled
        EnableDisable _
            (Registry.CurrentUser, strServicesDisable, False, _
             strServicesCurrentUserRegistry, bolEnableDisable)
        'Quick Launch
        'Enable QuickLaunch
        EnableDisable(Registry.CurrentUser, _
           strQuickLaunchPath, True, _
           strQuickLaunchCurrentUserRegistry, bolEnableDisable)
        'Disable QuickLaunch
        EnableDisable(Registry.CurrentUser, _
           strQuickLaunchDisable, False, _
           strQuickLaunchCurrentUserRegistry, bolEnableDisable)
        'User Startup
        EnableDisable(Registry.CurrentUser, _
           strCurrentVersionPath, True, _
           strCurrentUserRegistry, bolEnableDisable)
        'User Startup(Disabled)
        EnableDisable(Registry.CurrentUser, _
           strCurrentVersionDisable, False, _
           strCurrentUserRegistry, bolEnableDisable)
        'ShellServiceClass
        CheckAndAssignOLE(Registry.CurrentUser, _
           strKeyShellStartUp, True, _
           strShellStartUpCurrentUserRegistry, bolEnableDisable)
        'ShellServiceClass(Disabled)
        CheckAndAssignOLE(Registry.CurrentUser, _
           strKeyShellStartUpDisabled, False, _
           strShellStartUpCurrentUserRegistry, bolEnableDisable)
    End Sub

#End Region

#Region "Registry Startup Enable|Disable Methods - Supporting Methods - EnableDisable() | CheckAndAssignOLE()"

    ''' <summary>
    ''' Disables|Enables Programs In Registry
    ''' </summary>
    ''' <param name="OpenStartup">Open Location To Startupkey</param>
    ''' <param name="strStartup">Startup Location To Parse Alterations</param>
    ''' <param name="bolRegistryStartup">Registry Or Folder Object</param>
    ''' <param name="strIndex">Holds Index</param>
    ''' <param name="bolAllModules">Holds Status Of Allowed Modules</param>
    ''' <remarks></remarks>
    Private Sub EnableDisable(ByVal OpenStartup As Microsoft.Win32.RegistryKey, ByVal strStartup As String, _
                              ByVal bolRegistryStartup As Boolean, ByVal strIndex As String, ByVal bolAllModules As Boolean)
        ' Lists every value of one key. bolRegistryStartup is the enabled flag (True for the
        ' enabled key, False for its disabled twin) and becomes each item's check state.
        ' bolAllModules does not choose which key is read: the public Set methods always list both
        ' the enabled and the disabled key, and the flag only travels on to
        ' HighlightIfNotSaved, where False lets mismatches add to GetMismatchCount. A
        ' missing key gives Nothing and lists nothing. A key that cannot be opened ends the call
        ' without a message.
        Dim SubKey As Microsoft.Win32.RegistryKey
        Try
            'Open Key To Registry Path
            SubKey = OpenStartup.OpenSubKey(strStartup)
        Catch ex As Exception
            Exit Sub
        End Try
        'Loop Thru SubKeys | Return Array Of Key Values
        If Not SubKey Is Nothing Then
            For Each strValueName As String In SubKey.GetValueNames
                'Read In Each Key
                ShowRegistries(SubKey, strValueName, bolRegistryStartup, strIndex, bolAllModules)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Disables|Enables Programs In Shell Explorers
    ''' </summary>
    ''' <param name="OpenStartup">Open Location To Startupkey</param>
    ''' <param name="strStartup">Startup Location To Parse Alterations</param>
    ''' <param name="bolRegistryStartup">Registry Or Folder Object</param>
    ''' <param name="strIndex">Holds Index</param>
    ''' <param name="bolAllModules">Holds Status Of Allowed Modules</param>
    ''' <remarks></remarks>
    Private Sub CheckAndAssignOLE(ByVal OpenStartup As Microsoft.Win32.RegistryKey, ByVal strStartup As String, _
                              ByVal bolRegistryStartup As Boolean, ByVal strIndex As String, ByVal bolAllModules As Boolean)
        Dim SubKey As Microsoft.Win32.RegistryKey
        Try
            'Open Key To Registry Path
            SubKey = OpenStartup.OpenSubKey(strStartup)
        Catch ex As Exception
            'Bad Access - Ignore
            Exit Sub
        End Try
        'Loop Thru SubKeys | Return Array Of Key Values
        If Not SubKey Is Nothing Then
            Try
                For Each strValueName As String In SubKey.GetValueNames
                    Try
                        ' Names are lowercased before comparing, so only lowercase constants can
                        ' ever match. Every other value under this key is ignored. ExportEntries
                        ' applies the same two-name filter.
                        If strValueName.ToLower = strRunOnceDisabledShellStartUp OrElse strValueName.ToLower = strRunOnceShellStartUp Then
                            ShowRegistries(SubKey, strValueName, bolRegistryStartup, strIndex, bolAllModules)
                        End If
                    Catch
                    End Try
                Next
            Catch
            End Try
        End If
    End Sub

    'Supporting
    ''' <summary>
    ''' Checks Whether A Module Is Running In Memory Or In The Excluded List
    ''' </summary>
    ''' <param name="strModulePathValue">ModulePath</param>
    ''' <returns>True If Found</returns>
    ''' <remarks></remarks>
    Private Function IsModuleLoaded(ByVal strModulePathValue As String) As Boolean
        ' An empty or Nothing name never counts as running.
        If Not String.IsNullOrEmpty(strModulePathValue) Then
            Try
                With Me 'Array In Memory Of Running Modules
                    For Each strToken As String In ._startupcommand
                        'Get Program Name
                        If Trim(strToken).ToUpper = Trim(strModulePathValue).ToUpper OrElse _
                            Trim(strToken).ToUpper = Path.GetFileNameWithoutExtension(strModulePathValue).ToUpper Then
                            Return True
                        End If
                    Next
                    'Check Exclude List
                    For Each strToken As String In _nonstackstartupcommand
                        ' InStr returns the 1-based position or 0, so any token that contains the
                        ' name counts. For example, "C:\TOOLS\APP.EXE" contains "APP.EXE" at
                        ' position 10, which converts to True.
                        If InStr(strToken.ToUpper, strModulePathValue.ToUpper) Then
                            Return True
                        End If
                    Next
                    'Could Not Verify
                    Return False
                End With
            Catch
                ' Any error, including either array being Nothing, reports the module as not
                ' found.
                Return False
            End Try
        Else
            'Module Path Is Empty
            Return False
        End If
    End Function

    ''' <summary>
    ''' Adds A Registry Startup Program To The List
    ''' </summary>
    ''' <param name="OpenStartup">Registry Handle</param>
    ''' <param name="strKey">Name Of The Registry Key</param>
    ''' <param name="bolRegistryType">Holds Enabled Status</param>
    ''' <param name="strIndex">Holds Index</param>
    ''' <param name="bolAllModules">Holds Targets(True)|Destinations(False)</param>
    ''' <remarks></remarks>
    Private Sub ShowRegistries(ByVal OpenStartup As Microsoft.Win32.RegistryKey, ByVal strKey As String, ByVal bolRegistryType As Boolean, ByVal strIndex As String, ByVal bolAllModules As Boolean)
        ' Builds one row in the shared _row buffer. The columns are: 0 value name, 1 raw value, 2
        ' whether the normalized target exists, 3 the location code that DeleteItemFile and
        ' MoveItemFile pass to GetStartupLocation, 4 whether the target is running, 5 the
        ' normalized target, and 6 strRegistry, the entry type those methods branch on. All seven
        ' slots are set before the item is created, so nothing carries over from the previous
        ' entry.
        Try
            'Check If Blank Or Not
            With strKey
                ' Skips the unnamed default value, which GetValueNames returns as an empty name.
                If strKey <> String.Empty Then
                    'Get The SubItems Values
                    Me._row(0) = strKey
                    ' The value is converted to String implicitly. A value that cannot convert,
                    ' such as a multi-string array, throws and ends in the message box below, and
                    ' no row is added.
                    Me._row(1) = OpenStartup.GetValue(strKey)
                    'Is File
                    Me._row(5) = PathUtils.NormalizeCommand(Me._row(1))
                    If Me._row(5) <> String.Empty AndAlso PathUtils.PathExists(Me._row(5)) Then
                        Me._row(2) = strPresent
                    Else
                        Me._row(2) = strMissing
                    End If
                    'Get RegEdit
                    Me._row(3) = strRegistry & strIndex
                    'Determine If Exists
                    If IsModuleLoaded(System.IO.Path.GetFileName(Me._row(5))) Then
                        Me._row(4) = strPresent
                    Else
                        'Assume Not Found
                        Me._row(4) = strMissing
                    End If
                    'Store Entry Type
                    Me._row(6) = strRegistry

                    'Create Listview Item
                    Dim myProgItem As New ListViewItem(Me._row)
                    ' Image index 0 is the fallback when there is no target or no icon, so the
                    ' image list must already hold a default image there. One icon is added per
                    ' item and none is reused, so the list grows with every scan.
                    If Me._row(5) <> String.Empty Then
                        'Extract Icons
                        Dim bmpIcon As System.Drawing.Icon = ShellNative.GetIcon(Me._row(5), ThumbnailSize.Small, String.Empty)

                        If Not bmpIcon Is Nothing Then
                            Me._imageList.Images.Add(bmpIcon)
                            'Asign Image
                            myProgItem.ImageIndex = Me._imageList.Images.Count - 1
                        Else
                            myProgItem.ImageIndex = 0
                        End If
                    Else
                        myProgItem.ImageIndex = 0
                    End If
                    'Set CheckBox
                    myProgItem.Checked = bolRegistryType
                    'Check If Program Is In Saved List
                    If bolRegistryType Then
                        ' Only entries in enabled locations are checked against the saved list, so
                        ' disabled entries are never highlighted or counted. The check uses the
                        ' raw value, not the normalized target.
                        HighlightIfNotSaved(Me._row(1), myProgItem, bolAllModules)
                    End If
                    'Add To Listview
                    Me._listView.Items.Add(myProgItem)
                    ' Lets the window repaint as rows arrive. Other UI events can run here too.
                    Application.DoEvents()
                End If
            End With
        Catch q As System.Exception
            ' A failing value shows its message, and the caller's loop continues with the next
            ' value.
            MessageBox.Show(q.Message)
        End Try
    End Sub

#End Region

#Region "Folder StartUps Enable/Disable Methods - Supporting Methods -- ListFolderFiles()"

    ''' <summary>
    ''' Enables/Disables Folder StartUps
    ''' </summary>
    ''' <param name="bolEnableDisable">Targets(True)|Destinations(False)</param>
    ''' <remarks></remarks>
    Public Sub ScanStartupFolders(ByVal bolEnableDisable As Boolean)
        'Get Name Of The Files In This DIR
        Try
            ' Lists the enabled folder first, then the disabled one. A missing folder makes
            ' GetFiles throw, and that half is skipped.
            ListFolderFiles(Directory.GetFiles(GetStartupLocation(strCurrentUserStartup, True), strWildCard), True, strCommonUserName, bolEnableDisable)
        Catch  'Enabled Will Die On ROM Drive Ignore
        End Try
        Try
            ListFolderFiles(Directory.GetFiles(GetStartupLocation(strCurrentUserStartup, False), strWildCard), False, strCommonUserName, bolEnableDisable)
        Catch 'No Files Found - Ignore
        End Try

    End Sub

    ''' <summary>
    ''' Enables/Disables Folder StartUps
    ''' </summary>
    ''' <param name="bolEnableDisable">Targets(True)|Destinations(False)</param>
    ''' <remarks></remarks>
    Public Sub ScanStartMenuFolders(ByVal bolEnableDisable As Boolean)
        'Get Name Of The Files In This DIR
        Try
            ' Same as ScanStartupFolders, but for strAllUsersStartup, with column 3 built from
            ' strStartMenuComponent.
            ListFolderFiles(Directory.GetFiles(GetStartupLocation(strAllUsersStartup, True), strWildCard), True, strStartMenuComponent, bolEnableDisable)
        Catch 'Ignore No Files Found
        End Try
        Try
            ListFolderFiles(Directory.GetFiles(GetStartupLocation(strAllUsersStartup, False), strWildCard), False, strStartMenuComponent, bolEnableDisable)
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Enables/Disables Files Startup
    ''' </summary>
    ''' <param name="mystrNames">String Array Holds Name</param>
    ''' <param name="bolEnableDisable">If True Is Enabled Otherwise Disabled</param>
    ''' <param name="strObjectComponent">Object Belongs To Desktop|Start</param>
    ''' <param name="bolDestTarg">Targets(True)|Destinations(False)</param>
    ''' <remarks></remarks>
    Private Sub ListFolderFiles(ByVal mystrNames() As String, ByVal bolEnableDisable As Boolean, ByVal strObjectComponent As String, ByVal bolDestTarg As Boolean)
        'Declare Progress As Our Shortcut Name - (.LNK) Extension
        Dim strShortcutNamePath As String
        ' mystrNames are full paths from Directory.GetFiles. Files named strExcludedStartupFile
        ' (compared lowercased) are skipped. Column 6 gets the lowercased extension without its
        ' dot, so ".LNK" becomes "lnk". A file with no extension makes Remove throw, and only that
        ' file is skipped by the inner Catch. bolEnableDisable sets the check state, and
        ' bolDestTarg controls mismatch counting.
        Try
            For Each strShortcutNamePath In mystrNames
                'Error Check - Files Locked
                Try
                    'Get Name
                    If Path.GetFileName(strShortcutNamePath).ToLower <> strExcludedStartupFile Then
                        'Remove Extension
                        Me._row(0) = Path.GetFileNameWithoutExtension(strShortcutNamePath)
                        'Obtain Shortcut Path
                        If Path.GetExtension(strShortcutNamePath).ToLower = strFileExtensionShortcut Then
                            ' The extension is lowercased before the comparison with
                            ' strFileExtensionShortcut. A shortcut contributes its target as
                            ' column 1.
                            Me._MyshStartupShortCut = New clsShortcut.ShellShortcut(strShortcutNamePath)
                            Me._row(1) = Me._MyshStartupShortCut.Path
                        Else
                            ' Any other file is listed with its own full path as column 1.
                            Me._row(1) = strShortcutNamePath
                        End If
                        'Get Extension
                        Me._row(6) = Path.GetExtension(strShortcutNamePath).ToLower.Remove(0, 1)
                        'Store Target
                        'Shortcut Exist And Is File
                        Me._row(5) = PathUtils.NormalizeCommand(Me._row(1))
                        If Me._row(5) <> String.Empty AndAlso PathUtils.PathExists(Me._row(5)) Then
                            Me._row(2) = strPresent
                        Else
                            Me._row(2) = strMissing
                        End If
                        'Populate 3rd SubItem
                        Me._row(3) = strFilename + strObjectComponent
                        'Determine If File Is Loaded
                        If IsModuleLoaded(Path.GetFileName(Me._row(5))) Then
                            Me._row(4) = strPresent
                        Else
                            'Assume Not Found
                            Me._row(4) = strMissing
                        End If
                        'Create New Listview Item
                        Dim myProgItem As New ListViewItem(Me._row)
                        If Me._row(5) <> String.Empty Then
                            'Extract Icons
                            Dim bmpIcon As System.Drawing.Icon = ShellNative.GetIcon(Me._row(5), ThumbnailSize.Small, String.Empty)
                            If Not bmpIcon Is Nothing Then
                                Me._imageList.Images.Add(bmpIcon)
                                'Asign Image
                                myProgItem.ImageIndex = Me._imageList.Images.Count - 1
                            Else
                                myProgItem.ImageIndex = 0
                            End If
                        Else
                            myProgItem.ImageIndex = 0
                        End If
                        'Set CheckBox
                        myProgItem.Checked = bolEnableDisable
                        'Check If Program Is In Saved List
                        If bolEnableDisable Then
                            ' Same rule as for registry entries: only enabled entries are compared
                            ' with the saved list.
                            HighlightIfNotSaved(Me._row(1), myProgItem, bolDestTarg)
                        End If
                        'Add To Listview
                        Me._listView.Items.Add(myProgItem)
                        Application.DoEvents()
                    End If

                Catch
                    'File Is Locked
                End Try
            Next 'LOOP
        Catch
        End Try

    End Sub

#End Region

#Region "HighlightIfNotSaved()"


    ''' <summary>
    ''' Highlights Programs Not Found In The Saved List
    ''' </summary>
    ''' <param name="strAppPath">Holds Path To Application</param>
    ''' <param name="Item">Holds Listview Item</param>
    ''' <param name="bolDestTarg">Holds Targets(True)|Destinations(False)</param>
    ''' <remarks></remarks>
    Private Sub HighlightIfNotSaved(ByVal strAppPath As String, ByVal Item As ListViewItem, ByVal bolDestTarg As Boolean)
        'Ensure We Have Entries In The Saved List
        Try
            ' Marks the item red with white text when column 1 is not in the saved list.
            ' Array.IndexOf needs an exact, case-sensitive match, so the saved file must hold
            ' values exactly as ExportEntries writes them. The lookup reads _row(1), the row being
            ' built, which the callers also pass as strAppPath.
            With Me
                ' With no saved file, or an empty one, the list is Nothing and nothing is
                ' highlighted or counted. The list is read once in the constructor, so a later
                ' export does not change it for this instance.
                If ._orgstartuplist IsNot Nothing Then
                    'Check If Program Is Present In Saved List
                    If Array.IndexOf(._orgstartuplist, ._row(1)) < 0 Then
                        'Highlight Item
                        Item.BackColor = Color.Red
                        'FontColor
                        Item.ForeColor = Color.White
                        'Count Mismatch
                        If Not bolDestTarg Then _mismatchCount += 1S
                    End If
                End If
            End With

        Catch
        End Try
    End Sub

#End Region

#Region "CloseRegistryKeys()"

    ''' <summary>
    ''' Closes The Registry Root Keys
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CloseRegistryKeys()
        'Close Registry Root Keys
        Registry.LocalMachine.Close()
        Registry.CurrentUser.Close()
    End Sub


#End Region

#Region "Sub ExportEntries() "

    ''' <summary>
    ''' Backups The Current Windows StartUp List
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ExportEntries()
        'Loops Thru The StartupKeys And Folders - Writes Text File
        Dim intCount As Byte
        'Saves StartupList To File
        Dim fsWriter As New StreamWriter(Me._path & strText, False)
        ' The writer is opened before the Try and overwrites the file that SavedStartupList
        ' reads. If it cannot be opened, the exception reaches the caller. In the key array, even
        ' indexes are LocalMachine and odd indexes are CurrentUser.
        Try
            'Build Registry List To Loop Thru
            Dim prKeys(23) As Microsoft.Win32.RegistryKey
            'Run
            prKeys(0) = Registry.LocalMachine.OpenSubKey(strRunPath)
            prKeys(1) = Registry.CurrentUser.OpenSubKey(strRunPath)
            'Disabled Run
            prKeys(2) = Registry.LocalMachine.OpenSubKey(strRunDisabled)
            prKeys(3) = Registry.CurrentUser.OpenSubKey(strRunDisabled)
            'RunOnce
            prKeys(4) = Registry.LocalMachine.OpenSubKey(strRunOncePath)
            prKeys(5) = Registry.CurrentUser.OpenSubKey(strRunOncePath)
            'Disabled RunOnce
            prKeys(6) = Registry.LocalMachine.OpenSubKey(strRunOnceDisable)
            prKeys(7) = Registry.CurrentUser.OpenSubKey(strRunOnceDisable)
            'Service
            prKeys(8) = Registry.LocalMachine.OpenSubKey(strServicesPath)
            prKeys(9) = Registry.CurrentUser.OpenSubKey(strServicesPath)
            'Disabled Service
            prKeys(10) = Registry.LocalMachine.OpenSubKey(strServicesDisable)
            prKeys(11) = Registry.CurrentUser.OpenSubKey(strServicesDisable)
            'User Startup
            prKeys(12) = Registry.LocalMachine.OpenSubKey(strCurrentVersionPath)
            prKeys(13) = Registry.CurrentUser.OpenSubKey(strCurrentVersionPath)
            'Disabled User Startup
            prKeys(14) = Registry.LocalMachine.OpenSubKey(strCurrentVersionDisable)
            prKeys(15) = Registry.CurrentUser.OpenSubKey(strCurrentVersionDisable)
            'Quick Launch
            prKeys(16) = Registry.LocalMachine.OpenSubKey(strQuickLaunchPath)
            prKeys(17) = Registry.CurrentUser.OpenSubKey(strQuickLaunchPath)
            'Disabled Quick Launch
            prKeys(18) = Registry.LocalMachine.OpenSubKey(strQuickLaunchDisable)
            prKeys(19) = Registry.CurrentUser.OpenSubKey(strQuickLaunchDisable)
            'StartShellLaunch
            prKeys(20) = Registry.LocalMachine.OpenSubKey(strKeyShellStartUp)
            prKeys(21) = Registry.CurrentUser.OpenSubKey(strKeyShellStartUp)
            'Disabled StartShellLaunch
            prKeys(22) = Registry.LocalMachine.OpenSubKey(strKeyShellStartUpDisabled)
            prKeys(23) = Registry.CurrentUser.OpenSubKey(strKeyShellStartUpDisabled)

            'Loop Thru Registries- Write All Values
            For intCount = 0 To 19
                'Read Entries One By One
                If Not prKeys(intCount) Is Nothing Then
                    'Get Keys And Write Values To File
                    For Each strKey As String In prKeys(intCount).GetValueNames
                        ' Every value is written, including the unnamed default value that the
                        ' listing skips. Keys that are missing stay Nothing and are passed over.
                        fsWriter.WriteLine(prKeys(intCount).GetValue(strKey))
                    Next
                End If
            Next

            'Loop Shell Startup Keys - Selected Names Only
            For intCount = 20 To 23
                'Read Entries One By One
                If Not prKeys(intCount) Is Nothing Then
                    'Get Keys And Write Values To File
                    For Each strKey As String In prKeys(intCount).GetValueNames
                        ' Same filter as CheckAndAssignOLE, so only the values that can be listed
                        ' from these keys are exported.
                        If strKey.ToLower = strRunOnceDisabledShellStartUp OrElse _
                            strKey.ToLower = strRunOnceShellStartUp Then
                            fsWriter.WriteLine(prKeys(intCount).GetValue(strKey))
                        End If
                    Next
                End If
            Next
            'Folder - Search And Enter Values Into File
            Dim strFolderArray() As String = New String(3) _
                {SpecialFolderPath(Environment.SpecialFolder.Startup). _
                Replace(Environment.UserName, strCommonUserName), _
                SpecialFolderPath(Environment.SpecialFolder.Startup), _
                (SpecialFolderPath(Environment.SpecialFolder.StartMenu) & strStartMenuPath). _
                Replace(Environment.UserName, strCommonUserName), _
                SpecialFolderPath(Environment.SpecialFolder.StartMenu) & _
                strStartMenuPath}
                'Startup - Start CurrentUser | Strip Name And Replace With CommonName
                For Each strPath As String In strFolderArray
                    If Directory.Exists(strPath) Then
                        ' Only files matching strShortCutWildCard are written, one target path per
                        ' line. A shortcut that cannot be read is skipped.
                        For Each sFile As String In Directory.GetFiles(strPath, strShortCutWildCard)
                            Try
                                Me._MyshStartupShortCut = New clsShortcut.ShellShortcut(sFile)
                                fsWriter.WriteLine(_MyshStartupShortCut.Path)
                            Catch
                            End Try
                        Next
                    End If
                Next
        Catch ex As Exception
            ' Lines written before the error stay in the file, because Finally still closes and
            ' flushes the writer.
            MessageBox.Show(ex.Message, strBackupFailed, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            'Close The Stream
            fsWriter.Close()
        End Try

    End Sub

#End Region

#Region "Startup List - Property - SavedStartupList"

    ''' <summary>
    ''' Extracts StartUp List From Backup Startup List
    ''' </summary>
    ''' <value>String Array</value>
    ''' <returns>Lines Of The Saved List Or Nothing If No File</returns>
    ''' <remarks></remarks>
    Private ReadOnly Property SavedStartupList() As String()
        Get
            'Reads The Saved Startup List
            Dim strLines() As String
            ' Returns Nothing when there is no saved list, so nothing gets highlighted.
            If File.Exists(Me._path & strText) = False Then
                Return Nothing
            Else
                'Create Object
                Dim reader As New StreamReader(Me._path & strText)
                ' An empty file also returns Nothing, because the loop never runs.
                strLines = Nothing
                Dim intCount As Short = 0
                Try
                    ' Peek returns -1 only at the end of the stream, so every line is read, blank
                    ' ones included.
                    While reader.Peek >= 0           'Read In Lines Of Text
                        'Reset Bound To Accomadate New Entry
                        ReDim Preserve strLines(intCount)
                        'Write Out To List
                        strLines(intCount) = reader.ReadLine
                        ' The counter is a Short. A file longer than 32767 lines overflows here,
                        ' the error is shown, and the lines read so far are returned.
                        intCount += 1S
                    End While
                Catch ex As Exception
                    'Error Occurred
                    MessageBox.Show(ex.Message, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Finally
                    'Close The Stream Readers
                    reader.Close()
                End Try
                'Return Array List
                Return strLines
            End If
        End Get
    End Property

#End Region

#Region " GetMismatchCount() "

    ''' <summary>
    ''' Returns Number Of Items Not Found In The Saved List
    ''' </summary>
    ''' <returns>Number As Int16</returns>
    ''' <remarks></remarks>
    ''' <history>10.1</history>
    Public Function GetMismatchCount() As Short
        ' Total since construction. See _mismatchCount for when it grows.
        Return Me._mismatchCount
    End Function

#End Region

End Class
