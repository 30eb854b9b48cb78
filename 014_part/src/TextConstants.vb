' Holds the startup manager's shared text as module-level fields: seven strings fetched through
' StringLookup, the location labels, the registry subkeys with their " (Disabled)" twins, file
' patterns and names, and SpecialFolderPath. strStartMenuPath and strText are ReadOnly rather than
' Const because the directory separator is read at run time. Each begins with that separator so it
' can be appended straight onto a folder string, for example a Start Menu folder followed by
' \Programs\Startup (Disabled) on Windows.
Imports System.Management
Imports Microsoft.Win32

Friend Module TextConstants

    ''' <summary>
    ''' Each TextValue is fetched once through StringLookup when the module is first used, and later
    ''' code reads the stored string.
    ''' </summary>
    Public TextValue1 As String = StringLookup.GetString(604365378)
    Public TextValue2 As String = StringLookup.GetString(604365353)
    Public TextValue3 As String = StringLookup.GetString(604365545)
    Public TextValue4 As String = StringLookup.GetString(604365489)
    Public TextValue5 As String = StringLookup.GetString(604365692)
    Public TextValue6 As String = StringLookup.GetString(604365656)
    Public TextValue7 As String = StringLookup.GetString(604365617)
    Public EmptyText As String = String.Empty

    ' Startup locations: each name is the text that StartupManager writes into the location column
    ' (strRegistry or strFilename followed by the location's suffix) and matches in GetStartupLocation.
    Public Const strRegistry As String = "Registry"
    ''' <summary>
    ''' The trailing space in strFilename separates it from the folder name, while each registry
    ''' suffix below carries its own leading space, so both kinds join into single-spaced labels.
    ''' </summary>
    Public Const strFilename As String = "Folder "
    Public Const strRunRegistry As String = " HKLM Run"
    Public Const strRunOnceRegistry As String = " HKLM RunOnce"
    Public Const strServiceRegistry As String = " HKLM RunServices"
    Public Const strQuickLaunchRegistry As String = " HKLM RunServicesOnce"
    Public Const strCurrentVersionRegistry As String = " HKLM Policies"
    Public Const strShellStartUpRegistry As String = " HKLM Windows"
    Public Const strCurrentUserRunRegistry As String = " HKCU Run"
    Public Const strRunOnceCurrentUserRegistry As String = " HKCU RunOnce"
    Public Const strServicesCurrentUserRegistry As String = " HKCU RunServices"
    Public Const strQuickLaunchCurrentUserRegistry As String = " HKCU RunServicesOnce"
    Public Const strCurrentUserRegistry As String = " HKCU Policies"
    Public Const strShellStartUpCurrentUserRegistry As String = " HKCU Windows"
    Public Const strCommonUserName As String = "All Users"
    Public Const strStartMenuComponent As String = "Current User"
    ''' <summary>
    ''' Both parts are Const, so each combined label is too. For example, strRun is "Registry" &amp;
    ''' " HKLM Run", giving "Registry HKLM Run", and strRunOnceCurrentUser gives "Registry HKCU
    ''' RunOnce".
    ''' </summary>
    Public Const strRun As String = strRegistry & strRunRegistry
    Public Const strRunOnce As String = strRegistry & strRunOnceRegistry
    Public Const strServices As String = strRegistry & strServiceRegistry
    Public Const strQuickLaunch As String = strRegistry & strQuickLaunchRegistry
    Public Const strUserStartup As String = strRegistry & strCurrentVersionRegistry
    Public Const strShellStartUpLocation As String = strRegistry & strShellStartUpRegistry
    Public Const strRunCurrentUser As String = strRegistry & strCurrentUserRunRegistry
    Public Const strRunOnceCurrentUser As String = strRegistry & strRunOnceCurrentUserRegistry
    Public Const strServiceCurrentUser As String = strRegistry & strServicesCurrentUserRegistry
    Public Const strQuickLaunchCurrentUser As String = strRegistry & strQuickLaunchCurrentUserRegistry
    Public Const strSecondaryUserStartup As String = strRegistry & strCurrentUserRegistry
    Public Const strShellStartUpLocationCurrentUser As String = strRegistry & strShellStartUpCurrentUserRegistry
    Public Const strCurrentUserStartup As String = strFilename & strCommonUserName
    Public Const strAllUsersStartup As String = strFilename & strStartMenuComponent

    ' Registry keys of the locations (under HKLM and HKCU alike) and their disabled twins.
    Public Const strRunPath As String = "Software\Microsoft\Windows\CurrentVersion\Run"
    ''' <summary>
    ''' Each disabled twin is its key path plus " (Disabled)", for example
    ''' "Software\Microsoft\Windows\CurrentVersion\Run (Disabled)". This makes the twin a sibling
    ''' key under the same parent, with a name that differs only by that suffix.
    ''' </summary>
    Public Const strRunDisabled As String = strRunPath & " (Disabled)"
    Public Const strRunOncePath As String = "Software\Microsoft\Windows\CurrentVersion\RunOnce"
    Public Const strRunOnceDisable As String = strRunOncePath & " (Disabled)"
    Public Const strServicesPath As String = "Software\Microsoft\Windows\CurrentVersion\RunServices"
    Public Const strServicesDisable As String = strServicesPath & " (Disabled)"
    Public Const strQuickLaunchPath As String = "Software\Microsoft\Windows\CurrentVersion\RunServicesOnce"
    Public Const strQuickLaunchDisable As String = strQuickLaunchPath & " (Disabled)"
    ''' <summary>
    ''' This path goes deeper than the others, ending in Policies\Explorer\Run, so its twin lies
    ''' under Policies\Explorer rather than beside the other Run keys.
    ''' </summary>
    Public Const strCurrentVersionPath As String = "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer\Run"
    Public Const strCurrentVersionDisable As String = strCurrentVersionPath & " (Disabled)"
    Public Const strKeyShellStartUp As String = "Software\Microsoft\Windows NT\CurrentVersion\Windows"
    Public Const strKeyShellStartUpDisabled As String = strKeyShellStartUp & " (Disabled)"
    ' The two values of strKeyShellStartUp that start programs (compared lowercased).
    Public Const strRunOnceShellStartUp As String = "run"
    Public Const strRunOnceDisabledShellStartUp As String = "load"

    ' Disabled folder entries lie in this folder under the Start Menu.
    Public ReadOnly strStartMenuPath As String = IO.Path.DirectorySeparatorChar & "Programs" & IO.Path.DirectorySeparatorChar & "Startup (Disabled)"
    ''' <summary>
    ''' "*.*" matches every file name, while "*.lnk" matches only shortcuts, .lnk being the shell's
    ''' shortcut extension.
    ''' </summary>
    Public Const strWildCard As String = "*.*"
    Public Const strShortCutWildCard As String = "*.lnk"
    Public Const strFileExtensionShortcut As String = ".lnk"
    ''' <summary>
    ''' desktop.ini is the hidden settings file that Windows keeps in shell folders such as Startup,
    ''' and it is not a program.
    ''' </summary>
    Public Const strExcludedStartupFile As String = "desktop.ini"
    Public Const strDebugModuleDelete As String = "DeleteValue"
    Public Const strPresent As String = "Yes"
    Public Const strMissing As String = "No"
    ' The saved startup list, beside the program.
    Public ReadOnly strText As String = IO.Path.DirectorySeparatorChar & "StartupList.txt"
    Public Const strBackupFailed As String = "Backup failed"

    ''' <summary>
    ''' Mono answers "" for the Startup and Start Menu folders: they then lie under the user's home,
    ''' laid out as on Windows ("Start Menu", and "Start Menu/Programs/Startup").
    ''' </summary>
    Public Function SpecialFolderPath(ByVal folder As Environment.SpecialFolder) As String
        ' Environment.GetFolderPath returns an empty string rather than throwing when a folder is
        ' unknown, so the emptiness test is what triggers the fallback.
        Dim result As String = Environment.GetFolderPath(folder)
        If result <> String.Empty Then Return result
        ' For example, with the home folder at H, any folder that came back empty maps to H/Start
        ' Menu, and only Startup goes on to H/Start Menu/Programs/Startup. Path.Combine inserts
        ' the platform's separator between the parts.
        result = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Start Menu")
        If folder = Environment.SpecialFolder.Startup Then result = IO.Path.Combine(result, "Programs", "Startup")
        Return result
    End Function

End Module
