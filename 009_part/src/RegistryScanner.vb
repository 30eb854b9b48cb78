' Scans fixed areas of the classes-root, local-machine and current-user registry hives for entries
' it judges broken, and reports each one without changing anything. Broken entries include values
' that name files or folders that cannot be found, keys that hold no data, and references to class
' keys that do not exist. Each public Scan method opens one or more fixed paths and enumerates
' their subkeys or values. It passes them to the shared tests IsMissingPath, CheckEmptyKeys and
' CheckEmptyValues, often through recursive walkers that visit every descendant. Findings,
' progress text and caught exceptions leave only through the three handler lists, via
' FoundErrorValue, RegistryProgressChanged and FileError. Fields such as _RegKey, _RegSubKey,
' _KeyValue and the two emptiness flags hold the item being examined and are overwritten by nested
' calls, so one instance should run one scan at a time.
Imports Microsoft.Win32
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Text
Imports System.Runtime.CompilerServices

Partial Public NotInheritable Class RegistryScanner

#Region "Constructor"
    ''' <summary>
    ''' All setup is done by the field initializers. The three handler lists start as Nothing and
    ''' the raise methods skip invoking while a list is Nothing, so a scan run before any handler is
    ''' added still runs but its findings go nowhere.
    ''' </summary>
    Sub New()

    End Sub
#End Region

#Region "Class variables"
    ''' <summary>
    ''' Multicast list built by AddFoundErrorValueHandler. FoundErrorValue reads it into a local
    ''' before the Nothing check, so a concurrent RemoveFoundErrorValueHandler cannot empty it
    ''' between the check and the call.
    ''' </summary>
    Private _FoundErrorValueHandlers As EventHandler(Of IssueFoundEventArgs)
    ''' <summary>
    ''' Handler list for progress text. RegistryProgressChanged raises it with a section string and
    ''' a status string before and during most loops.
    ''' </summary>
    Private _RegistryProgressChangedHandlers As EventHandler(Of StatusEventArgs)
    ''' <summary>
    ''' Handler list that receives each exception the scans catch, wrapped in ErrorEventArgs by
    ''' FileError.
    ''' </summary>
    Private _FileErrorHandlers As EventHandler(Of ErrorEventArgs)
    ''' <summary>
    ''' Exclusion entries that IsProtectedKey consults with a lowercased relative key path. A match
    ''' makes ScanSubKeys skip that key and its whole subtree. GetExclusions hands this field to
    ''' callers so they can fill it before scanning.
    ''' </summary>
    Private _Exclusions As New ExclusionList
    ''' <summary>
    ''' Regular expression read once from resources. IsMissingPath applies it with Regex.Match to
    ''' pull a file path out of a value. Match yields an empty string when nothing matches, and the
    ''' callers test for that after Trim.
    ''' </summary>
    Private _FilePattern As String = ResourceStrings.GetString(1497089090)
    ''' <summary>
    ''' ScanMachineKeys ANDs results into this flag through CheckSubtreeKeyEmpty. It must be True when
    ''' each top-level subkey starts, which is why it starts True and is reset after every subkey.
    ''' </summary>
    Private _SubtreeIsEmpty As Boolean = True
    ''' <summary>
    ''' Name of the subkey or value the current loop is on, also used to build report paths. Every
    ''' loop-based scan reassigns it, so two scans sharing an instance at once would mix names in
    ''' their reports.
    ''' </summary>
    Private _RegSubKey As String
    ''' <summary>
    ''' Data of the value currently being tested. FindMissingPathValues resets it to an empty string
    ''' for non-string kinds and after read failures, so the previous value's data is not tested
    ''' again.
    ''' </summary>
    Private _KeyValue As String
    ''' <summary>
    ''' Value name used only by ScanMachineValues, both for the progress text and for the companion
    ''' key path it builds.
    ''' </summary>
    Private _KeyName As String
    ''' <summary>
    ''' Stop flag for WalkUserEmptyKeys and WalkClassesRootEmptyKeys, set by CheckUserKeyEmpty and
    ''' CheckClassesRootKeyEmpty. It is assigned rather than combined, and the walkers return at the
    ''' start of an iteration whenever it is False.
    ''' </summary>
    Private _KeyIsEmpty As Boolean = True
    ''' <summary>
    ''' Key whose values the running scan is reading. Most scan methods, ScanKeyValues,
    ''' FindMissingPathValues and FindRealPathForValues replace it, so code must not rely on it
    ''' after calling any of those. Most opens request write access, so a key that is readable but
    ''' not writable throws and is reported through FileError instead of scanned.
    ''' </summary>
    Private _RegKey As RegistryKey
#End Region

#Region "Events"
    ''' <summary>
    ''' Each Add/Remove pair keeps the handler list of one raise method below.
    ''' Synchronized locks on the instance so that concurrent add and remove calls don't lose a
    ''' delegate. Combine with a Nothing list returns the handler itself. Removing the last handler
    ''' leaves Nothing, and the raise methods check for that.
    ''' </summary>
    <MethodImpl(MethodImplOptions.Synchronized)>
    Public Sub AddFoundErrorValueHandler(ByVal handler As EventHandler(Of IssueFoundEventArgs))
        _FoundErrorValueHandlers = CType([Delegate].Combine(_FoundErrorValueHandlers, handler), EventHandler(Of IssueFoundEventArgs))
    End Sub

    <MethodImpl(MethodImplOptions.Synchronized)>
    Public Sub RemoveFoundErrorValueHandler(ByVal handler As EventHandler(Of IssueFoundEventArgs))
        ' Delegate.Remove returns the list unchanged when the handler is not in it.
        _FoundErrorValueHandlers = CType([Delegate].Remove(_FoundErrorValueHandlers, handler), EventHandler(Of IssueFoundEventArgs))
    End Sub

    <MethodImpl(MethodImplOptions.Synchronized)>
    Public Sub AddRegistryProgressChangedHandler(ByVal handler As EventHandler(Of StatusEventArgs))
        _RegistryProgressChangedHandlers = CType([Delegate].Combine(_RegistryProgressChangedHandlers, handler), EventHandler(Of StatusEventArgs))
    End Sub

    <MethodImpl(MethodImplOptions.Synchronized)>
    Public Sub RemoveRegistryProgressChangedHandler(ByVal handler As EventHandler(Of StatusEventArgs))
        _RegistryProgressChangedHandlers = CType([Delegate].Remove(_RegistryProgressChangedHandlers, handler), EventHandler(Of StatusEventArgs))
    End Sub

    <MethodImpl(MethodImplOptions.Synchronized)>
    Public Sub AddFileErrorHandler(ByVal handler As EventHandler(Of ErrorEventArgs))
        _FileErrorHandlers = CType([Delegate].Combine(_FileErrorHandlers, handler), EventHandler(Of ErrorEventArgs))
    End Sub

    <MethodImpl(MethodImplOptions.Synchronized)>
    Public Sub RemoveFileErrorHandler(ByVal handler As EventHandler(Of ErrorEventArgs))
        _FileErrorHandlers = CType([Delegate].Remove(_FileErrorHandlers, handler), EventHandler(Of ErrorEventArgs))
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Returns the exclusion list that IsProtectedKey checks, so entries added through it take
    ''' effect on the next ScanKey call.
    ''' </summary>
    Public Function GetExclusions() As ExclusionList
        Return _Exclusions
    End Function
#End Region

#Region "Scans"

    ''' <summary>
    ''' Runs three passes over classes-root paths, each with its own outer Try, so failing to open
    ''' one root path ends only that pass. The first pass applies the suffix-based checks of
    ''' CheckShellKey beneath each subkey. The second and third test the string data of every value
    ''' beneath each subkey through FindRealPathForValues. A per-subkey inner Try keeps one bad
    ''' subkey from stopping its pass.
    ''' </summary>
    Public Sub ScanClassesRootKeys()
        RegistryProgressChanged(ResourceStrings.GetString(1497090004), ResourceStrings.GetString(1497089995))
        Application.DoEvents()
        Try
            Dim regMainKey As RegistryKey = Registry.ClassesRoot
            ' OpenSubKey returns Nothing for a missing path, and calling GetSubKeyNames on that
            ' raises NullReferenceException, which the outer Catch passes to FileError.
            Dim findKeys() As String = regMainKey.OpenSubKey(ResourceStrings.GetString(1497089853)).GetSubKeyNames
            For i As Integer = 0 To findKeys.Length - 1
                _RegSubKey = findKeys(i)

                RegistryProgressChanged(ResourceStrings.GetString(1497090004), _RegSubKey)
                Application.DoEvents()

                Try
                    ' The bare subkey name goes in as keyName because CheckShellKey builds some
                    ' report paths from it, while keyPath is where the recursion starts. The
                    ' starting key itself is not checked, only its descendants.
                    CheckShellKeys(_RegSubKey, ResourceStrings.GetString(1497089833) & _RegSubKey)
                    Application.DoEvents()
                Catch ex As Exception
                    FileError(ex)
                End Try
            Next
        Catch ex As Exception
            FileError(ex)
        End Try

        Try
            Dim findKeys() As String = Registry.ClassesRoot.OpenSubKey(ResourceStrings.GetString(1497089812)).GetSubKeyNames
            For i As Integer = 0 To findKeys.Length - 1
                _RegSubKey = findKeys(i)

                RegistryProgressChanged(ResourceStrings.GetString(1497089794), _RegSubKey)
                Application.DoEvents()
                Try
                    ' The walker checks each descendant's values before descending into it; the
                    ' values of the starting key itself are not tested.
                    WalkClassesRootBranch(ResourceStrings.GetString(1497089915) & _RegSubKey)
                    Application.DoEvents()
                Catch ex As Exception
                    FileError(ex)
                End Try
            Next
        Catch ex As Exception
            FileError(ex)
        End Try

        Try
            Dim findKeys() As String = Registry.ClassesRoot.OpenSubKey(ResourceStrings.GetString(1497089896)).GetSubKeyNames
            For i As Integer = 0 To findKeys.Length - 1
                _RegSubKey = findKeys(i)

                RegistryProgressChanged(ResourceStrings.GetString(1497089880), _RegSubKey)
                Application.DoEvents()
                Try
                    ' Same walk shape as the second pass, over a different root path and prefix.
                    WalkClassesRootEntries(ResourceStrings.GetString(1497089715) & _RegSubKey)
                    Application.DoEvents()
                Catch ex As Exception
                    FileError(ex)
                End Try
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the values of the given key first, then every descendant through ScanSubKeys, which
    ''' tests only children; without the first call the starting key's own values would go
    ''' unchecked. Keys that IsProtectedKey matches are skipped together with their subtrees.
    ''' </summary>
    Public Sub ScanKey(ByVal RegKey As RegistryKey, ByVal RegSubKeyPath As String)
        FindMissingPathValues(RegKey, RegSubKeyPath)
        ScanSubKeys(RegKey, RegSubKeyPath)
    End Sub

    ''' <summary>
    ''' Tests each value under one fixed machine key in two ways: whether its data names a missing
    ''' path, or whether its data fails a resource regex and cannot be found in any search-path
    ''' folder. Either finding is reported with its own reason string. Then a companion key, built
    ''' from a second prefix plus the value name, is also reported if it exists. Each value has its
    ''' own Try, so a read failure skips only that value.
    ''' </summary>
    Public Sub ScanMachineValues()
        RegistryProgressChanged(ResourceStrings.GetString(1497089698), ResourceStrings.GetString(1497089670))
        Application.DoEvents()
        Try
            _RegKey = Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(1497089670), True)
            Dim regSubValue() As String = _RegKey.GetValueNames

            For n As Integer = 0 To regSubValue.Length - 1
                _KeyName = regSubValue(n)
                Try
                    RegistryProgressChanged(ResourceStrings.GetString(1497089698), ResourceStrings.GetString(1497089733) & _KeyName)
                    Application.DoEvents()

                    ' CStr turns numeric data into its decimal text and throws
                    ' InvalidCastException on kinds such as binary data; the inner Catch reports
                    ' that and moves on to the next value.
                    _KeyValue = CStr(_RegKey.GetValue(_KeyName))
                    If IsMissingPath(_KeyValue) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497089670), _KeyName, _KeyValue, ResourceStrings.GetString(1497089539), ResourceStrings.GetString(1497089661))
                        Try
                            ' OpenSubKey yields Nothing when the companion key is absent, so only
                            ' an existing companion is reported. Opening it writable can throw for
                            ' lack of rights, which the nested Try reports without leaving the
                            ' loop.
                            If Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(1497089641) & _KeyName, True) IsNot Nothing Then
                                FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497089641) & _KeyName, String.Empty, String.Empty, ResourceStrings.GetString(1497088423), ResourceStrings.GetString(1497091161))
                            End If
                        Catch ex As Exception
                            FileError(ex)
                        End Try
                    ElseIf Not Regex.IsMatch(_KeyValue, ResourceStrings.GetString(1497088384)) AndAlso Not ExistsInSearchPath(_KeyValue) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497089670), _KeyName, _KeyValue, ResourceStrings.GetString(1497088423), ResourceStrings.GetString(1497089661))
                        Try
                            If Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(1497089641) & _KeyName, True) IsNot Nothing Then
                                FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497089641) & _KeyName, String.Empty, String.Empty, ResourceStrings.GetString(1497088423), ResourceStrings.GetString(1497091161))
                            End If
                        Catch ex As Exception
                            FileError(ex)
                        End Try
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
                Application.DoEvents()
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each value's data is tested twice: first as given, then joined after the parent of the
    ''' system folder with a resource string between them. A False from the first test, whether
    ''' because the data exists or because it does not look like a path, sends it to the second
    ''' test. Both branches report with the same reason.
    ''' </summary>
    Public Sub ScanMachinePathValues()
        RegistryProgressChanged(ResourceStrings.GetString(1497088925), ResourceStrings.GetString(1497089017))
        Application.DoEvents()
        Try
            _RegKey = Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(1497089017), True)
            Dim regSubValue() As String = _RegKey.GetValueNames

            For n As Integer = 0 To regSubValue.Length - 1
                _RegSubKey = regSubValue(n)
                RegistryProgressChanged(ResourceStrings.GetString(1497088925), ResourceStrings.GetString(1497088816) & _RegSubKey)
                Application.DoEvents()
                Try
                    ' The String.Empty default covers a value removed after enumeration;
                    ' IsMissingPath returns False for empty text, so such a value is not reported.
                    Dim value As String = CStr(_RegKey.GetValue(_RegSubKey, String.Empty))
                    If IsMissingPath(value) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497089017), _RegSubKey, value, ResourceStrings.GetString(1497088778), ResourceStrings.GetString(1497089661))
                    ElseIf IsMissingPath(Directory.GetParent(Environment.GetFolderPath(Environment.SpecialFolder.System)).ToString() & ResourceStrings.GetString(1497088895) & value) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497089017), _RegSubKey, value, ResourceStrings.GetString(1497088778), ResourceStrings.GetString(1497089661))
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Treats each value name under two fixed machine keys as a file name and the value's data as
    ''' the folder holding it. It joins them and reports the value when the joined path cannot be
    ''' found. The two loops share identical logic apart from the key path and the progress prefix.
    ''' </summary>
    Public Sub ScanMissingFileValues()
        RegistryProgressChanged(ResourceStrings.GetString(1497088877), ResourceStrings.GetString(1497088841))
        Application.DoEvents()
        Dim value, fullPath As String
        Try
            _RegKey = Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(1497088841), True)
            Dim regSubValue() As String = _RegKey.GetValueNames

            For n As Integer = 0 To regSubValue.Length - 1
                _RegSubKey = regSubValue(n)
                RegistryProgressChanged(ResourceStrings.GetString(1497088877), ResourceStrings.GetString(1497088687) & _RegSubKey)
                Application.DoEvents()
                Try
                    value = CStr(_RegKey.GetValue(_RegSubKey, String.Empty))
                    ' Empty data is reported directly, since passing it to IsMissingPath would
                    ' return False.
                    If value = String.Empty Then
                        FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497088841), _RegSubKey, String.Empty, ResourceStrings.GetString(1497088756), ResourceStrings.GetString(1497089661))
                    Else
                        ' Avoids a doubled joining string. Data already ending with it is followed
                        ' directly by the name; otherwise the joining string is inserted. Either
                        ' way, data D and name f.dll give D, one joiner, then f.dll.
                        If value.EndsWith(ResourceStrings.GetString(1497095391)) Then
                            fullPath = value & _RegSubKey
                        Else
                            fullPath = value & ResourceStrings.GetString(1497095391) & _RegSubKey
                        End If
                        If IsMissingPath(fullPath) Then
                            FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497088841), _RegSubKey, value, ResourceStrings.GetString(1497088756), ResourceStrings.GetString(1497089661))
                        End If
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            Next
        Catch ex As Exception
            FileError(ex)
        End Try

        ' Second fixed key, checked with the same rules as the first; a failure opening the first
        ' key does not prevent this one.
        Try
            _RegKey = Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(1497088745), True)
            Dim regSubValue() As String = _RegKey.GetValueNames

            For n As Integer = 0 To regSubValue.Length - 1
                _RegSubKey = regSubValue(n)
                RegistryProgressChanged(ResourceStrings.GetString(1497088877), ResourceStrings.GetString(1497088562) & _RegSubKey)
                Application.DoEvents()
                Try
                    value = CStr(_RegKey.GetValue(_RegSubKey, String.Empty))
                    If value = String.Empty Then
                        FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497088745), _RegSubKey, String.Empty, ResourceStrings.GetString(1497088756), ResourceStrings.GetString(1497089661))
                    Else
                        If value.EndsWith(ResourceStrings.GetString(1497095391)) Then
                            fullPath = value & _RegSubKey
                        Else
                            fullPath = value & ResourceStrings.GetString(1497095391) & _RegSubKey
                        End If
                        If IsMissingPath(fullPath) Then
                            FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497088745), _RegSubKey, value, ResourceStrings.GetString(1497088756), ResourceStrings.GetString(1497089661))
                        End If
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' For each subkey under a fixed current-user path, reads the default value of two child keys
    ''' and reports each non-empty default that names a missing path. Each child has its own Try. So
    ''' a missing first child, which makes OpenSubKey return Nothing and the chained GetValue throw,
    ''' does not skip the second.
    ''' </summary>
    Public Sub ScanUserDefaultValues()
        RegistryProgressChanged(ResourceStrings.GetString(1497088542), String.Empty)
        Application.DoEvents()

        'Loops through the list
        Try
            Dim aryKey() As String = Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(1497088637), True).GetSubKeyNames
            For n As Integer = 0 To aryKey.Length - 1
                _RegSubKey = aryKey(n)

                RegistryProgressChanged(ResourceStrings.GetString(1497088542), _RegSubKey)
                Application.DoEvents()

                Dim defaultValue As String
                Try
                    ' GetValue with an empty name reads the key's unnamed default value. The
                    ' second argument makes an absent default come back as an empty string, which
                    ' the next test skips.
                    defaultValue = CStr(Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(1497088579) & _RegSubKey & ResourceStrings.GetString(1497103784), True).GetValue(String.Empty, String.Empty))

                    If (defaultValue <> String.Empty) AndAlso IsMissingPath(defaultValue) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095165), ResourceStrings.GetString(1497088579) & _RegSubKey & ResourceStrings.GetString(1497103784), String.Empty, defaultValue, ResourceStrings.GetString(1497103768), ResourceStrings.GetString(1497091161))
                    End If
                Catch except As System.Exception
                    FileError(except)
                End Try

                Try
                    defaultValue = CStr(Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(1497088579) & _RegSubKey & ResourceStrings.GetString(1497103756), True).GetValue(String.Empty, String.Empty))

                    If (defaultValue <> String.Empty) AndAlso IsMissingPath(defaultValue) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095165), ResourceStrings.GetString(1497088579) & _RegSubKey & ResourceStrings.GetString(1497103756), String.Empty, defaultValue, ResourceStrings.GetString(1497103768), ResourceStrings.GetString(1497091161))
                    End If
                Catch except As System.Exception
                    FileError(except)
                End Try
            Next
        Catch except As System.Exception
            FileError(except)
        End Try
    End Sub

    ''' <summary>
    ''' Reports each subkey under a fixed current-user path whose lowercased name matches no folder
    ''' name in the user's Programs folder or in the generic copy of that path. Folder names are
    ''' collected first, so each subkey check is only a list lookup.
    ''' </summary>
    Public Sub ScanStaleUserFolders()
        Dim folderNames As ArrayList = New ArrayList

        RegistryProgressChanged(ResourceStrings.GetString(1497103868), ResourceStrings.GetString(1497103832))
        Application.DoEvents()
        Try
            Dim folderPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Programs)
            ' Mono has no Programs folder: use one under the user's home.
            If folderPath = String.Empty Then folderPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Programs")
            Dim WinUserName As String = Environment.UserName
            ' Replace swaps every case-sensitive occurrence of the user name for a resource
            ' string; when the name does not occur, genericPath equals folderPath and each folder
            ' is simply listed twice. If genericPath does not exist, GetDirectories throws, and
            ' the outer Catch ends the scan before any subkey is checked.
            Dim genericPath As String = folderPath.Replace(WinUserName, ResourceStrings.GetString(1497103728))
            For Each strDirectory As String In Directory.GetDirectories(folderPath)
                folderNames.Add(Path.GetFileName(strDirectory).ToLower)
            Next
            For Each strDirectory As String In Directory.GetDirectories(genericPath)
                folderNames.Add(Path.GetFileName(strDirectory).ToLower)
            Next

            Dim aryKey() As String

            Try
                _RegKey = Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(1497103832), True)
                aryKey = _RegKey.GetSubKeyNames

                For n As Integer = 0 To aryKey.Length - 1
                    _RegSubKey = aryKey(n)
                    RegistryProgressChanged(ResourceStrings.GetString(1497103868), ResourceStrings.GetString(1497103712) & _RegSubKey)
                    Application.DoEvents()
                    Try
                        ' ArrayList.Contains compares with Equals, so both sides are lowercased to
                        ' make the match case-insensitive.
                        If folderNames.Contains(_RegSubKey.ToLower) = False Then
                            FoundErrorValue(ResourceStrings.GetString(1497095165), ResourceStrings.GetString(1497103712) & _RegSubKey, String.Empty, String.Empty, ResourceStrings.GetString(1497103515), ResourceStrings.GetString(1497091161))
                            Application.DoEvents()
                        End If
                    Catch ex As Exception
                        FileError(ex)
                    End Try
                Next
            Catch ex As Exception
                FileError(ex)
            End Try
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A subkey is reported only if it and every descendant hold no data: no named value and an
    ''' empty default. An unreadable descendant makes CheckEmptyValues return False, which keeps the
    ''' subkey from being reported.
    ''' </summary>
    Public Sub ScanMachineKeys()
        RegistryProgressChanged(ResourceStrings.GetString(1497103604), ResourceStrings.GetString(1497103581))
        Application.DoEvents()

        Try
            _RegKey = Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(1497103581), True)
            Dim aryKey() As String = _RegKey.GetSubKeyNames

            For n As Integer = 0 To aryKey.Length - 1
                _RegSubKey = aryKey(n)

                RegistryProgressChanged(ResourceStrings.GetString(1497103604), ResourceStrings.GetString(1497103383) & _RegSubKey)
                Application.DoEvents()

                ' The top subkey is tested first, then WalkThroughKey ANDs in every descendant.
                ' The flag read below is therefore True only if CheckEmptyValues found the whole
                ' subtree empty.
                CheckSubtreeKeyEmpty(Registry.LocalMachine, ResourceStrings.GetString(1497103383) & _RegSubKey)
                WalkThroughKey(Registry.LocalMachine, ResourceStrings.GetString(1497103383) & _RegSubKey)

                If _SubtreeIsEmpty Then
                    FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497103383) & _RegSubKey, String.Empty, String.Empty, ResourceStrings.GetString(1497103440), ResourceStrings.GetString(1497091161))
                End If

                _SubtreeIsEmpty = True
            Next
        Catch ex As Exception
            FileError(ex)
        End Try

        ' Second pass over another machine path. ReportEmptySubKeys reports each empty leaf
        ' beneath each subkey on its own, but not the subkey passed in.
        RegistryProgressChanged(ResourceStrings.GetString(1497103604), ResourceStrings.GetString(1497103430))
        Application.DoEvents()
        Try
            _RegKey = Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(1497103430), True)
            Dim regSubValue() As String = _RegKey.GetSubKeyNames
            For n As Integer = 0 To regSubValue.Length - 1
                _RegSubKey = regSubValue(n)
                RegistryProgressChanged(ResourceStrings.GetString(1497103604), ResourceStrings.GetString(1497104298) & _RegSubKey)
                Application.DoEvents()
                ReportEmptySubKeys(Registry.LocalMachine, ResourceStrings.GetString(1497104298) & _RegSubKey)
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Tests each value under a fixed machine key. The value name, not its data, is checked as a
    ''' path. A name that does not look missing is still reported when its data compares equal to
    ''' zero.
    ''' </summary>
    Public Sub ScanMachineValueTypes()
        RegistryProgressChanged(ResourceStrings.GetString(1497104369), ResourceStrings.GetString(1497104336))
        Application.DoEvents()
        Try
            _RegKey = Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(1497104336), True)
            Dim regSubValue() As String = _RegKey.GetValueNames

            For n As Integer = 0 To regSubValue.Length - 1
                _RegSubKey = regSubValue(n)
                RegistryProgressChanged(ResourceStrings.GetString(1497104369), ResourceStrings.GetString(1497104173) & _RegSubKey)
                Application.DoEvents()
                Try
                    _KeyValue = CStr(_RegKey.GetValue(_RegSubKey, String.Empty))
                    If IsMissingPath(_RegSubKey) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497104336), _RegSubKey, _KeyValue, ResourceStrings.GetString(1497104233), ResourceStrings.GetString(1497089661))
                    ElseIf _KeyValue = 0 Then
                        FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497104336), _RegSubKey, 0, ResourceStrings.GetString(1497104233), ResourceStrings.GetString(1497089661))
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reports values whose names, after ReconstructString, read as missing paths. ScanSubKeys
    ''' calls this instead of FindMissingPathValues for subkeys whose lowercased path ends with a
    ''' particular suffix. Data is not read here; _KeyValue receives the rewritten name, and that
    ''' text appears as the contents in the report.
    ''' </summary>
    Public Sub ScanKeyValues(ByVal RegKey As RegistryKey, ByVal RegSubKeyPath As String)
        Try
            _RegKey = RegKey.OpenSubKey(RegSubKeyPath, True)
            Dim findKeys() As String = _RegKey.GetValueNames
            For i As Integer = 0 To findKeys.Length - 1
                _RegSubKey = findKeys(i)
                RegistryProgressChanged(ResourceStrings.GetString(1497104192), RegSubKeyPath & ResourceStrings.GetString(1497095391) & _RegSubKey)
                Application.DoEvents()
                Try
                    ' ReconstructString rotates each letter thirteen places and keeps other
                    ' characters, so a name nop becomes abc before the path test.
                    _KeyValue = ReconstructString(_RegSubKey)
                    If IsMissingPath(_KeyValue) Then
                        FoundErrorValue(RegKey.Name, RegSubKeyPath, _RegSubKey, _KeyValue, ResourceStrings.GetString(1497104060), ResourceStrings.GetString(1497089661))
                    End If
                Catch except As System.Exception
                    FileError(except)
                End Try
            Next
        Catch except As System.Exception
            FileError(except)
        End Try
    End Sub

    ''' <summary>
    ''' For each subkey under a fixed current-user path, examines two child keys. In the first,
    ''' every value except one name fixed in resources must hold data naming an existing
    ''' classes-root key under a prefix. In the second, every value name must itself be an existing
    ''' classes-root key. Missing targets are reported per value, and the subkey itself is reported
    ''' when neither child exists or holds data.
    ''' </summary>
    Public Sub ScanUserClassReferences()
        RegistryProgressChanged(ResourceStrings.GetString(1497104017), ResourceStrings.GetString(1497088141))
        Application.DoEvents()
        Try
            _RegKey = Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(1497088141), True)
            Dim regSubKeysName() As String = _RegKey.GetSubKeyNames
            For i As Integer = 0 To regSubKeysName.Length - 1
                Dim regKeyCU As RegistryKey
                ' Declared inside the loop with an initializer, so each subkey starts with both
                ' flags False. A child that throws before its flag is set leaves it False, which
                ' counts toward reporting the parent.
                Dim flagDonotremove As Boolean = False
                Dim flagDonotremoveSub As Boolean = False
                _RegSubKey = regSubKeysName(i)

                RegistryProgressChanged(ResourceStrings.GetString(1497104017), ResourceStrings.GetString(1497088098) & _RegSubKey)
                Application.DoEvents()

                Try
                    regKeyCU = Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(1497088098) & _RegSubKey & ResourceStrings.GetString(1497104116), True)

                    ' A missing child, or one CheckEmptyValues finds empty, leaves its flag False.
                    ' Any other child sets it True, even when every value inside is later reported
                    ' as broken.
                    If regKeyCU Is Nothing Then
                        flagDonotremove = False
                    ElseIf CheckEmptyValues(Registry.CurrentUser, ResourceStrings.GetString(1497088098) & _RegSubKey & ResourceStrings.GetString(1497104116)) Then
                        flagDonotremove = False
                    Else
                        flagDonotremove = True
                        Dim value As String
                        For Each valueName As String In regKeyCU.GetValueNames
                            Try
                                ' Value names are compared lowercased against the resource string,
                                ' so that one name is skipped in any casing.
                                If valueName.ToLower <> ResourceStrings.GetString(1497104104) Then
                                    value = CStr(regKeyCU.GetValue(valueName, String.Empty))
                                    Try
                                        If (value = String.Empty) Then
                                            FoundErrorValue(ResourceStrings.GetString(1497095165), ResourceStrings.GetString(1497088098) & _RegSubKey & ResourceStrings.GetString(1497104116), valueName, String.Empty, ResourceStrings.GetString(1497104086), ResourceStrings.GetString(1497089661))
                                        ElseIf Registry.ClassesRoot.OpenSubKey(ResourceStrings.GetString(1497103922) & value, True) Is Nothing Then
                                            FoundErrorValue(ResourceStrings.GetString(1497095165), ResourceStrings.GetString(1497088098) & _RegSubKey & ResourceStrings.GetString(1497104116), valueName, value, ResourceStrings.GetString(1497104086), ResourceStrings.GetString(1497089661))
                                        End If
                                    Catch ex As Exception
                                        FileError(ex)
                                    End Try
                                End If
                            Catch ex As Exception
                                FileError(ex)
                            End Try
                        Next
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try

                Try
                    regKeyCU = Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(1497088098) & _RegSubKey & ResourceStrings.GetString(1497103910), True)
                    If regKeyCU Is Nothing Then
                        flagDonotremoveSub = False
                    ElseIf CheckEmptyValues(Registry.CurrentUser, ResourceStrings.GetString(1497088098) & _RegSubKey & ResourceStrings.GetString(1497103910)) Then
                        flagDonotremoveSub = False
                    Else
                        flagDonotremoveSub = True
                        For Each valueName As String In regKeyCU.GetValueNames
                            Try
                                ' Here the value name itself is opened directly under classes
                                ' root, with no prefix.
                                If Registry.ClassesRoot.OpenSubKey(valueName, True) Is Nothing Then
                                    FoundErrorValue(ResourceStrings.GetString(1497095165), ResourceStrings.GetString(1497088098) & _RegSubKey & ResourceStrings.GetString(1497103910), valueName, String.Empty, ResourceStrings.GetString(1497104086), ResourceStrings.GetString(1497089661))
                                End If
                            Catch except As System.Exception
                                FileError(except)
                            End Try
                        Next
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try

                ' Reported only when neither child holds data. Broken values inside a child that
                ' does hold data are reported individually above instead.
                If Not flagDonotremove AndAlso Not flagDonotremoveSub Then
                    FoundErrorValue(ResourceStrings.GetString(1497095165), ResourceStrings.GetString(1497088098) & _RegSubKey, String.Empty, String.Empty, ResourceStrings.GetString(1497104086), ResourceStrings.GetString(1497091161))
                End If
            Next
        Catch except As System.Exception
            FileError(except)
        End Try
    End Sub

    ''' <summary>
    ''' Reports every subkey of a fixed machine key except the one whose lowercased name equals a
    ''' resource string; the contents of the subkeys are not examined.
    ''' </summary>
    Public Sub ScanMachineSubKeyNames()
        RegistryProgressChanged(ResourceStrings.GetString(1497103903), ResourceStrings.GetString(1497103996))
        Application.DoEvents()
        Try
            _RegKey = Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(1497103996), True)
            Dim findKeys() As String = _RegKey.GetSubKeyNames

            For n As Integer = 0 To findKeys.Length - 1
                _RegSubKey = findKeys(n)
                Try
                    If _RegSubKey.ToLower <> ResourceStrings.GetString(1497102762) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497103996) & ResourceStrings.GetString(1497095391) & _RegSubKey, String.Empty, String.Empty, ResourceStrings.GetString(1497102723), ResourceStrings.GetString(1497091161))
                        Application.DoEvents()
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the same relative path under the local-machine and current-user hives. It reports
    ''' each direct subkey that CheckEmptyKeys finds childless and dataless, except four names fixed
    ''' in resources. These keys are opened read-only, unlike most scans. AndAlso stops at the first
    ''' matching excluded name, so CheckEmptyKeys does not run for excluded subkeys.
    ''' </summary>
    Public Sub ScanOrphanKeys()
        RegistryProgressChanged(ResourceStrings.GetString(1497102821), ResourceStrings.GetString(1497095692))
        Application.DoEvents()
        Try
            _RegKey = Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(1497095692))
            Dim aryKey() As String = _RegKey.GetSubKeyNames
            For n As Integer = 0 To aryKey.Length - 1
                _RegSubKey = aryKey(n)
                RegistryProgressChanged(ResourceStrings.GetString(1497102821), ResourceStrings.GetString(1497102791) & _RegSubKey)
                Application.DoEvents()
                Try
                    If _RegSubKey.ToLower <> ResourceStrings.GetString(1497102647) AndAlso _RegSubKey.ToLower <> ResourceStrings.GetString(1497102629) AndAlso _RegSubKey.ToLower <> ResourceStrings.GetString(1497102613) AndAlso _RegSubKey.ToLower <> ResourceStrings.GetString(1497102594) AndAlso CheckEmptyKeys(Registry.LocalMachine, ResourceStrings.GetString(1497102791) & _RegSubKey) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497102791) & _RegSubKey, String.Empty, String.Empty, ResourceStrings.GetString(1497102695), ResourceStrings.GetString(1497091161))
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            Next
        Catch ex As Exception
            FileError(ex)
        End Try

        Try
            ' Same test under the current user; only the hive label in the report differs.
            _RegKey = Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(1497095692))
            Dim aryKey() As String = _RegKey.GetSubKeyNames
            For n As Integer = 0 To aryKey.Length - 1
                _RegSubKey = aryKey(n)
                RegistryProgressChanged(ResourceStrings.GetString(1497102821), ResourceStrings.GetString(1497102791) & _RegSubKey)
                Application.DoEvents()
                Try
                    If _RegSubKey.ToLower <> ResourceStrings.GetString(1497102647) AndAlso _RegSubKey.ToLower <> ResourceStrings.GetString(1497102629) AndAlso _RegSubKey.ToLower <> ResourceStrings.GetString(1497102613) AndAlso _RegSubKey.ToLower <> ResourceStrings.GetString(1497102594) AndAlso CheckEmptyKeys(Registry.CurrentUser, ResourceStrings.GetString(1497102791) & _RegSubKey) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095165), ResourceStrings.GetString(1497102791) & _RegSubKey, String.Empty, String.Empty, ResourceStrings.GetString(1497102695), ResourceStrings.GetString(1497091161))
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reports each direct subkey of two fixed machine paths that CheckEmptyKeys finds without
    ''' subkeys or data. There is no recursion, so an empty key nested deeper is not reached here.
    ''' </summary>
    Public Sub ScanLocalMachineOrphans()
        RegistryProgressChanged(ResourceStrings.GetString(1497102687), ResourceStrings.GetString(1497102526))
        Application.DoEvents()
        Try
            Dim aryKey() As String = Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(1497102526), True).GetSubKeyNames
            For n As Integer = 0 To aryKey.Length - 1
                _RegSubKey = aryKey(n)
                RegistryProgressChanged(ResourceStrings.GetString(1497102687), ResourceStrings.GetString(1497102584) & _RegSubKey)
                Application.DoEvents()
                Try
                    If CheckEmptyKeys(Registry.LocalMachine, ResourceStrings.GetString(1497102584) & _RegSubKey) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497102584) & _RegSubKey, String.Empty, String.Empty, ResourceStrings.GetString(1497102389), ResourceStrings.GetString(1497091161))
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            Next
        Catch ex As Exception
            FileError(ex)
        End Try

        Try
            ' GetSubKeyNames is evaluated once before the loop; a Nothing from OpenSubKey throws
            ' there, and the outer Catch ends this pass.
            For Each subKeyName As String In Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(1497102381), True).GetSubKeyNames
                RegistryProgressChanged(ResourceStrings.GetString(1497102687), ResourceStrings.GetString(1497102421) & subKeyName)
                Application.DoEvents()
                Try
                    If CheckEmptyKeys(Registry.LocalMachine, ResourceStrings.GetString(1497102421) & subKeyName) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095125), ResourceStrings.GetString(1497102421) & subKeyName, String.Empty, String.Empty, ResourceStrings.GetString(1497102389), ResourceStrings.GetString(1497091161))
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as ScanMachineSubKeyNames, applied to a current-user key and reported under the
    ''' user hive label.
    ''' </summary>
    Public Sub ScanUserSubKeys()
        RegistryProgressChanged(ResourceStrings.GetString(1497103260), ResourceStrings.GetString(1497103358))
        Application.DoEvents()
        Try
            _RegKey = Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(1497103358), True)
            Dim findKeys() As String = _RegKey.GetSubKeyNames

            For n As Integer = 0 To findKeys.Length - 1
                _RegSubKey = findKeys(n)
                Try
                    If _RegSubKey.ToLower <> ResourceStrings.GetString(1497102762) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095165), ResourceStrings.GetString(1497103358) & ResourceStrings.GetString(1497095391) & _RegSubKey, String.Empty, String.Empty, ResourceStrings.GetString(1497103303), ResourceStrings.GetString(1497091161))
                        Application.DoEvents()
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Reports one key when CheckEmptyKeys finds it without subkeys, named values or default data.
    ''' Errors opening it are reported inside CheckEmptyKeys and give False, so the key is not
    ''' flagged.
    ''' </summary>
    Private Sub ReportEmptyKey(ByVal RegKey As RegistryKey, ByVal RegSubKeyPath As String)
        Try
            If CheckEmptyKeys(RegKey, RegSubKeyPath) Then
                FoundErrorValue(ResourceStrings.GetString(1497095125), RegSubKeyPath, String.Empty, String.Empty, ResourceStrings.GetString(1497103440), ResourceStrings.GetString(1497091161))
            End If
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first walk that checks each child before descending into it. Because CheckEmptyKeys
    ''' requires zero subkeys, only leaves can be reported; a parent whose children are all empty is
    ''' not. The key at RegSubKeyPath itself is not checked.
    ''' </summary>
    Private Sub ReportEmptySubKeys(ByVal RegKey As RegistryKey, ByVal RegSubKeyPath As String)
        Try
            Dim regSubKeysNames() As String = RegKey.OpenSubKey(RegSubKeyPath, True).GetSubKeyNames
            For i As Integer = 0 To regSubKeysNames.Length - 1
                Dim subKeyName As String = regSubKeysNames(i)
                Try
                    ReportEmptyKey(RegKey, RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                    ReportEmptySubKeys(RegKey, RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                Catch ex As Exception
                    FileError(ex)
                End Try
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' And, not AndAlso, so CheckEmptyValues still runs and reports errors after the flag is False.
    ''' True And False gives False, and the flag stays False for the rest of the subtree. A thrown
    ''' check leaves the flag unchanged.
    ''' </summary>
    Private Sub CheckSubtreeKeyEmpty(ByVal RegKey As RegistryKey, ByVal RegSubKeyPath As String)
        Try
            _SubtreeIsEmpty = _SubtreeIsEmpty And CheckEmptyValues(RegKey, RegSubKeyPath)
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first walk that feeds every descendant to CheckSubtreeKeyEmpty. It does not stop when
    ''' the flag turns False, so the whole subtree is still visited and any open errors in it are
    ''' reported.
    ''' </summary>
    Private Sub WalkThroughKey(ByVal RegKey As RegistryKey, ByVal RegSubKeyPath As String)
        Try
            Dim regSubKeysNames() As String = RegKey.OpenSubKey(RegSubKeyPath, True).GetSubKeyNames

            For i As Integer = 0 To regSubKeysNames.Length - 1
                Dim subKeyName As String = regSubKeysNames(i)
                Try
                    CheckSubtreeKeyEmpty(RegKey, RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                    WalkThroughKey(RegKey, RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                Catch ex As Exception
                    FileError(ex)
                End Try
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Applies a series of independent suffix tests to keyPath; a path matching more than one
    ''' suffix is checked by each matching block. Within a block the default value is read and empty
    ''' text is reported. Text starting and ending with a pair of resource delimiters is looked up
    ''' as a key through IsNotAppUninstalled. Other text is tested as a file path or as a
    ''' classes-root key name, depending on the block. Each block has its own Try, so one failure
    ''' does not skip later blocks.
    ''' </summary>
    Private Sub CheckShellKey(ByVal keyName As String, ByVal keyPath As String)
        Try
            Dim value As String
            ' This block reports the key itself if CheckEmptyKeys finds it empty, then checks its
            ' default value separately. Those value reports use the first classes-root prefix plus
            ' keyName as their path, rather than keyPath.
            If keyPath.ToLower.EndsWith(ResourceStrings.GetString(1497103146)) Then
                If CheckEmptyKeys(Registry.ClassesRoot, keyPath) Then
                    FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, String.Empty, ResourceStrings.GetString(1497103104), ResourceStrings.GetString(1497091161))
                End If
                Try
                    value = CStr(Registry.ClassesRoot.OpenSubKey(keyPath, True).GetValue(String.Empty, String.Empty))
                    If value <> String.Empty Then
                        ' Delimited text is passed whole, delimiters included, to
                        ' IsNotAppUninstalled. A finding is reported here only when none of its
                        ' three prefixed keys exists and no lookup threw.
                        If value.StartsWith(ResourceStrings.GetString(1497103226)) AndAlso value.EndsWith(ResourceStrings.GetString(1497103202)) Then
                            If Not IsNotAppUninstalled(value) Then
                                FoundErrorValue(ResourceStrings.GetString(1497095045), ResourceStrings.GetString(1497089833) & keyName, String.Empty, value, ResourceStrings.GetString(1497103210), ResourceStrings.GetString(1497091161))
                            End If
                        ElseIf IsMissingPath(value) Then
                            FoundErrorValue(ResourceStrings.GetString(1497095045), ResourceStrings.GetString(1497089833) & keyName, String.Empty, value, ResourceStrings.GetString(1497103210), ResourceStrings.GetString(1497091161))
                        End If
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            End If

            If keyPath.ToLower.EndsWith(ResourceStrings.GetString(1497103177)) Then
                Try
                    value = CStr(Registry.ClassesRoot.OpenSubKey(keyPath, True).GetValue(String.Empty, String.Empty))
                    If value = String.Empty Then
                        FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, String.Empty, ResourceStrings.GetString(1497103031), ResourceStrings.GetString(1497091161))
                    ElseIf value.StartsWith(ResourceStrings.GetString(1497103226)) AndAlso value.EndsWith(ResourceStrings.GetString(1497103202)) Then
                        If Not IsNotAppUninstalled(value) Then
                            FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, value, ResourceStrings.GetString(1497103017), ResourceStrings.GetString(1497091161))
                        End If
                    Else
                        Try
                            ' Undelimited text is treated as a classes-root key path; OpenSubKey
                            ' returns Nothing when it is absent, and that is reported.
                            If Registry.ClassesRoot.OpenSubKey(value, True) Is Nothing Then
                                FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, value, ResourceStrings.GetString(1497103017), ResourceStrings.GetString(1497091161))
                            End If
                        Catch ex As Exception
                            FileError(ex)
                        End Try
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            End If

            If keyPath.ToLower.EndsWith(ResourceStrings.GetString(1497103004)) Then
                Try
                    value = CStr(Registry.ClassesRoot.OpenSubKey(keyPath, True).GetValue(String.Empty, String.Empty))
                    If value = String.Empty Then
                        FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, String.Empty, ResourceStrings.GetString(1497103100), ResourceStrings.GetString(1497091161))
                    ElseIf value.StartsWith(ResourceStrings.GetString(1497103226)) AndAlso value.EndsWith(ResourceStrings.GetString(1497103202)) Then
                        If Not IsNotAppUninstalled(value) Then
                            FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, value, ResourceStrings.GetString(1497103040), ResourceStrings.GetString(1497091161))
                        End If
                    Else
                        Try
                            If Registry.ClassesRoot.OpenSubKey(value, True) Is Nothing Then
                                FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, value, ResourceStrings.GetString(1497103040), ResourceStrings.GetString(1497091161))
                            End If
                        Catch ex As Exception
                            FileError(ex)
                        End Try
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            End If

            ' In this block, non-empty text without the delimiters is not tested further.
            If keyPath.ToLower.EndsWith(ResourceStrings.GetString(1497102889)) Then
                Try
                    value = CStr(Registry.ClassesRoot.OpenSubKey(keyPath, True).GetValue(String.Empty, String.Empty))
                    If value = String.Empty Then
                        FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, String.Empty, ResourceStrings.GetString(1497102870), ResourceStrings.GetString(1497091161))
                    ElseIf value.StartsWith(ResourceStrings.GetString(1497103226)) AndAlso value.EndsWith(ResourceStrings.GetString(1497103202)) AndAlso Not IsNotAppUninstalled(value) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, value, ResourceStrings.GetString(1497103040), ResourceStrings.GetString(1497091161))
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            End If

            ' This block and the next two test non-empty default text only as a file path, with no
            ' key lookup.
            If keyPath.ToLower.EndsWith(ResourceStrings.GetString(1497102859)) Then
                Try
                    value = CStr(Registry.ClassesRoot.OpenSubKey(keyPath, True).GetValue(String.Empty, String.Empty))
                    If value = String.Empty Then
                        FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, String.Empty, ResourceStrings.GetString(1497102972), ResourceStrings.GetString(1497091161))
                    ElseIf IsMissingPath(value) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, value, ResourceStrings.GetString(1497102933), ResourceStrings.GetString(1497091161))
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            End If

            If keyPath.ToLower.EndsWith(ResourceStrings.GetString(1497102927)) Then
                Try
                    value = CStr(Registry.ClassesRoot.OpenSubKey(keyPath, True).GetValue(String.Empty, String.Empty))
                    If value = String.Empty Then
                        FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, String.Empty, ResourceStrings.GetString(1497101730), ResourceStrings.GetString(1497091161))
                    ElseIf IsMissingPath(value) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, value, ResourceStrings.GetString(1497101725), ResourceStrings.GetString(1497091161))
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            End If

            If keyPath.ToLower.EndsWith(ResourceStrings.GetString(1497101817)) Then
                Try
                    value = CStr(Registry.ClassesRoot.OpenSubKey(keyPath, True).GetValue(String.Empty, String.Empty))
                    If value = String.Empty Then
                        FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, String.Empty, ResourceStrings.GetString(1497101806), ResourceStrings.GetString(1497091161))
                    ElseIf IsMissingPath(value) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, value, ResourceStrings.GetString(1497101771), ResourceStrings.GetString(1497091161))
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            End If

            If keyPath.ToLower.EndsWith(ResourceStrings.GetString(1497101609)) Then
                Try
                    value = CStr(Registry.ClassesRoot.OpenSubKey(keyPath, True).GetValue(String.Empty, String.Empty))
                    If value = String.Empty Then
                        FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, String.Empty, ResourceStrings.GetString(1497101594), ResourceStrings.GetString(1497091161))
                    ElseIf value.StartsWith(ResourceStrings.GetString(1497103226)) AndAlso value.EndsWith(ResourceStrings.GetString(1497103202)) AndAlso Not IsNotAppUninstalled(value) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, value, ResourceStrings.GetString(1497101683), ResourceStrings.GetString(1497091161))
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            End If

            ' The last block combines both: delimited text is looked up as a key, and anything
            ' else is tested as a path.
            If keyPath.ToLower.EndsWith(ResourceStrings.GetString(1497101677)) Then
                Try
                    value = CStr(Registry.ClassesRoot.OpenSubKey(keyPath, True).GetValue(String.Empty, String.Empty))
                    If value = String.Empty Then
                        FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, String.Empty, ResourceStrings.GetString(1497101633), ResourceStrings.GetString(1497091161))
                    ElseIf value.StartsWith(ResourceStrings.GetString(1497103226)) AndAlso value.EndsWith(ResourceStrings.GetString(1497103202)) Then
                        If Not IsNotAppUninstalled(value) Then
                            FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, value, ResourceStrings.GetString(1497101497), ResourceStrings.GetString(1497091161))
                        End If
                    ElseIf IsMissingPath(value) Then
                        FoundErrorValue(ResourceStrings.GetString(1497095045), keyPath, String.Empty, value, ResourceStrings.GetString(1497101497), ResourceStrings.GetString(1497091161))
                    End If
                Catch ex As Exception
                    FileError(ex)
                End Try
            End If
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Recursive depth-first walk that passes each descendant path, with the same top-level
    ''' keyName, to CheckShellKey, so the suffix tests apply at every depth. The starting key is not
    ''' passed itself. A key that cannot be opened is reported and its subtree skipped.
    ''' </summary>
    Private Sub CheckShellKeys(ByVal keyName As String, ByVal keyPath As String)
        Try
            Dim subKeys() As String = Registry.ClassesRoot.OpenSubKey(keyPath, True).GetSubKeyNames
            For i As Integer = 0 To subKeys.Length - 1
                Dim subKeyName As String = subKeys(i)
                CheckShellKey(keyName, keyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                CheckShellKeys(keyName, keyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                Application.DoEvents()
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Tests every value of one key: the value name is checked as a path first, and if it does not
    ''' look missing, the data is checked. Only String and ExpandString data is read, and GetValue
    ''' expands environment references in ExpandString data by default. Other kinds leave the data
    ''' empty, so only their names are tested. The report carries regKey.Name as its hive label.
    ''' </summary>
    Private Sub FindMissingPathValues(ByVal regKey As RegistryKey, ByVal RegSubKey As String)
        RegistryProgressChanged(ResourceStrings.GetString(1497104192), RegSubKey)
        Application.DoEvents()
        Try
            _RegKey = regKey.OpenSubKey(RegSubKey, True)
            'Read all values within key
            For Each valueName As String In _RegKey.GetValueNames
                Try
                    If (_RegKey.GetValueKind(valueName) = RegistryValueKind.String OrElse _RegKey.GetValueKind(valueName) = RegistryValueKind.ExpandString) Then
                        _KeyValue = CStr(_RegKey.GetValue(valueName))
                    Else
                        _KeyValue = String.Empty
                    End If
                Catch except As System.Exception
                    FileError(except)
                    ' Resetting after a failed read keeps the previous value's data from being
                    ' tested against this value's name.
                    _KeyValue = String.Empty
                End Try

                Try
                    If IsMissingPath(valueName) Then
                        FoundErrorValue(regKey.Name, RegSubKey, valueName, _KeyValue, ResourceStrings.GetString(1497104060), ResourceStrings.GetString(1497089661))
                        Application.DoEvents()
                    ElseIf _KeyValue <> String.Empty AndAlso IsMissingPath(_KeyValue) Then
                        FoundErrorValue(regKey.Name, RegSubKey, valueName, _KeyValue, ResourceStrings.GetString(1497104060), ResourceStrings.GetString(1497089661))
                        Application.DoEvents()
                    End If
                Catch except As System.Exception
                    FileError(except)
                End Try
            Next
        Catch except As System.Exception
            FileError(except)
        End Try
    End Sub

    'Checks if a key has been orphaned from this program's associations.
    Private Sub FindRealPathForValues(ByVal RegSubKeyPath As String)
        RegistryProgressChanged(ResourceStrings.GetString(1497088317), RegSubKeyPath)
        Application.DoEvents()
        Try
            _RegKey = Registry.ClassesRoot.OpenSubKey(RegSubKeyPath, True)

            'Read all values within key
            For Each valueName As String In _RegKey.GetValueNames
                Try
                    If (_RegKey.GetValueKind(valueName) = RegistryValueKind.String OrElse _RegKey.GetValueKind(valueName) = RegistryValueKind.ExpandString) Then
                        _KeyValue = CStr(_RegKey.GetValue(valueName, String.Empty))

                        If _KeyValue <> String.Empty AndAlso IsMissingPath(_KeyValue) Then
                            FoundErrorValue(ResourceStrings.GetString(1497095045), RegSubKeyPath, valueName, _KeyValue, ResourceStrings.GetString(1497101458), ResourceStrings.GetString(1497089661))
                        End If
                    End If
                Catch except As System.Exception
                    FileError(except)
                End Try
            Next
        Catch except As System.Exception
            FileError(except)
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first walk under classes root that runs FindRealPathForValues on each descendant
    ''' before descending; the starting key's own values are not tested. WalkClassesRootKeys,
    ''' WalkClassesRootEntries and WalkClassesRootBranch follow the same steps.
    ''' </summary>
    Private Sub WalkRealPathForValues(ByVal RegSubKeyPath As String)
        Try
            Dim subKeys() As String = Registry.ClassesRoot.OpenSubKey(RegSubKeyPath, True).GetSubKeyNames
            For i As Integer = 0 To subKeys.Length - 1
                Dim subKeyName As String = subKeys(i)
                FindRealPathForValues(RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                WalkRealPathForValues(RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                Application.DoEvents()
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Assigns the result rather than ANDing it, so _KeyIsEmpty reflects only the most recently
    ''' checked key.
    ''' </summary>
    Private Sub CheckUserKeyEmpty(ByVal RegSubKeyPath As String)
        _KeyIsEmpty = CheckEmptyValues(Registry.CurrentUser, RegSubKeyPath)
    End Sub

    ''' <summary>
    ''' Walk that stops at the first non-empty key. Each iteration returns when the flag is False,
    ''' and since the flag stays False, every enclosing level also returns at its next iteration. A
    ''' key that cannot be opened makes CheckEmptyValues return False, which also stops the walk.
    ''' </summary>
    Private Sub WalkUserEmptyKeys(ByVal RegSubKeyPath As String)
        Try
            Dim subKeys() As String = Registry.CurrentUser.OpenSubKey(RegSubKeyPath, True).GetSubKeyNames
            For i As Integer = 0 To subKeys.Length - 1
                Dim subKeyName As String = subKeys(i)
                If Not _KeyIsEmpty Then
                    Return
                End If
                CheckUserKeyEmpty(RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                WalkUserEmptyKeys(RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                Application.DoEvents()
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same walk as WalkRealPathForValues.
    ''' </summary>
    Private Sub WalkClassesRootKeys(ByVal RegSubKeyPath As String)
        Try
            Dim subKeys() As String = Registry.ClassesRoot.OpenSubKey(RegSubKeyPath, True).GetSubKeyNames
            For i As Integer = 0 To subKeys.Length - 1
                Dim subKeyName As String = subKeys(i)
                FindRealPathForValues(RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                WalkClassesRootKeys(RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                Application.DoEvents()
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Walker used by the third pass of ScanClassesRootKeys; same steps as WalkRealPathForValues.
    ''' </summary>
    Private Sub WalkClassesRootEntries(ByVal RegSubKeyPath As String)
        Try
            Dim subKeys() As String = Registry.ClassesRoot.OpenSubKey(RegSubKeyPath, True).GetSubKeyNames
            For i As Integer = 0 To subKeys.Length - 1
                Dim subKeyName As String = subKeys(i)
                FindRealPathForValues(RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                WalkClassesRootEntries(RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                Application.DoEvents()
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Classes-root counterpart of CheckUserKeyEmpty; it assigns the flag that
    ''' WalkClassesRootEmptyKeys reads.
    ''' </summary>
    Private Sub CheckClassesRootKeyEmpty(ByVal RegSubKeyPath As String)
        _KeyIsEmpty = CheckEmptyValues(Registry.ClassesRoot, RegSubKeyPath)
    End Sub

    ''' <summary>
    ''' Classes-root counterpart of WalkUserEmptyKeys, with the same early-return rule.
    ''' </summary>
    Private Sub WalkClassesRootEmptyKeys(ByVal RegSubKeyPath As String)
        Try
            Dim subKeys() As String = Registry.ClassesRoot.OpenSubKey(RegSubKeyPath, True).GetSubKeyNames
            For i As Integer = 0 To subKeys.Length - 1
                Dim subKeyName As String = subKeys(i)
                If Not _KeyIsEmpty Then
                    Return
                End If
                CheckClassesRootKeyEmpty(RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                WalkClassesRootEmptyKeys(RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                Application.DoEvents()
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Recursive scan under any hive. For each child it builds the child's path and skips it, with
    ''' its entire subtree, when IsProtectedKey matches. Otherwise it reports progress, tests the
    ''' child's values and recurses. Children whose lowercased path ends with a resource suffix have
    ''' their value names rotated by ScanKeyValues instead of going through FindMissingPathValues.
    ''' The bare Catch drops any exception from one child and its subtree without calling FileError.
    ''' </summary>
    Private Sub ScanSubKeys(ByVal RegKey As RegistryKey, ByVal RegSubKeyPath As String)
        Try
            Dim regSubKeysNames() As String = RegKey.OpenSubKey(RegSubKeyPath, True).GetSubKeyNames
            For i As Integer = 0 To regSubKeysNames.Length - 1
                Dim subKeyName As String = regSubKeysNames(i)
                Try
                    ' The protection test always joins RegSubKeyPath, the joining string and the
                    ' name. At the top level, where RegSubKeyPath is empty, it therefore sees the
                    ' name with a leading joining string.
                    If Not IsProtectedKey(RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName) Then
                        RegistryProgressChanged(ResourceStrings.GetString(1497104192), RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                        Application.DoEvents()
                        ' An empty parent path means the children sit directly under RegKey, so
                        ' their own names are used as paths without a leading joining string. This
                        ' branch does not apply the suffix rule.
                        If RegSubKeyPath <> String.Empty Then
                            If (RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName).ToLower.EndsWith(ResourceStrings.GetString(1497102153)) Then
                                ScanKeyValues(RegKey, RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                            Else
                                FindMissingPathValues(RegKey, RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                            End If
                            ScanSubKeys(RegKey, RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                        Else
                            FindMissingPathValues(RegKey, subKeyName)
                            ScanSubKeys(RegKey, subKeyName)
                        End If
                    End If
                Catch
                End Try
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Walker used by the second pass of ScanClassesRootKeys; same steps as WalkRealPathForValues.
    ''' </summary>
    Private Sub WalkClassesRootBranch(ByVal RegSubKeyPath As String)
        Try
            Dim subKeys() As String = Registry.ClassesRoot.OpenSubKey(RegSubKeyPath, True).GetSubKeyNames
            For i As Integer = 0 To subKeys.Length - 1
                Dim subKeyName As String = subKeys(i)
                FindRealPathForValues(RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                WalkClassesRootBranch(RegSubKeyPath & ResourceStrings.GetString(1497095391) & subKeyName)
                Application.DoEvents()
            Next
        Catch ex As Exception
            FileError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handlers run synchronously on the scanning thread. Since most calls sit inside a Try, an
    ''' exception from a handler is caught by the surrounding scan code and passed to FileError.
    ''' </summary>
    Private Sub FoundErrorValue(ByVal KeyName As String, ByVal SubKeyName As String, ByVal ValueName As String, ByVal ValueContents As String, ByVal Reason As String, ByVal Category As String)
        Dim handler As EventHandler(Of IssueFoundEventArgs) = _FoundErrorValueHandlers
        If handler IsNot Nothing Then
            Dim args As New IssueFoundEventArgs(KeyName, SubKeyName, ValueName, ValueContents, Reason, Category)
            handler.Invoke(Me, args)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as FoundErrorValue: the list is copied once, then invoked only if it is not
    ''' Nothing.
    ''' </summary>
    Private Sub RegistryProgressChanged(ByVal Section As String, ByVal Status As String)
        Dim handler As EventHandler(Of StatusEventArgs) = _RegistryProgressChangedHandlers
        If handler IsNot Nothing Then
            Dim args As New StatusEventArgs(Section, Status)
            handler.Invoke(Me, args)
        End If
    End Sub

    ''' <summary>
    ''' Called from Catch blocks, so an exception thrown by an error handler is not caught by that
    ''' block. It propagates to any enclosing handler or out of the scan.
    ''' </summary>
    Private Sub FileError(ByVal except As System.Exception)
        Dim handler As EventHandler(Of ErrorEventArgs) = _FileErrorHandlers
        If handler IsNot Nothing Then
            Dim args As New ErrorEventArgs(except)
            handler.Invoke(Me, args)
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when none of three classes-root keys, formed by joining three fixed
    ''' prefixes to keyName, exists. A lookup that throws returns True at once, so an unreadable key
    ''' counts as present and produces no finding. Example: keyName K gives lookups of prefix one
    ''' plus K, prefix two plus K and prefix three plus K; all three Nothing gives False.
    ''' </summary>
    Private Function IsNotAppUninstalled(ByVal keyName As String) As Boolean
        Dim regKey, regKey64, regKey86 As RegistryKey
        Try
            regKey = Registry.ClassesRoot.OpenSubKey(ResourceStrings.GetString(1497089833) & keyName)
        Catch ex As Exception
            FileError(ex)
            Return True
        End Try
        Try
            regKey64 = Registry.ClassesRoot.OpenSubKey(ResourceStrings.GetString(1497089715) & keyName)
        Catch ex As Exception
            FileError(ex)
            Return True
        End Try
        Try
            regKey86 = Registry.ClassesRoot.OpenSubKey(ResourceStrings.GetString(1497089915) & keyName)
        Catch ex As Exception
            FileError(ex)
            Return True
        End Try
        Try
            If regKey Is Nothing AndAlso regKey64 Is Nothing AndAlso regKey86 Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            FileError(ex)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Checks only the first of the three prefixes: Nothing gives False, and a thrown lookup gives
    ''' True.
    ''' </summary>
    Private Function IsNotAppUninstalledFirstLocation(ByVal keyName As String) As Boolean
        Dim regKey As RegistryKey = Nothing
        Try
            regKey = Registry.ClassesRoot.OpenSubKey(ResourceStrings.GetString(1497089833) & keyName)
        Catch ex As Exception
            FileError(ex)
            Return True
        End Try
        If regKey Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Characters for which IsAlpha is False are kept as they are. Letters go through
    ''' SubstituteChar. A failure returns an empty string, which IsMissingPath never reports.
    ''' </summary>
    Private Function ReconstructString(ByVal InputString As String) As String
        Try
            Dim stringBuilder As New StringBuilder()
            For Each c As Char In InputString
                If (Not IsAlpha(c)) Then
                    stringBuilder.Append(c)
                Else
                    stringBuilder.Append(SubstituteChar(c))
                End If
            Next
            Return stringBuilder.ToString()
        Catch ex As Exception
            FileError(ex)
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' Returns True when the lowercased path equals one of fourteen fixed resource strings or is
    ''' found in the exclusion list. Matching is exact, so a listed path protects that key and,
    ''' through ScanSubKeys, its subtree. A sibling whose path merely begins with the listed path is
    ''' not protected.
    ''' </summary>
    Private Function IsProtectedKey(ByVal inputKey As String) As Boolean
        inputKey = inputKey.ToLower
        If inputKey <> ResourceStrings.GetString(1497101841) AndAlso inputKey <> ResourceStrings.GetString(1497101830) AndAlso inputKey <> ResourceStrings.GetString(1497101896) AndAlso inputKey <> ResourceStrings.GetString(1497100768) AndAlso inputKey <> ResourceStrings.GetString(1497100607) AndAlso inputKey <> ResourceStrings.GetString(1497100662) AndAlso inputKey <> ResourceStrings.GetString(1497100636) AndAlso inputKey <> ResourceStrings.GetString(1497100457) AndAlso inputKey <> ResourceStrings.GetString(1497100514) AndAlso inputKey <> ResourceStrings.GetString(1497100331) AndAlso inputKey <> ResourceStrings.GetString(1497100393) AndAlso inputKey <> ResourceStrings.GetString(1497101207) AndAlso inputKey <> ResourceStrings.GetString(1497101291) AndAlso inputKey <> ResourceStrings.GetString(1497101117) AndAlso Not _Exclusions.Contains(inputKey) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' True only when the key opens, has no subkeys, no named values and an empty or absent
    ''' default. Example: a key with no subkeys and one value named x has ValueCount 1 and an empty
    ''' default, so the loop finds x and returns False. A key with only a non-empty default fails
    ''' the default test and returns False. A failed open, or Nothing from OpenSubKey (which then
    ''' throws at SubKeyCount), also gives False, so unreadable keys are not reported as empty.
    ''' </summary>
    Private Function CheckEmptyKeys(ByVal RegKey As RegistryKey, ByVal RegSubKeyPath As String) As Boolean
        Dim regSubKey As RegistryKey = Nothing
        Try
            regSubKey = RegKey.OpenSubKey(RegSubKeyPath, True)
        Catch except As System.Exception
            FileError(except)
            Return False
        End Try

        Try
            If regSubKey.SubKeyCount = 0 Then
                ' With two or more values at least one must be named, so ValueCount below 2 rules
                ' those keys out without the loop; the loop then rejects a single named value.
                If regSubKey.ValueCount < 2 AndAlso regSubKey.GetValue(String.Empty, String.Empty) = String.Empty Then
                    For Each valueName As String In regSubKey.GetValueNames
                        If valueName <> String.Empty Then
                            Return False
                        End If
                    Next
                    Return True
                End If
                Return False
            End If
        Catch except As System.Exception
            FileError(except)
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Rotates ASCII letters thirteen places within their case: codes 97 to 109 add 13 and 110 to
    ''' 122 subtract 13, and likewise 65 to 77 and 78 to 90. Example: a (97) becomes n (110), n
    ''' becomes a, and Z (90) becomes M (77). Other characters are kept, and applying the rotation
    ''' twice returns the input.
    ''' </summary>
    Private Function SubstituteChar(ByVal input As String) As String
        Try
            Dim result As String = String.Empty
            For i As Integer = 0 To input.Length - 1
                Dim charCode As Integer = AscW(input(i))
                If charCode >= 97 And charCode <= 109 Then
                    charCode += 13
                ElseIf charCode >= 110 And charCode <= 122 Then
                    charCode -= 13
                ElseIf charCode >= 65 And charCode <= 77 Then
                    charCode += 13
                ElseIf charCode >= 78 And charCode <= 90 Then
                    charCode -= 13
                End If
                result &= ChrW(charCode)
            Next
            Return result
        Catch ex As Exception
            FileError(ex)
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' Same data test as CheckEmptyKeys without the subkey condition. It returns True only when the
    ''' key opens and holds no named value and no default data, so a key with subkeys can still
    ''' count as empty. Example: a key with no values has ValueCount 0, the loop does not run, and
    ''' the result is True. Any open or read failure gives False.
    ''' </summary>
    Private Function CheckEmptyValues(ByVal RegKey As RegistryKey, ByVal RegSubKeyPath As String) As Boolean
        Dim regSubKey As RegistryKey = Nothing
        Try
            regSubKey = RegKey.OpenSubKey(RegSubKeyPath, True)
        Catch except As System.Exception
            FileError(except)
            Return False
        End Try

        Try
            If regSubKey.ValueCount < 2 AndAlso regSubKey.GetValue(String.Empty, String.Empty) = String.Empty Then
                For Each valueName As String In regSubKey.GetValueNames
                    If valueName <> String.Empty Then
                        Return False
                    End If
                Next
                Return True
            End If
        Catch except As System.Exception
            FileError(except)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' A letter is a character that either resource pattern matches. If matching throws, the
    ''' character counts as not a letter and ReconstructString copies it unchanged.
    ''' </summary>
    Private Function IsAlpha(ByVal testChar As Char) As Boolean
        Try
            Return IsLowerCaseAlpha(testChar) OrElse IsUpperCaseAlpha(testChar)
        Catch e As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Regex.IsMatch succeeds if the pattern matches anywhere in the one-character string, so the
    ''' pattern alone decides which characters count.
    ''' </summary>
    Private Function IsLowerCaseAlpha(ByVal testChar As Char) As Boolean
        Return Regex.IsMatch(testChar.ToString(), ResourceStrings.GetString(1497101168))
    End Function

    Private Function IsUpperCaseAlpha(ByVal testChar As Char) As Boolean
        Return Regex.IsMatch(testChar.ToString(), ResourceStrings.GetString(1497100954))
    End Function

    'Extracts the file path from a command line
    Private Function FindRealPath(ByVal cleanPath As String) As String
        Dim realPath As String
        Try
            If cleanPath <> String.Empty Then
                'Set all to lowercase
                cleanPath = cleanPath.ToLower
                ' The first branch applies only when the text lacks the second marker, so text
                ' containing it is tested against the later prefixes instead.
                If Not cleanPath.Contains(ResourceStrings.GetString(1497101027)) AndAlso cleanPath.StartsWith(ResourceStrings.GetString(1497101012)) AndAlso cleanPath <> ResourceStrings.GetString(1497101012) Then
                    cleanPath = Trim(Regex.Split(cleanPath, ResourceStrings.GetString(1497101012))(1))
                ElseIf cleanPath.StartsWith(ResourceStrings.GetString(1497101027)) AndAlso cleanPath <> ResourceStrings.GetString(1497101027) Then
                    cleanPath = Trim(Regex.Split(cleanPath, ResourceStrings.GetString(1497101027))(1))
                ElseIf cleanPath.StartsWith(ResourceStrings.GetString(1497100997)) AndAlso cleanPath <> ResourceStrings.GetString(1497100997) Then
                    cleanPath = cleanPath.Replace(ResourceStrings.GetString(1497095094), String.Empty)
                    cleanPath = Trim(Regex.Split(cleanPath, ResourceStrings.GetString(1497101027))(1))
                ElseIf cleanPath.StartsWith(Environment.SystemDirectory.ToLower() & ResourceStrings.GetString(1497100856)) AndAlso cleanPath <> Environment.SystemDirectory.ToLower() & ResourceStrings.GetString(1497100856) Then
                    cleanPath = Trim(Regex.Split(cleanPath, ResourceStrings.GetString(1497101027))(1))
                ElseIf cleanPath.StartsWith(Environment.SystemDirectory.Remove(0, 1).ToLower() & ResourceStrings.GetString(1497100856)) AndAlso cleanPath <> Environment.SystemDirectory.Remove(0, 1).ToLower() & ResourceStrings.GetString(1497100856) Then
                    cleanPath = Trim(Regex.Split(cleanPath, ResourceStrings.GetString(1497101027))(1))
                ElseIf cleanPath.StartsWith(ResourceStrings.GetString(1497095094) & Environment.SystemDirectory.ToLower() & ResourceStrings.GetString(1497100844)) AndAlso cleanPath <> ResourceStrings.GetString(1497095094) & Environment.SystemDirectory.ToLower() & ResourceStrings.GetString(1497100844) Then
                    cleanPath = cleanPath.Replace(ResourceStrings.GetString(1497095094), String.Empty)
                    cleanPath = Trim(Regex.Split(cleanPath, ResourceStrings.GetString(1497101027))(1))
                ElseIf cleanPath.StartsWith(ResourceStrings.GetString(1497095094) & Environment.SystemDirectory.Remove(0, 1).ToLower() & ResourceStrings.GetString(1497100844)) AndAlso cleanPath <> ResourceStrings.GetString(1497095094) & Environment.SystemDirectory.Remove(0, 1).ToLower() & ResourceStrings.GetString(1497100844) Then
                    cleanPath = cleanPath.Replace(ResourceStrings.GetString(1497095094), String.Empty)
                    cleanPath = Trim(Regex.Split(cleanPath, ResourceStrings.GetString(1497101027))(1))
                Else
                    Return String.Empty
                End If

                ' Only the part before the first comma is kept, trimmed.
                Dim pathList() As String = cleanPath.Split(","c)
                realPath = Trim(pathList(0))
                If realPath.StartsWith(ResourceStrings.GetString(1497095094)) AndAlso realPath.EndsWith(ResourceStrings.GetString(1497095094)) Then
                    ' Text wrapped in the quote string is split on the double-quote character, and
                    ' element 1 is what lies between the first two double quotes. With no double
                    ' quote present the index throws, and the Catch returns empty.
                    realPath = realPath.Split(""""c)(1)
                End If

                If realPath.StartsWith(ResourceStrings.GetString(1497100803)) Then
                    ' GetSystemDrive()(0) is the first character of the system drive root; it is
                    ' prefixed to text that starts with the given resource string.
                    realPath = GetSystemDrive()(0) & realPath
                End If
                ' A resource suffix is appended when another resource string is absent from the
                ' result.
                If Not realPath.Contains(ResourceStrings.GetString(1497089509)) Then
                    realPath &= ResourceStrings.GetString(1497100810)
                End If

                Return realPath
            End If
        Catch ex As Exception
            FileError(ex)
        End Try
        Return String.Empty
    End Function

    'Returns true if the entry points to a file or folder that can't be found
    Private Function IsMissingPath(ByVal inputPath As String) As Boolean
        ' Empty input counts as not a path; many callers rely on this to skip absent or unreadable
        ' data without a report.
        If inputPath = String.Empty Then
            Return False
        End If

        ' Environment references are expanded only when a marker string is present; text without
        ' it is passed on unchanged.
        If inputPath.Contains(ResourceStrings.GetString(1497100919)) Then
            inputPath = Environment.ExpandEnvironmentVariables(inputPath)
        End If
        If inputPath.Contains(ResourceStrings.GetString(1497100927)) Then
            inputPath = inputPath.Replace(ResourceStrings.GetString(1497100927), ResourceStrings.GetString(1497095391))
        End If

        ' Text containing the command-line marker is first reduced to its file path by
        ' FindRealPath. When the result has a _FilePattern match, existence alone decides the
        ' answer; otherwise checking continues on the reduced text. An exception here is reported,
        ' and checking continues with whatever inputPath then holds.
        If inputPath.ToLower.Contains(ResourceStrings.GetString(1497101012)) Then
            Try
                inputPath = FindRealPath(inputPath)
                If inputPath <> String.Empty Then
                    If Trim(Regex.Match(inputPath, _FilePattern).ToString) <> String.Empty Then
                        Return Not IsRealPath(inputPath)
                    End If
                Else
                    Return Not ExistsInSearchPath(inputPath)
                End If
            Catch ex As Exception
                FileError(ex)
            End Try
        End If

        ' Regex.Split yields two parts only when the pattern matches exactly once. Text with zero
        ' or several matches, or of three characters or fewer, therefore counts as not a path and
        ' returns False.
        If Regex.Split(inputPath, ResourceStrings.GetString(1497100902)).Length <> 2 OrElse inputPath.Length <= 3 Then
            Return False
        End If
        ' Existing text, or an existing path extracted from it by _FilePattern, ends the check
        ' with False.
        If IsRealPath(inputPath) Then
            Return False
        End If

        Dim filePath As String = Trim(Regex.Match(inputPath, _FilePattern).ToString)
        If IsRealPath(filePath) Then
            Return False
        End If

        Try
            ' Counts dot-separated parts: a.b.c gives 3, with last part c. CByte throws
            ' OverflowException beyond 255 parts; the Catch reports it, and the directory test
            ' below runs instead.
            Dim partCount As Byte = CByte(inputPath.Split("."c).Length)
            If partCount > 1 Then
                ' A last part without the joining string is read as an extension, so the text is
                ' treated as a file path, trimmed at two markers and re-matched. A last part
                ' containing the joining string means the dot was in a folder name, and the method
                ' returns False without checking that folder.
                If Not Trim(inputPath.Split("."c)(partCount - 1)).Contains(ResourceStrings.GetString(1497095391)) Then
                    If filePath.Contains(ResourceStrings.GetString(1497100886)) Then
                        filePath = Regex.Split(filePath, ResourceStrings.GetString(1497100886))(0)
                        filePath = Trim(Regex.Match(filePath, _FilePattern).ToString)
                    End If
                    If filePath.Contains(ResourceStrings.GetString(1497100865)) Then
                        filePath = Regex.Split(filePath, ResourceStrings.GetString(1497100865))(0)
                        filePath = Trim(Regex.Match(filePath, _FilePattern).ToString)
                    End If
                    ' An empty extraction is not reported, so only a concrete file path that does
                    ' not exist yields True.
                    If filePath = String.Empty Then
                        Return False
                    End If
                    If IsRealPath(filePath) Then
                        Return False
                    End If
                    Return True
                End If
                Return False
            End If
        Catch ex As Exception
            FileError(ex)
        End Try

        Try
            ' Reached by text without a dot, or after the overflow above. Text matching a resource
            ' pattern is tested as a folder, except that text with an extension not ending in the
            ' joining string is left alone, and text containing another resource string returns
            ' False. Otherwise the part before a marker and before the first semicolon is tested
            ' for existence.
            If Regex.IsMatch(inputPath, ResourceStrings.GetString(1497100872)) Then
                If Not inputPath.EndsWith(ResourceStrings.GetString(1497095391)) AndAlso Path.HasExtension(inputPath) Then
                    Return False
                End If
                If Not inputPath.Contains(ResourceStrings.GetString(1497099683)) Then
                    inputPath = Regex.Split(inputPath, ResourceStrings.GetString(1497100865))(0)
                    inputPath = inputPath.Split(";"c)(0)
                    If IsRealPath(inputPath) Then
                        Return False
                    End If
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            FileError(ex)
            Return False
        End Try
    End Function

    ' This function verifies that the file or path can be found
    Private Function IsRealPath(ByVal filepath As String) As Boolean
        Try
            If File.Exists(filepath) Then
                Return True
            ElseIf Directory.Exists(filepath) Then
                Return True
            End If
        Catch ex As System.Exception
            FileError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Finds the search-path variable by comparing every environment variable's lowercased name
    ''' with a resource string, so the variable's casing does not matter. Its value is split on
    ''' semicolons, and fileName is joined to each folder without doubling a trailing joining
    ''' string. Example: folders A and B give A, joiner, name and then B, joiner, name; the first
    ''' that exists returns True. With no such variable, the single empty folder yields the joining
    ''' string followed by the name.
    ''' </summary>
    Private Function ExistsInSearchPath(ByVal fileName As String) As Boolean
        Dim searchPath As String = String.Empty
        Dim enumerator As IDictionaryEnumerator = Environment.GetEnvironmentVariables().GetEnumerator()
        While enumerator.MoveNext()
            Dim entry As DictionaryEntry = CType(enumerator.Current, DictionaryEntry)
            If entry.Key.ToString().ToLower() = ResourceStrings.GetString(1497099691) Then
                searchPath = CStr(entry.Value)
            End If
        End While

        Dim candidate As String
        For Each folder As String In searchPath.Split(";"c)
            If folder.EndsWith(ResourceStrings.GetString(1497095391)) Then
                candidate = folder & fileName
            Else
                candidate = folder & ResourceStrings.GetString(1497095391) & fileName
            End If
            If IsRealPath(candidate) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Parent of the parent of the system directory; for a system directory two levels below a
    ''' drive root, this is that root.
    ''' </summary>
    Private Function GetSystemDrive() As String
        Return Directory.GetParent(Directory.GetParent(Environment.SystemDirectory).ToString()).ToString()
    End Function

#End Region

End Class
