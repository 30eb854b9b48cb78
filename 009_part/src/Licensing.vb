Imports Microsoft.Win32

''' <summary>The registration flag and the launch count of this program, kept in the registry.</summary>
Friend Module Licensing
    Friend Const KeyPath As String = "Software\009_part"

    ''' <summary>True only when the registration flag is stored; this program never stores it.</summary>
    Public Function IsRegistered() As Boolean
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyPath)
            Return key IsNot Nothing AndAlso CInt(key.GetValue("Registered", 0)) = 1
        End Using
    End Function

    ''' <summary>Returns the number of earlier starts and counts this one.</summary>
    Public Function GetLaunchCount() As Integer
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyPath)
            Dim count As Integer = CInt(key.GetValue("LaunchCount", 0))
            key.SetValue("LaunchCount", count + 1)
            Return count
        End Using
    End Function
End Module

''' <summary>Where the program is bought; the address is not known, so it is blank.</summary>
Friend NotInheritable Class ProgramLocator
    Public Shared ReadOnly Property Address As String
        Get
            Return String.Empty
        End Get
    End Property
End Class

Friend Module AppText
    Public Function GetTitle() As String
        Return Application.ProductName
    End Function
End Module

''' <summary>The program's art is not shipped: every icon is the blank placeholder.</summary>
Friend Module Icons
    Private Function Blank() As Icon
        Return New Icon(GetType(Icons).Assembly.GetManifestResourceStream("blank.ico"))
    End Function

    Public Function AppIcon() As Icon
        Return Blank()
    End Function
    Public Function BackupIcon() As Icon
        Return Blank()
    End Function
    Public Function RestoreIcon() As Icon
        Return Blank()
    End Function
    Public Function ExitIcon() As Icon
        Return Blank()
    End Function
    Public Function SearchIcon() As Icon
        Return Blank()
    End Function
    Public Function FixIcon() As Icon
        Return Blank()
    End Function
    Public Function CheckIcon() As Icon
        Return Blank()
    End Function
    Public Function UncheckIcon() As Icon
        Return Blank()
    End Function
    Public Function DocumentIcon() As Icon
        Return Blank()
    End Function
    Public Function ToolIcon() As Icon
        Return Blank()
    End Function
    Public Function AboutIcon() As Icon
        Return Blank()
    End Function
End Module
