Imports Microsoft.Win32

''' <summary>
''' Derives license codes from a user name and keeps registration and trial state under a subkey of
''' HKEY_LOCAL_MACHINE. Each MakeKeyCode variant cuts or repeats its input to 12 characters and maps
''' it, through a running sum, onto a decoded alphabet; the four variants differ only in the offset
''' added per character (11, 23, 24 or 25). IsActivated, IsKeyValid and SaveRegistration agree on
''' variant C, while IsAnyKeyValid accepts A or B and IsKeyValidByAltMethod uses D. The registry
''' methods catch every exception and fall back to False, an empty string, 0 or no action.
''' </summary>
Public NotInheritable Class RegistrationManager

    ''' <summary>
    ''' Alphabet for the codes, decoded by StringDecoder.pr; each code character is taken from this
    ''' string by index.
    ''' </summary>
    Private Shared DEFAULTKeyString As String = StringDecoder.pr(-434028276)
    ''' <summary>
    ''' Every code is exactly this long, because each input is first cut or repeated to this length.
    ''' </summary>
    Private Shared DEFAULTKeyLenght As Integer = 12

    ''' <summary>
    ''' Cuts inputs longer than 12 characters and repeats shorter ones, so "abcde" becomes
    ''' "abcdeabcdeab"; an empty str throws IndexOutOfRange at str(0), and Nothing throws at
    ''' str.Length.
    ''' </summary>
    Public Shared Function MakeKeyCodeA(ByVal str As String) As String
        Dim key As String = String.Empty
        If str.Length <> DEFAULTKeyLenght Then
            If str.Length > DEFAULTKeyLenght Then
                key = str.Remove(DEFAULTKeyLenght)
            Else
                Dim db As Integer = 0
                While key.Length <> DEFAULTKeyLenght
                    key = String.Concat(key, str(db))
                    db += 1
                    If db = str.Length Then db = 0
                End While
            End If
        Else
            key = str
        End If
        Dim retval As String = String.Empty
        Dim d As Integer = 0
        ' d is never reset, so each character adds its code plus 11 to the previous index, e.g.
        ' "a" (97) adds 108, and every output character depends on all the input characters before
        ' it.
        For n As Integer = 0 To DEFAULTKeyLenght - 1
            d = d + (AscW(key(n)) + 11)
            ' Repeated subtraction works as a modulo here, since d is never negative, and keeps
            ' the index inside the alphabet.
            Do Until (d < DEFAULTKeyString.Length)
                d = d - DEFAULTKeyString.Length
            Loop
            retval = String.Concat(retval, DEFAULTKeyString(d))
        Next
        Return retval
    End Function

    ''' <summary>
    ''' Same steps as MakeKeyCodeA, but with 23 added per character, so the same input gives a
    ''' different code.
    ''' </summary>
    Public Shared Function MakeKeyCodeB(ByVal str As String) As String
        Dim key As String = String.Empty
        If str.Length <> DEFAULTKeyLenght Then
            If str.Length > DEFAULTKeyLenght Then
                key = str.Remove(DEFAULTKeyLenght)
            Else
                Dim db As Integer = 0
                While key.Length <> DEFAULTKeyLenght
                    key = String.Concat(key, str(db))
                    db += 1
                    If db = str.Length Then db = 0
                End While
            End If
        Else
            key = str
        End If
        Dim retval As String = String.Empty
        Dim d As Integer = 0
        For n As Integer = 0 To DEFAULTKeyLenght - 1
            d = d + (AscW(key(n)) + 23)
            Do Until (d < DEFAULTKeyString.Length)
                d = d - DEFAULTKeyString.Length
            Loop
            retval = String.Concat(retval, DEFAULTKeyString(d))
        Next
        Return retval
    End Function

    ''' <summary>
    ''' Variant with 24 added per character; this is the one that IsActivated and IsKeyValid compare
    ''' against.
    ''' </summary>
    Public Shared Function MakeKeyCodeC(ByVal str As String) As String
        Dim key As String = String.Empty
        If str.Length <> DEFAULTKeyLenght Then
            If str.Length > DEFAULTKeyLenght Then
                key = str.Remove(DEFAULTKeyLenght)
            Else
                Dim db As Integer = 0
                While key.Length <> DEFAULTKeyLenght
                    key = String.Concat(key, str(db))
                    db += 1
                    If db = str.Length Then db = 0
                End While
            End If
        Else
            key = str
        End If
        Dim retval As String = String.Empty
        Dim d As Integer = 0
        For n As Integer = 0 To DEFAULTKeyLenght - 1
            d = d + (AscW(key(n)) + 24)
            Do Until (d < DEFAULTKeyString.Length)
                d = d - DEFAULTKeyString.Length
            Loop
            retval = String.Concat(retval, DEFAULTKeyString(d))
        Next
        Return retval
    End Function

    ''' <summary>
    ''' Variant with 25 added per character, used only by IsKeyValidByAltMethod.
    ''' </summary>
    Public Shared Function MakeKeyCodeD(ByVal str As String) As String
        Dim key As String = String.Empty
        If str.Length <> DEFAULTKeyLenght Then
            If str.Length > DEFAULTKeyLenght Then
                key = str.Remove(DEFAULTKeyLenght)
            Else
                Dim db As Integer = 0
                While key.Length <> DEFAULTKeyLenght
                    key = String.Concat(key, str(db))
                    db += 1
                    If db = str.Length Then db = 0
                End While
            End If
        Else
            key = str
        End If
        Dim retval As String = String.Empty
        Dim d As Integer = 0
        For n As Integer = 0 To DEFAULTKeyLenght - 1
            d = d + (AscW(key(n)) + 25)
            Do Until (d < DEFAULTKeyString.Length)
                d = d - DEFAULTKeyString.Length
            Loop
            retval = String.Concat(retval, DEFAULTKeyString(d))
        Next
        Return retval
    End Function

    ''' <summary>
    ''' Returns True at once if the decoded marker value exists; otherwise compares the stored
    ''' password with MakeKeyCodeC of the stored user name, ignoring case. A missing subkey gives
    ''' False, and a missing user or password value makes ToString throw, which the Catch also turns
    ''' into False.
    ''' </summary>
    Public Shared Function IsActivated() As Boolean
        Try
            Dim Registro As RegistryKey = Registry.LocalMachine
            Dim Registro2 As RegistryKey = Registro.OpenSubKey(AppConstants._registrySubKey)
            If Registro2 Is Nothing Then
                Return False
            Else
                If Registro2.GetValue(StringDecoder.pr(-434028077)) IsNot Nothing Then
                    Return True
                End If
                Dim username As String = Registro2.GetValue(StringDecoder.pr(-434028053)).ToString
                Dim password As String = Registro2.GetValue(StringDecoder.pr(-434028038)).ToString.ToUpper
                Return MakeKeyCodeC(username).ToUpper = password.ToUpper
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Both sides are upper-cased, so a code typed in lower case still matches.
    ''' </summary>
    Public Shared Function IsKeyValid(ByVal username As String, ByVal password As String) As Boolean
        Return MakeKeyCodeC(username).ToUpper = password.ToUpper
    End Function

    ''' <summary>
    ''' Accepts a code produced by either variant A or variant B for the same Pass.
    ''' </summary>
    Public Shared Function IsAnyKeyValid(ByVal Pass As String, ByVal code As String) As Boolean
        If MakeKeyCodeA(Pass).ToUpper = code.ToUpper Then
            Return True
        End If
        If MakeKeyCodeB(Pass).ToUpper = code.ToUpper Then
            Return True
        End If
        Return False
    End Function

    Public Shared Function IsKeyValidByAltMethod(ByVal Pass As String, ByVal code As String) As Boolean
        Return MakeKeyCodeD(Pass).ToUpper = code.ToUpper
    End Function

    ''' <summary>
    ''' A missing subkey gives an empty string, and a missing user value throws at ToString, which
    ''' the Catch also turns into an empty string.
    ''' </summary>
    Public Shared Function GetRegisteredOwner() As String
        Try
            Dim Registro As RegistryKey = Registry.LocalMachine
            Dim Registro2 As RegistryKey = Registro.OpenSubKey(AppConstants._registrySubKey)
            If Registro2 Is Nothing Then
                Return String.Empty
            Else
                Return Registro2.GetValue(StringDecoder.pr(-434028053)).ToString
            End If
        Catch
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' CreateSubKey opens or creates the subkey with write access; writing under HKEY_LOCAL_MACHINE
    ''' usually needs administrator rights, and because failures are swallowed, the caller cannot
    ''' tell whether the values were stored.
    ''' </summary>
    Public Shared Sub SaveRegistration(ByVal username As String, ByVal password As String)
        Try
            Dim Registro As RegistryKey = Registry.LocalMachine
            Dim Registro2 As RegistryKey = Registro.CreateSubKey(AppConstants._registrySubKey)
            Registro2.SetValue(StringDecoder.pr(-434028053), username)
            Registro2.SetValue(StringDecoder.pr(-434028038), password)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Writes the marker value that IsActivated checks first, so from then on the stored user name
    ''' and code are no longer compared.
    ''' </summary>
    Public Shared Sub MarkAsRegistered()
        Try
            Dim Registro As RegistryKey = Registry.LocalMachine
            Dim Registro2 As RegistryKey = Registro.CreateSubKey(AppConstants._registrySubKey)
            Registro2.SetValue(StringDecoder.pr(-434028077), True)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the whole subkey, including the stored trial start time, so the next
    ''' GetTrialDaysLeft call starts a fresh count and returns 14.
    ''' </summary>
    Public Shared Sub ClearRegistration()
        Try
            Dim Registro As RegistryKey = Registry.LocalMachine
            Registro.DeleteSubKeyTree(AppConstants._registrySubKey)
        Catch
        End Try
    End Sub

    '*** Trial Expired Date Time
    Public Shared Function GetTrialDaysLeft() As Integer
        ' The first call stores the current time and returns 14. Later calls round the elapsed
        ' days up and subtract them from 15: 0.2 days gives 14, exactly 3 days gives 12, and 15 or
        ' more gives 0. A clock set back gives a negative span, e.g. -2.5 days rounds up to -2 and
        ' gives 17. A value that cannot be parsed gives 0.
        Try
            Dim Registro As RegistryKey = Registry.LocalMachine
            Dim Registro2 As RegistryKey = Registro.CreateSubKey(AppConstants._registrySubKey)
            If Registro2.GetValue(StringDecoder.pr(-434028044)) Is Nothing Then
                ' ToFileTime gives a Long of 100-nanosecond ticks, which SetValue stores as a
                ' QWORD; it is read back through ToString and Long.Parse.
                Registro2.SetValue(StringDecoder.pr(-434028044), Date.Now.ToFileTime)
                Return 14
            End If
            Dim DateFile As Long = Long.Parse(Registro2.GetValue(StringDecoder.pr(-434028044)).ToString)
            Dim DateLast As Date = Date.FromFileTime(DateFile)
            Dim DateDiff As TimeSpan = Date.Now - DateLast
            Dim DateSub As Double = Math.Ceiling(DateDiff.TotalDays)
            Dim result As Double = 15 - DateSub
            If result <= 0 Then
                Return 0
            Else
                Return CInt(Math.Truncate(result))
            End If
        Catch
            Return 0
        End Try
    End Function

End Class
