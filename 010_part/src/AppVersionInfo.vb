Public NotInheritable Class AppVersionInfo

    Private Shared _versionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetEntryAssembly().Location)

End Class
