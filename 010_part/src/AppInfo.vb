Public NotInheritable Class AppInfo

	''' <summary>
	''' Read once, on first use of the class; every getter returns values from this single snapshot.
	''' </summary>
	Private Shared VerInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetEntryAssembly.Location)

	' Held for the whole run, so the lock is not freed when the garbage collector runs.
	Private Shared Mutex As Threading.Mutex

	Public Shared Function GetCompanyName() As String
		Return VerInfo.CompanyName
	End Function

	Public Shared Function GetProductName() As String
		Return VerInfo.ProductName
	End Function

	Public Shared Function GetFileMajorPart() As Integer
		Return VerInfo.FileMajorPart
	End Function

	Public Shared Function GetFileMinorPart() As Integer
		Return VerInfo.FileMinorPart
	End Function

	' Setup Mutex (single instance app)
	Public Shared Function GetProcessName() As String
		Return System.Diagnostics.Process.GetCurrentProcess.ProcessName
	End Function

	Public Shared Function IsOnlyInstance() As Boolean
		Dim CreatedNew As Boolean
		' The lock name comes from the process name, so a copy started from a renamed executable
		' gets its own lock.
		Mutex = New Threading.Mutex(False, Chr(35) + GetProcessName(), CreatedNew)

		If CreatedNew Then
			Return True
		Else
			Return False
		End If
	End Function
End Class
