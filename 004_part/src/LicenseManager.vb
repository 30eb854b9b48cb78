Imports Microsoft.Win32

''' <summary>
''' Derives short codes from strings and keeps activation and trial data under the HKLM subkey named
''' by Program._lookupText1. The four DeriveKey functions differ only in the offset added to each
''' character code.
''' </summary>
Public NotInheritable Class LicenseManager

    ''' <summary>
    ''' Every derived code is built from characters of this alphabet. Routine sets how many
    ''' characters a code has, and it must stay at most 12, the normalized input length.
    ''' </summary>
    Private Shared CharKey As String = ResourceStrings.GetString(450603873)
    Private Shared Routine As Integer = 12

    ''' <summary>
    ''' Normalizes t to exactly 12 characters, truncating a longer input or repeating a shorter one
    ''' cyclically: "abcde" becomes "abcdeabcdeab". A running sum of each character code plus 11,
    ''' reduced below CharKey.Length, then picks each output character, so every output character
    ''' depends on all earlier ones. An empty t throws at t(f).
    ''' </summary>
    Public Shared Function DeriveKeyA(ByVal t As String) As String
        Dim op As String = String.Empty
        If t.Length <> 12 Then
            If t.Length > 12 Then
                op = t.Remove(12)
            Else
                Dim f As Int32 = 0
                Do While op.Length <> 12
                    op &= t(f)
                    f += 1
                    If f = t.Length Then f = 0
                Loop
            End If
        Else
            op = t
        End If
        Dim xq As String = String.Empty
        Dim tn As Int32 = 0
        For z As Int32 = 0 To Routine - 1
            tn += AscW(op.Chars(z)) + 11
            ' Repeated subtraction is the remainder by CharKey.Length, since tn is never negative.
            ' For example, with a 36-character alphabet, 'A' gives 65 + 11 = 76, which reduces to
            ' 4.
            Do While tn >= CharKey.Length
                tn -= CharKey.Length
            Loop
            xq &= CharKey(tn)
        Next
        Return xq
    End Function

    ''' <summary>
    ''' Same algorithm as DeriveKeyA with an offset of 23.
    ''' </summary>
    Public Shared Function DeriveKeyB(ByVal t As String) As String
        Dim op As String = String.Empty
        If t.Length <> 12 Then
            If t.Length > 12 Then
                op = t.Remove(12)
            Else
                Dim f As Int32 = 0
                Do While op.Length <> 12
                    op &= t(f)
                    f += 1
                    If f = t.Length Then f = 0
                Loop
            End If
        Else
            op = t
        End If
        Dim xq As String = String.Empty
        Dim tn As Int32 = 0
        For z As Int32 = 0 To Routine - 1
            tn += AscW(op.Chars(z)) + 23
            Do While tn >= CharKey.Length
                tn -= CharKey.Length
            Loop
            xq &= CharKey(tn)
        Next
        Return xq
    End Function

    ''' <summary>
    ''' Same algorithm with an offset of 24. This is the variant IsActivated and MatchesHash check
    ''' against.
    ''' </summary>
    Public Shared Function DeriveKeyC(ByVal t As String) As String
        Dim op As String = String.Empty
        If t.Length <> 12 Then
            If t.Length > 12 Then
                op = t.Remove(12)
            Else
                Dim f As Int32 = 0
                Do While op.Length <> 12
                    op &= t(f)
                    f += 1
                    If f = t.Length Then f = 0
                Loop
            End If
        Else
            op = t
        End If
        Dim xq As String = String.Empty
        Dim tn As Int32 = 0
        For z As Int32 = 0 To Routine - 1
            tn += AscW(op.Chars(z)) + 24
            Do While tn >= CharKey.Length
                tn -= CharKey.Length
            Loop
            xq &= CharKey(tn)
        Next
        Return xq
    End Function

    ''' <summary>
    ''' Same algorithm with an offset of 25, used only by MatchesAltHash.
    ''' </summary>
    Public Shared Function DeriveKeyD(ByVal t As String) As String
        Dim op As String = String.Empty
        If t.Length <> 12 Then
            If t.Length > 12 Then
                op = t.Remove(12)
            Else
                Dim f As Int32 = 0
                Do While op.Length <> 12
                    op &= t(f)
                    f += 1
                    If f = t.Length Then f = 0
                Loop
            End If
        Else
            op = t
        End If
        Dim xq As String = String.Empty
        Dim tn As Int32 = 0
        For z As Int32 = 0 To Routine - 1
            tn += AscW(op.Chars(z)) + 25
            Do While tn >= CharKey.Length
                tn -= CharKey.Length
            Loop
            xq &= CharKey(tn)
        Next
        Return xq
    End Function


    ' Registry Part
    Public Shared Function IsActivated() As Boolean
        ' Returns False when the key is missing and True when the flag value exists, whatever its
        ' contents. Otherwise it compares DeriveKeyC of the stored key value with the stored code,
        ' ignoring case. A missing value makes ToString throw, and the Catch turns that into
        ' False.
        Try
            Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
            Dim key1 As RegistryKey = key.OpenSubKey(Program._lookupText1)
            Dim realPass As String
            Dim carry As String
            If key1 Is Nothing Then Return False
            If key1.GetValue(ResourceStrings.GetString(450603830)) IsNot Nothing Then
                Return True
            End If

            realPass = key1.GetValue(ResourceStrings.GetString(450603790)).ToString()
            carry = key1.GetValue(ResourceStrings.GetString(450603807)).ToString().ToUpper()

            Return DeriveKeyC(realPass).ToUpper() = carry.ToUpper()
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Both sides are upper-cased, so the comparison ignores case.
    ''' </summary>
    Public Shared Function MatchesHash(ByVal t As String, ByVal t1 As String) As Boolean
        Return (DeriveKeyC(t).ToUpper() = t1.ToUpper())
    End Function
    ''' <summary>
    ''' Accepts t1 when it matches either the A or the B derivation of t.
    ''' </summary>
    Public Shared Function MatchesEitherHash(ByVal t As String, ByVal t1 As String) As Boolean
        Dim f As Boolean = (DeriveKeyA(t).ToUpper() = t1.ToUpper())
        If f = True Then Return True
        If (DeriveKeyB(t).ToUpper() = t1.ToUpper()) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function MatchesAltHash(ByVal t As String, ByVal t1 As String) As Boolean
        Return (DeriveKeyD(t).ToUpper() = t1.ToUpper())
    End Function


    ''' <summary>
    ''' Returns the same stored value that IsActivated feeds into DeriveKeyC, or an empty string
    ''' when the key or the value is missing.
    ''' </summary>
    Public Shared Function ReadStoredKey() As String
        Try
            Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
            Dim key1 As RegistryKey = key.OpenSubKey(Program._lookupText1)
            If key1 Is Nothing Then Return String.Empty

            Return key1.GetValue(ResourceStrings.GetString(450603790)).ToString()
        Catch
            Return String.Empty
        End Try
    End Function


    ''' <summary>
    ''' Writes the pair that IsActivated later compares, creating the key if needed. Any failure,
    ''' such as lacking write access to HKLM, is ignored.
    ''' </summary>
    Public Shared Sub SaveActivation(ByVal realPass As String, ByVal carry As String)
        Try
            Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
            Dim key1 As RegistryKey = key.CreateSubKey(Program._lookupText1)

            key1.SetValue(ResourceStrings.GetString(450603790), realPass)
            key1.SetValue(ResourceStrings.GetString(450603807), carry)
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Once this value exists, IsActivated returns True without checking any code.
    ''' </summary>
    Public Shared Sub SetActivationFlag()
        Try
            Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
            Dim key1 As RegistryKey = key.CreateSubKey(Program._lookupText1)
            key1.SetValue(ResourceStrings.GetString(450603830), True)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the whole key, including the trial start time, so the next GetRemainingTrialDays
    ''' call starts a new count and returns 14.
    ''' </summary>
    Public Shared Sub ClearActivation()
        Try
            Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
            key.DeleteSubKeyTree(Program._lookupText1)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The first call stores the current time as a file time and returns 14. Later calls round the
    ''' days elapsed up and subtract them from 15: after 3.2 days, 15 - 4 = 11, and after half a day
    ''' the result is again 14. Results of zero or less, and any parse failure, give 0.
    ''' </summary>
    Public Shared Function GetRemainingTrialDays() As Int32
        Try
            Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
            Dim key1 As RegistryKey = key.CreateSubKey(Program._lookupText1)
            Dim m As Long
            Dim vm = key1.GetValue(ResourceStrings.GetString(450603881))
            If vm Is Nothing Then ' for the first time, use so
                key1.SetValue(ResourceStrings.GetString(450603881), DateTime.Now.ToFileTime())
                Return 14
            Else
                m = Long.Parse(key1.GetValue(ResourceStrings.GetString(450603881)).ToString())
                Dim m1 As DateTime = DateTime.FromFileTime(m)
                Dim Different = DateTime.Now - m1
                Dim Do2 = Math.Ceiling(Different.TotalDays)
                Dim Do3 = 15 - Do2
                If Do3 <= 0 Then
                    Return 0
                Else
                    Return CType(Do3, Int32)
                End If
            End If
        Catch
            Return 0
        End Try
    End Function

End Class
