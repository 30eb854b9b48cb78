Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Windows.Forms

''' <summary>
''' Keeps per-user name, key and company values in one HKCU subkey, and adds helpers for list-view
''' icon spacing, HKCR default values and one HKLM number.
''' </summary>
Module ShellSettings
    ''' <summary>
    ''' Opened, or created, once as writable when the module is first used, and shared by every
    ''' getter and setter here.
    ''' </summary>
    Private bRegistryKey As RegistryKey = Registry.CurrentUser.CreateSubKey(ResourceStrings.GetString(450602597))

    Public Sub ClearStoredValues()
        ' Passing False makes missing values a no-op rather than an error. The company value is
        ' not cleared.
        bRegistryKey.DeleteValue(ResourceStrings.GetString(450602365), False)
        bRegistryKey.DeleteValue(ResourceStrings.GetString(450602307), False)
    End Sub

    ''' <summary>
    ''' Packs x into the low 16 bits and y into the high 16 bits of lParam for LVM_SETICONSPACING,
    ''' which is 0x1035. For x = 80 and y = 70 this gives 70 * 65536 + 80 = 4587600.
    ''' </summary>
    Public Sub SetIconSpacing( _
     ByVal this As System.Windows.Forms.ListView, _
     ByVal x As Int64, _
     ByVal y As Int64)
        Const LVM_FIRST As UInt32 = &H1000 ' List-view messages
        Const LVM_SETICONSPACING As UInt32 = LVM_FIRST + 53
        Dim lParam As Int32
        ' An x between 32768 and 65535 overflows CShort and throws. A y large enough to push the
        ' product past the Int32 range also throws.
        lParam = CType((y * 65536 + CShort(x And 65535)), Int32)
        ShellUtilities.SendMessageLong(this.Handle.ToInt32, LVM_SETICONSPACING, 0, _
                      lParam)
    End Sub


    ''' <summary>
    ''' Sets the default value of four HKCR keys. If a key is missing, OpenSubKey returns Nothing
    ''' and the next SetValue throws, so the Catch silently skips that write and all the remaining
    ''' ones.
    ''' </summary>
    Public Sub RegisterContextMenuKeys()
        Try
            Dim st As Microsoft.Win32.RegistryKey
            st = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(ResourceStrings.GetString(450602409), True)
            st.SetValue(String.Empty, ResourceStrings.GetString(450602406))

            st = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(ResourceStrings.GetString(450602406), True)
            st.SetValue(String.Empty, ResourceStrings.GetString(450602416))

            st = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(ResourceStrings.GetString(450602381), True)
            st.SetValue(String.Empty, ResourceStrings.GetString(450602475))

            st = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(ResourceStrings.GetString(450602466), True)
            st.SetValue(String.Empty, ResourceStrings.GetString(450602486))
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Returns 0 when either the key or the value is absent.
    ''' </summary>
    Public Function GetLocalMachineNumber() As Integer
        Dim temp As Microsoft.Win32.RegistryKey
        temp = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(450602435))
        If temp Is Nothing Then Return 0
        Return temp.GetValue(ResourceStrings.GetString(450602506), 0)
    End Function

    ''' <summary>
    ''' CreateSubKey creates the key when it is absent. The write requires HKLM access and is not
    ''' guarded.
    ''' </summary>
    Public Sub SetLocalMachineNumber(ByVal state As Integer)
        Dim temp As Microsoft.Win32.RegistryKey
        temp = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(ResourceStrings.GetString(450602435))
        temp.SetValue(ResourceStrings.GetString(450602506), state)
    End Sub

    ''' <summary>
    ''' Returns an empty string when the value was never set.
    ''' </summary>
    Public Function GetUserName() As String
        Return bRegistryKey.GetValue(ResourceStrings.GetString(450602365), String.Empty)
    End Function

    Public Sub SetUserName(ByVal msg As String)
        With bRegistryKey
            .SetValue(ResourceStrings.GetString(450602365), msg)
        End With
    End Sub

    Public Function GetUserKey() As String
        Return bRegistryKey.GetValue(ResourceStrings.GetString(450602307), String.Empty)
    End Function

    Public Sub SetUserKey(ByVal msg As String)
        With bRegistryKey
            .SetValue(ResourceStrings.GetString(450602307), msg)
        End With
    End Sub

    Public Function GetUserCompany() As String
        Return bRegistryKey.GetValue(ResourceStrings.GetString(450602515), String.Empty)
    End Function


    Public Sub SetUserCompany(ByVal msg As String)
        With bRegistryKey
            .SetValue(ResourceStrings.GetString(450602515), msg)
        End With
    End Sub


End Module
