' Reads company, product and version data once from the entry assembly's file version resource,
' when the class is first used. It answers the single-instance check with a named mutex whose name
' ends with the process name.
Imports System.Threading

Public NotInheritable Class AppInfo
    Private Shared _instanceMutex As Mutex

    Shared FileVersionInfo As System.Diagnostics.FileVersionInfo = _
           System.Diagnostics.FileVersionInfo.GetVersionInfo( _
           Reflection.Assembly.GetEntryAssembly.Location)

    Public Shared Function GetCompanyName() As String
        Return FileVersionInfo.CompanyName
    End Function

    Public Shared Function GetProductName() As String
        Return FileVersionInfo.ProductName
    End Function

    Public Shared Function GetMajorVersion() As Integer
        Return FileVersionInfo.FileMajorPart
    End Function

    Public Shared Function GetMinorVersion() As Integer
        Return FileVersionInfo.FileMinorPart
    End Function

    Public Shared Function GetProcessName() As String
        Return Process.GetCurrentProcess.ProcessName
    End Function

    Public Shared Function IsSingleInstance() As Boolean
        Dim namedMutex As Mutex
        Dim createdNew As Boolean
        namedMutex = New Mutex(False, "Local2531ac8a-11ea-11dc-9180-2ff255d89593" & GetProcessName(), createdNew)
        ' The mutex is kept in a shared field so it stays reachable and held while the process
        ' runs. A mutex held only in a local could be collected, letting a later copy start.
        _instanceMutex = namedMutex

        If createdNew = True Then
            Return False ' Indicates it's the only one instance.
        Else
            Return True ' Indicates there is another instance 
            ' that was started earlier.
        End If

    End Function
End Class
