Imports System.Security.Principal

''' <summary>
''' Window titles of the main window (GetTitle) and of the bulk folder cleaner (GetMassUninstallTitle).
''' </summary>
Public NotInheritable Class AppTitles
    Public Shared Function GetTitle() As String
        Return "Uninstaller"
    End Function

    Public Shared Function GetMassUninstallTitle() As String
        Return "Uninstaller - Mass Uninstall"
    End Function
End Class

''' <summary>
''' The program's icons; every one is the blank placeholder icon of Resources.resx.
''' </summary>
Public NotInheritable Class AppIcons
    Public Shared Function GetMainIcon() As Icon
        Return My.Resources.AppIcon
    End Function

    Public Shared Function GetMassUninstallIcon() As Icon
        Return GetMainIcon()
    End Function

    Public Shared Function GetUninstallIcon() As Icon
        Return GetMainIcon()
    End Function

    Public Shared Function GetRefreshIcon() As Icon
        Return GetMainIcon()
    End Function

    Public Shared Function GetBackupIcon() As Icon
        Return GetMainIcon()
    End Function

    Public Shared Function GetRestoreIcon() As Icon
        Return GetMainIcon()
    End Function

    Public Shared Function GetOptionsIcon() As Icon
        Return GetMainIcon()
    End Function

    Public Shared Function GetExitIcon() As Icon
        Return GetMainIcon()
    End Function

    Public Shared Function GetSmallDefaultImage() As Icon
        Return GetMainIcon()
    End Function

    Public Shared Function GetLargeDefaultImage() As Icon
        Return GetMainIcon()
    End Function
End Class

Public NotInheritable Class AppState
    ''' <summary>
    ''' True when the current user is in the Administrators role (root under Mono).
    ''' </summary>
    Public Shared Function IsAdministrator() As Boolean
        Try
            Return New WindowsPrincipal(WindowsIdentity.GetCurrent()).IsInRole(WindowsBuiltInRole.Administrator)
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The token's elevation type; no token elevation can be read here, so 0 (not elevated).
    ''' </summary>
    Public Shared Function GetElevationState() As Integer
        Return 0
    End Function
End Class

Public NotInheritable Class DefaultUrls
    ''' <summary>
    ''' What is started to run the program again with administrator rights.
    ''' </summary>
    Public Shared ReadOnly Property UacLauncher() As String
        Get
            Return Application.ExecutablePath
        End Get
    End Property
End Class
