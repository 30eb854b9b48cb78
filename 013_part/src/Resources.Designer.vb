Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource module, for looking up the project's own Resources.resx.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property AppIcon() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("AppIcon", resourceCulture), Global.System.Drawing.Icon)
            End Get
        End Property
        Friend ReadOnly Property Reg_Uninstall As String = ResourceManager.GetString("Reg_Uninstall", resourceCulture)
        Friend ReadOnly Property Reg_DisplayName As String = ResourceManager.GetString("Reg_DisplayName", resourceCulture)
        Friend ReadOnly Property Reg_DisplayIcon As String = ResourceManager.GetString("Reg_DisplayIcon", resourceCulture)
        Friend ReadOnly Property Reg_DefaultIcon As String = ResourceManager.GetString("Reg_DefaultIcon", resourceCulture)
        Friend ReadOnly Property Reg_UninstallString As String = ResourceManager.GetString("Reg_UninstallString", resourceCulture)
        Friend ReadOnly Property Reg_UninstallStringCaption As String = ResourceManager.GetString("Reg_UninstallStringCaption", resourceCulture)
        Friend ReadOnly Property Reg_UninstallCommand As String = ResourceManager.GetString("Reg_UninstallCommand", resourceCulture)
        Friend ReadOnly Property Reg_QuietUninstallString As String = ResourceManager.GetString("Reg_QuietUninstallString", resourceCulture)
        Friend ReadOnly Property Reg_NoModify As String = ResourceManager.GetString("Reg_NoModify", resourceCulture)
        Friend ReadOnly Property Reg_Installed As String = ResourceManager.GetString("Reg_Installed", resourceCulture)
        Friend ReadOnly Property Reg_Registered As String = ResourceManager.GetString("Reg_Registered", resourceCulture)
        Friend ReadOnly Property Reg_NotRegistered As String = ResourceManager.GetString("Reg_NotRegistered", resourceCulture)
        Friend ReadOnly Property Reg_InstallLocation As String = ResourceManager.GetString("Reg_InstallLocation", resourceCulture)
        Friend ReadOnly Property Reg_InstallLocation_UnInstall As String = ResourceManager.GetString("Reg_InstallLocation_UnInstall", resourceCulture)
        Friend ReadOnly Property Reg_InstallSource As String = ResourceManager.GetString("Reg_InstallSource", resourceCulture)
        Friend ReadOnly Property Reg_InstallDate As String = ResourceManager.GetString("Reg_InstallDate", resourceCulture)
        Friend ReadOnly Property Reg_EstimatedSize As String = ResourceManager.GetString("Reg_EstimatedSize", resourceCulture)
        Friend ReadOnly Property Reg_Publisher As String = ResourceManager.GetString("Reg_Publisher", resourceCulture)
        Friend ReadOnly Property Reg_HelpLink As String = ResourceManager.GetString("Reg_HelpLink", resourceCulture)
        Friend ReadOnly Property Reg_URLInfoAbout As String = ResourceManager.GetString("Reg_URLInfoAbout", resourceCulture)
        Friend ReadOnly Property Reg_Version As String = ResourceManager.GetString("Reg_Version", resourceCulture)
        Friend ReadOnly Property Reg_Comments As String = ResourceManager.GetString("Reg_Comments", resourceCulture)
        Friend ReadOnly Property Reg_UninstallName As String = ResourceManager.GetString("Reg_UninstallName", resourceCulture)
        Friend ReadOnly Property Reg_ApplicationSearch As String = ResourceManager.GetString("Reg_ApplicationSearch", resourceCulture)
        Friend ReadOnly Property Reg_UninstallSearch As String = ResourceManager.GetString("Reg_UninstallSearch", resourceCulture)
        Friend ReadOnly Property Reg_App_Paths As String = ResourceManager.GetString("Reg_App_Paths", resourceCulture)
        Friend ReadOnly Property Reg_Path As String = ResourceManager.GetString("Reg_Path", resourceCulture)
        Friend ReadOnly Property Reg_Settings As String = ResourceManager.GetString("Reg_Settings", resourceCulture)
        Friend ReadOnly Property Reg_Portable As String = ResourceManager.GetString("Reg_Portable", resourceCulture)
        Friend ReadOnly Property Obselete_ExtraStartService As String = ResourceManager.GetString("Obselete_ExtraStartService", resourceCulture)
        Friend ReadOnly Property Common_WinDir As String = ResourceManager.GetString("Common_WinDir", resourceCulture)
        Friend ReadOnly Property Common_SystemRoot As String = ResourceManager.GetString("Common_SystemRoot", resourceCulture)
        Friend ReadOnly Property Common_Komma As String = ResourceManager.GetString("Common_Komma", resourceCulture)
        Friend ReadOnly Property Common_DateSeparator As String = ResourceManager.GetString("Common_DateSeparator", resourceCulture)
        Friend ReadOnly Property Common_Format As String = ResourceManager.GetString("Common_Format", resourceCulture)
        Friend ReadOnly Property Common_Nothing As String = ResourceManager.GetString("Common_Nothing", resourceCulture)
        Friend ReadOnly Property Common_OptionFile As String = ResourceManager.GetString("Common_OptionFile", resourceCulture)
        Friend ReadOnly Property Common_MsgboxTitleInformation As String = ResourceManager.GetString("Common_MsgboxTitleInformation", resourceCulture)
        Friend ReadOnly Property Common_ProgramFilter As String = ResourceManager.GetString("Common_ProgramFilter", resourceCulture)
        Friend ReadOnly Property Common_Lnk As String = ResourceManager.GetString("Common_Lnk", resourceCulture)
        Friend ReadOnly Property Common_C_Users As String = ResourceManager.GetString("Common_C_Users", resourceCulture)
        Friend ReadOnly Property Common_AnyUser As String = ResourceManager.GetString("Common_AnyUser", resourceCulture)
        Friend ReadOnly Property Common_AnyUserFolder As String = ResourceManager.GetString("Common_AnyUserFolder", resourceCulture)
        Friend ReadOnly Property Common_EXE_Ext As String = ResourceManager.GetString("Common_EXE_Ext", resourceCulture)
        Friend ReadOnly Property Common_ExcludedName1 As String = ResourceManager.GetString("Common_ExcludedName1", resourceCulture)
        Friend ReadOnly Property Common_ExcludedName2 As String = ResourceManager.GetString("Common_ExcludedName2", resourceCulture)
        Friend ReadOnly Property Common_ExcludedName3 As String = ResourceManager.GetString("Common_ExcludedName3", resourceCulture)
        Friend ReadOnly Property Common_ExcludedName4 As String = ResourceManager.GetString("Common_ExcludedName4", resourceCulture)
        Friend ReadOnly Property Common_ExcludedName5 As String = ResourceManager.GetString("Common_ExcludedName5", resourceCulture)
        Friend ReadOnly Property Common_ExcludedName6 As String = ResourceManager.GetString("Common_ExcludedName6", resourceCulture)
        Friend ReadOnly Property Common_ExcludedName7 As String = ResourceManager.GetString("Common_ExcludedName7", resourceCulture)

    End Module
End Namespace
