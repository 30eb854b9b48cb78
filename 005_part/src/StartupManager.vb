' Lists startup-style entries from several registry locations into ListViews and switches each
' entry between two states, either by setting a flag value, renaming a value or moving a key under
' a prefixed name. PopulateStartupList picks the registry source by the ListView's Name and adds
' one eight-cell row per matching entry. The cells are name, description, status, source path, raw
' registry name, executable path and existence marker. ShowSelectedItemDetails and
' ToggleStartupEntry read the selected row back by cell index, so all three must agree on that
' layout; the per-user list built in the Case Else branch uses a different order. Module fields
' lea, leu, lu and entryRow are scratch state that each call overwrites.
Imports Microsoft.Win32

Module StartupManager

    Public _isInitialized As Boolean = False
    ''' <summary>
    ''' Current subkey name during enumeration; it is also the For Each control variable in several
    ''' branches of PopulateStartupList.
    ''' </summary>
    Dim lea As String
    ''' <summary>
    ''' Current value name when PopulateStartupList enumerates values instead of subkeys.
    ''' </summary>
    Dim leu As String
    Dim entryRow As ListViewItem
    ''' <summary>
    ''' Last opened registry key. In the last two ListView branches it is reassigned inside the loop
    ''' to the per-entry key, after GetSubKeyNames has already produced the array being iterated.
    ''' </summary>
    Dim lu As RegistryKey
    Public _statusText As String
    Public _searchBox As TextBox
    Public _applyChanges As Boolean

    ''' <summary>
    ''' Each call builds a new ListViewItem from the array's current strings.
    ''' ShowSelectedItemDetails can therefore overwrite one shared array between calls without
    ''' changing rows already added.
    ''' </summary>
    Private Sub AddListItem(ByVal itms() As String, ByVal lstv As ListView)

        Dim lvi As New ListViewItem(itms)

        lstv.Items.Add(lvi)

    End Sub

    ''' <summary>
    ''' Copies depth-first: every value of CurrentKey first, then each subkey, recursing into a
    ''' created-or-opened child of NewKey with the same name. Exceptions are not caught here, so a
    ''' failure part-way leaves a partial copy and reaches the caller. DoEvents keeps the UI pumping
    ''' during large copies.
    ''' </summary>
    Private Sub CopyRegistryKey(ByVal CurrentKey As RegistryKey, ByVal NewKey As RegistryKey)

        Dim valueIndex As Integer, lvName() As String, lSubK() As String
        Dim lSubS As Integer
        lvName = CurrentKey.GetValueNames()
        For valueIndex = 0 To lvName.Length - 1
            NewKey.SetValue(lvName(valueIndex), CurrentKey.GetValue(lvName(valueIndex)))
            Application.DoEvents()
        Next

        lSubK = CurrentKey.GetSubKeyNames()
        For lSubS = 0 To lSubK.Length - 1
            ' CreateSubKey opens the target child if it already exists, so copying onto an
            ' existing key merges into it rather than failing.
            CopyRegistryKey(CurrentKey.OpenSubKey(lSubK(lSubS), True), NewKey.CreateSubKey(lSubK(lSubS)))
            Application.DoEvents()
        Next

    End Sub

    ''' <summary>
    ''' Any exception is swallowed, so the caller cannot tell whether the file was actually removed.
    ''' </summary>
    Public Sub DeleteFileSafely(ByVal File As String)

        Try

            System.IO.File.Delete(File)

        Catch eLocal As Exception

        End Try

    End Sub

    ''' <summary>
    ''' An empty Value removes the whole subtree at Path; otherwise only the named value inside Path
    ''' is removed. Because VB's = treats Nothing as equal to String.Empty, a Nothing Value also
    ''' removes the subtree.
    ''' </summary>
    Public Sub DeleteRegistryEntry(ByVal Key As RegistryKey, ByVal Path As String, ByVal Value As String)

        If Value = String.Empty Then
            Try
                Key.DeleteSubKeyTree(Path)
            Catch ex As Exception
            End Try
        Else
            Try
                ' A missing Path makes OpenSubKey return Nothing, and the resulting
                ' NullReferenceException is swallowed by the Catch below, so nothing is reported.
                Dim RegKey As RegistryKey = Key.OpenSubKey(Path, True)

                RegKey.DeleteValue(Value)
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Reads the default value of the ClassesRoot key formed from a decoded prefix followed by
    ''' FileExt.
    ''' </summary>
    Public Function GetFileTypeName(ByVal FileExt As String) As String

        Dim RegKey As RegistryKey
        Dim sBuffer As String

        Try

            RegKey = Registry.ClassesRoot

            ' If the key is missing, OpenSubKey returns Nothing; if it has no default value,
            ' GetValue returns Nothing. Either way ToString or the member access throws, and the
            ' Catch turns that into String.Empty.
            sBuffer = RegKey.OpenSubKey(StringDecoder.zi(-474932036) & FileExt).GetValue(String.Empty).ToString()

        Catch e As Exception

            Return String.Empty

        End Try

        Return sBuffer

    End Function

    ''' <summary>
    ''' Fills l2 with label/value pairs describing the first selected row of l1. Clearing first
    ''' means l2 is left empty when nothing is selected.
    ''' </summary>
    Public Sub ShowSelectedItemDetails(ByVal l1 As ListView, ByVal l2 As ListView)

        l2.Items.Clear()

        If l1.SelectedItems.Count = 0 Then
        Else

            ' The six cell reads sit outside any Try. Rows from PopulateStartupList always have
            ' eight cells because they are built from an eight-element array, so these reads
            ' succeed for them.
            Dim f1 As String = l1.SelectedItems.Item(0).Text
            Dim f2 As String = l1.SelectedItems.Item(0).SubItems.Item(1).Text
            Dim f3 As String = l1.SelectedItems.Item(0).SubItems.Item(2).Text
            Dim f4 As String = l1.SelectedItems.Item(0).SubItems.Item(3).Text
            Dim f5 As String = l1.SelectedItems.Item(0).SubItems.Item(4).Text
            Dim f6 As String = l1.SelectedItems.Item(0).SubItems.Item(5).Text

            ' Two-element array reused for every detail row: index 0 holds the label and index 1
            ' the value.
            Dim ing(1) As String

            ' The list named here is the per-user list from the Case Else branch of
            ' PopulateStartupList, whose rows have a different cell layout. Only that list skips
            ' the file-based details.
            If l1.Name <> StringDecoder.zi(-474932206) Then

                ' fvi stays Nothing when f6 is empty, when it starts with the decoded prefix, or
                ' when version lookup fails. Each later read of a fvi member then throws, and its
                ' Try drops only that one detail row.
                Dim fvi As FileVersionInfo = Nothing
                If f6 <> String.Empty Then
                    If Not f6.ToLower().StartsWith(StringDecoder.zi(-474939098)) Then
                        Try
                            fvi = FileVersionInfo.GetVersionInfo(f6)
                        Catch ex As Exception
                        End Try
                    End If
                End If

                ' Every detail gets its own Try, so a failing detail is left out while the others
                ' still appear, in this fixed order.
                Try
                    ing(1) = f1
                    ing(0) = StringDecoder.zi(-474913486)

                    AddListItem(ing, l2)
                Catch ex As Exception
                End Try

                Try
                    ing(1) = f2
                    ing(0) = StringDecoder.zi(-474913588)

                    AddListItem(ing, l2)
                Catch ex As Exception
                End Try

                Try
                    ing(1) = fvi.CompanyName
                    ing(0) = StringDecoder.zi(-474927946)

                    AddListItem(ing, l2)
                Catch ex As Exception
                End Try

                Try
                    ing(1) = f6
                    ing(0) = StringDecoder.zi(-474937139)

                    AddListItem(ing, l2)
                Catch ex As Exception
                End Try

                Try
                    ing(1) = fvi.FileVersion
                    ing(0) = StringDecoder.zi(-474925691)

                    AddListItem(ing, l2)
                Catch ex As Exception
                End Try

                Try
                    ' FileInfo rejects an empty path by throwing, and Length throws for a missing
                    ' file, so both cases drop only the size row.
                    Dim FileInfo As New System.IO.FileInfo(f6)
                    ' The Long length is formatted with a decoded pattern before it goes into the
                    ' string cell.
                    ing(1) = Format(FileInfo.Length, StringDecoder.zi(-474927962))
                    ing(0) = StringDecoder.zi(-474927980)

                    AddListItem(ing, l2)
                Catch ex As Exception
                End Try
                Try
                    Dim FileInfo As New System.IO.FileInfo(f6)
                    ' The DateTime is converted implicitly to a string using the current culture's
                    ' format.
                    ing(1) = FileInfo.CreationTimeUtc
                    ing(0) = StringDecoder.zi(-474927877)

                    AddListItem(ing, l2)
                Catch ex As Exception
                End Try

                Try
                    ing(1) = fvi.Language
                    ing(0) = StringDecoder.zi(-474927889)

                    AddListItem(ing, l2)
                Catch ex As Exception
                End Try

            Else
                ' For the per-user list, column 0 is the entry name and column 3 holds the default
                ' value read from the entry's key at population time.
                Try
                    ing(1) = f1
                    ing(0) = StringDecoder.zi(-474937115)

                    AddListItem(ing, l2)
                Catch ex As Exception
                End Try

                Try
                    ing(1) = f4
                    ing(0) = StringDecoder.zi(-474927912)

                    AddListItem(ing, l2)
                Catch ex As Exception
                End Try
            End If

        End If

    End Sub

    ''' <summary>
    ''' Reads the default value of a ClassesRoot key built from a decoded prefix, FileExt and a
    ''' decoded suffix. A missing key throws inside the Try and yields String.Empty, as does an
    ''' absent default value through the GetValue default.
    ''' </summary>
    Public Function GetExecutablePath(ByVal FileExt As String) As String

        Dim RegKey As RegistryKey
        Dim StrSrc As String

        Try

            RegKey = Registry.ClassesRoot

            ' The Object returned by GetValue is converted implicitly to String. A non-string
            ' default value would go through VB conversion or throw, and the Catch handles the
            ' throw.
            StrSrc = RegKey.OpenSubKey(StringDecoder.zi(-474932036) + FileExt + StringDecoder.zi(-474927925)).GetValue(String.Empty, String.Empty)

        Catch e As Exception

            Return String.Empty

        End Try

        Return StrSrc

    End Function

    ''' <summary>
    ''' Appends rows to List without clearing it first, so a caller wanting a fresh view must clear
    ''' it beforehand. Items is reused for every row in this call and only the cells each branch
    ''' assigns are refreshed. Items(7) is never assigned.
    ''' </summary>
    Public Sub PopulateStartupList(ByVal List As ListView)

        Dim Items(7) As String

        Try
            ' Each Case compares against a decoded ListView name. A name matching no Case, and not
            ' matching the one checked in Case Else, adds no rows.
            Select Case List.Name
                Case StringDecoder.zi(-474931214)
                    ' Keys are opened read-only here. Enabling or disabling happens in
                    ' ToggleStartupEntry, which reopens them writable.
                    lu = Registry.LocalMachine.OpenSubKey(StringDecoder.zi(-474927811))
                    Dim subKeyNames() As String = lu.GetSubKeyNames()
                    Dim a As Integer = 0
                    While a < subKeyNames.Length
                        lea = subKeyNames(a)
                        Try
                            ' Only subkey names with both the decoded prefix and the decoded
                            ' suffix are listed. Everything else under the key is ignored.
                            If lea.StartsWith(StringDecoder.zi(-474927747)) AndAlso lea.EndsWith(StringDecoder.zi(-474927755)) Then
                                Items(0) = lea
                                ' For this list the status comes from a separate flag key checked
                                ' by IsEntryFlagged, not from the entry's name. That is why
                                ' toggling it only calls SetEntryFlag.
                                If IsEntryFlagged(lea) Then
                                    Items(2) = StringDecoder.zi(-474921249)
                                Else : Items(2) = StringDecoder.zi(-474937525)
                                End If
                                Items(1) = GetFileTypeName(Items(0))
                                Items(3) = StringDecoder.zi(-474927811)
                                Items(4) = lea
                                Items(5) = GetExecutablePath(Items(0))
                                ' OrElse stops File.Exists from being called on an empty path.
                                ' Environment variables in the stored path are expanded before the
                                ' existence check. Either failure sets the marker that colours the
                                ' row red below.
                                If Items(5) = String.Empty OrElse Not System.IO.File.Exists(Environment.ExpandEnvironmentVariables(Items(5))) Then
                                    Items(6) = StringDecoder.zi(-474927763)
                                Else : Items(6) = StringDecoder.zi(-474923914)
                                End If
                                entryRow = New ListViewItem(Items)
                                ' The status string assigned in the flagged case selects image 1,
                                ' and any other status selects image 0. ToggleStartupEntry flips
                                ' between the same two images.
                                If Items(2) = StringDecoder.zi(-474921249) Then
                                    entryRow.ImageIndex = 1
                                Else : entryRow.ImageIndex = 0
                                End If
                                If Items(6) = StringDecoder.zi(-474927763) Then entryRow.ForeColor = Color.Red
                                List.Items.Add(entryRow)
                                Application.DoEvents()
                            End If
                        Catch ex As Exception
                        End Try
                        a += 1
                    End While

                    ' A second source feeds the same ListView. Its toggle also goes through
                    ' SetEntryFlag by name alone, so an entry with the same name in both sources
                    ' shares one flag.
                    lu = Registry.CurrentUser.OpenSubKey(StringDecoder.zi(-474927787))
                    For Each lea In lu.GetSubKeyNames()
                        Try
                            If lea.StartsWith(StringDecoder.zi(-474927747)) AndAlso lea.EndsWith(StringDecoder.zi(-474927755)) Then
                                ' Opens a per-entry CurrentUser key made from a decoded prefix,
                                ' the entry name and a decoded suffix. It is read-only and used
                                ' only for the filter below.
                                Dim entryKey As RegistryKey = Registry.CurrentUser.OpenSubKey(StringDecoder.zi(-474927725) & lea & StringDecoder.zi(-474927656))
                                ' Both values default to 0 when absent, so an entry lacking the
                                ' second value is never listed. A missing per-entry key leaves
                                ' entryKey Nothing, and the Catch skips the entry.
                                If entryKey.GetValue(StringDecoder.zi(-474913702), 0) = 0 AndAlso entryKey.GetValue(StringDecoder.zi(-474927672), 0) = 1 Then
                                    Items(0) = lea
                                    If IsEntryFlagged(lea) Then
                                        Items(2) = StringDecoder.zi(-474921249)
                                    Else : Items(2) = StringDecoder.zi(-474937525)
                                    End If
                                    Items(1) = GetFileTypeName(Items(0))
                                    Items(3) = StringDecoder.zi(-474927787)
                                    Items(4) = lea
                                    Items(5) = GetExecutablePath(Items(0))
                                    If Items(5) = String.Empty OrElse Not System.IO.File.Exists(Environment.ExpandEnvironmentVariables(Items(5))) Then
                                        Items(6) = StringDecoder.zi(-474927763)
                                    Else : Items(6) = StringDecoder.zi(-474923914)
                                    End If
                                    entryRow = New ListViewItem(Items)
                                    If Items(2) = StringDecoder.zi(-474921249) Then
                                        entryRow.ImageIndex = 1
                                    Else : entryRow.ImageIndex = 0
                                    End If
                                    If Items(6) = StringDecoder.zi(-474927763) Then entryRow.ForeColor = Color.Red
                                    List.Items.Add(entryRow)
                                    Application.DoEvents()
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                ' Disabled entries are subkeys whose names start with a decoded marker. Remove(0,
                ' 1) strips exactly one leading character, so Items(0) shows the bare name while
                ' Items(4) keeps the raw key name.
                Case StringDecoder.zi(-474931231)
                    lu = Registry.LocalMachine.OpenSubKey(StringDecoder.zi(-474927675))
                    For Each lea In lu.GetSubKeyNames()
                        Try
                            ' An entry whose name ends with the suffix but starts with neither
                            ' prefix does not reassign Items(0) or Items(2) in this iteration.
                            If lea.EndsWith(StringDecoder.zi(-474927755)) Then
                                If lea.StartsWith(StringDecoder.zi(-474928523)) Then
                                    Items(0) = lea.Remove(0, 1)
                                    Items(2) = StringDecoder.zi(-474921249)
                                ElseIf lea.StartsWith(StringDecoder.zi(-474927747)) Then
                                    Items(0) = lea
                                    Items(2) = StringDecoder.zi(-474937525)
                                End If
                                Items(1) = GetFileTypeName(Items(0))
                                Items(3) = StringDecoder.zi(-474927675)
                                Items(4) = lea
                                Items(5) = GetExecutablePath(Items(0))
                                If Items(5) = String.Empty OrElse Not System.IO.File.Exists(Environment.ExpandEnvironmentVariables(Items(5))) Then
                                    Items(6) = StringDecoder.zi(-474927763)
                                Else : Items(6) = StringDecoder.zi(-474923914)
                                End If
                                entryRow = New ListViewItem(Items)
                                If Items(2) = StringDecoder.zi(-474921249) Then
                                    entryRow.ImageIndex = 1
                                Else : entryRow.ImageIndex = 0
                                End If
                                If Items(6) = StringDecoder.zi(-474927763) Then entryRow.ForeColor = Color.Red
                                List.Items.Add(entryRow)
                                Application.DoEvents()
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                ' This source lists value names, not subkeys. Items(1) is the value's own data, so
                ' a non-string value goes through VB conversion or makes the Try skip the entry.
                Case StringDecoder.zi(-474931245)
                    lu = Registry.LocalMachine.OpenSubKey(StringDecoder.zi(-474924198))

                    For Each leu In lu.GetValueNames()
                        Try

                            If leu.EndsWith(StringDecoder.zi(-474927755)) Then
                                If leu.StartsWith(StringDecoder.zi(-474928523)) Then
                                    Items(0) = leu.Remove(0, 1)
                                    Items(2) = StringDecoder.zi(-474921249)
                                ElseIf leu.StartsWith(StringDecoder.zi(-474927747)) Then
                                    Items(0) = leu
                                    Items(2) = StringDecoder.zi(-474937525)
                                End If
                                Items(1) = lu.GetValue(leu, String.Empty)
                                Items(3) = StringDecoder.zi(-474924198)
                                Items(4) = leu
                                Items(5) = GetExecutablePath(Items(0))
                                If Items(5) = String.Empty OrElse Not System.IO.File.Exists(Environment.ExpandEnvironmentVariables(Items(5))) Then
                                    Items(6) = StringDecoder.zi(-474927763)
                                Else : Items(6) = StringDecoder.zi(-474923914)
                                End If
                                entryRow = New ListViewItem(Items)
                                If Items(2) = StringDecoder.zi(-474921249) Then
                                    entryRow.ImageIndex = 1
                                Else : entryRow.ImageIndex = 0
                                End If
                                If Items(6) = StringDecoder.zi(-474927763) Then entryRow.ForeColor = Color.Red
                                List.Items.Add(entryRow)
                                Application.DoEvents()
                            End If
                        Catch
                        End Try
                    Next
                ' Enumerates subkeys of a ClassesRoot key, skipping eight decoded names. Items(3)
                ' records that key's path so ToggleStartupEntry can rename subkeys under it.
                Case StringDecoder.zi(-474931263)
                    For Each lea In Registry.ClassesRoot.OpenSubKey(StringDecoder.zi(-474937111)).GetSubKeyNames()
                        If lea <> StringDecoder.zi(-474928532) And lea <> StringDecoder.zi(-474928449) And lea <> StringDecoder.zi(-474928502) And lea <> StringDecoder.zi(-474928411) And lea <> StringDecoder.zi(-474928336) And lea <> StringDecoder.zi(-474928381) And lea <> StringDecoder.zi(-474928290) And lea <> StringDecoder.zi(-474928215) Then
                            If lea.EndsWith(StringDecoder.zi(-474927755)) Then
                                Try
                                    ' Two candidate child paths are tried in order. An entry is
                                    ' listed only if one of them exists, and the first that exists
                                    ' supplies the description.
                                    lu = Registry.ClassesRoot.OpenSubKey(StringDecoder.zi(-474932036) & lea & StringDecoder.zi(-474928252))
                                    If lu Is Nothing Then
                                        lu = Registry.ClassesRoot.OpenSubKey(StringDecoder.zi(-474932036) & lea & StringDecoder.zi(-474929089))
                                    End If
                                    If Not lu Is Nothing Then
                                        If lea.StartsWith(StringDecoder.zi(-474928523)) Then
                                            Items(0) = lea.Remove(0, 1)
                                            Items(2) = StringDecoder.zi(-474921249)
                                        ElseIf lea.StartsWith(StringDecoder.zi(-474927747)) Then
                                            Items(0) = lea
                                            Items(2) = StringDecoder.zi(-474937525)
                                        End If
                                        Items(1) = lu.GetValue(String.Empty)
                                        Items(3) = StringDecoder.zi(-474937111)
                                        Items(4) = lea
                                        ' The raw name is passed here, marker included, while the
                                        ' other branches pass the stripped Items(0).
                                        Items(5) = GetExecutablePath(lea)
                                        If Items(5) = String.Empty OrElse Not System.IO.File.Exists(Environment.ExpandEnvironmentVariables(Items(5))) Then
                                            Items(6) = StringDecoder.zi(-474927763)
                                        Else : Items(6) = StringDecoder.zi(-474923914)
                                        End If
                                        entryRow = New ListViewItem(Items)
                                        If Items(2) = StringDecoder.zi(-474921249) Then
                                            entryRow.ImageIndex = 1
                                        Else : entryRow.ImageIndex = 0
                                        End If
                                        If Items(6) = StringDecoder.zi(-474927763) Then entryRow.ForeColor = Color.Red
                                        List.Items.Add(entryRow)
                                        Application.DoEvents()
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    Next
                ' Entries are subkeys of an HKLM path. lu is reopened per entry to read that
                ' entry's values, while the loop keeps iterating the name array it already
                ' fetched.
                Case StringDecoder.zi(-474932174)
                    lu = Registry.LocalMachine.OpenSubKey(StringDecoder.zi(-474929038))
                    For Each lea In lu.GetSubKeyNames()
                        Try
                            lu = Registry.LocalMachine.OpenSubKey(StringDecoder.zi(-474929084) & lea)
                            If lea.EndsWith(StringDecoder.zi(-474927755)) Then
                                If lea.StartsWith(StringDecoder.zi(-474928523)) Then
                                    Items(0) = lea.Remove(0, 1)
                                    Items(2) = StringDecoder.zi(-474921249)
                                ElseIf lea.StartsWith(StringDecoder.zi(-474927747)) Then
                                    Items(0) = lea
                                    Items(2) = StringDecoder.zi(-474937525)
                                End If
                                Items(1) = lu.GetValue(StringDecoder.zi(-474924426))
                                Items(1) = lu.GetValue(StringDecoder.zi(-474924426))
                                ' VB treats Nothing as equal to String.Empty, so a missing value
                                ' and an empty value both skip the entry.
                                If Items(1) <> String.Empty Then
                                    Items(3) = StringDecoder.zi(-474929038)
                                    Items(4) = lea
                                    Items(5) = String.Empty
                                    ' The decoded kind selects where the executable path comes
                                    ' from. One kind reads a path value directly and falls back to
                                    ' resolving an identifier value through GetExecutablePath. The
                                    ' other kind only resolves an identifier. An unrecognised kind
                                    ' leaves Items(5) empty.
                                    Dim kind As String = lu.GetValue(StringDecoder.zi(-474937111), String.Empty)
                                    If kind = String.Empty Then
                                        Items(6) = StringDecoder.zi(-474927763)
                                    Else
                                        If kind.ToLower = StringDecoder.zi(-474929011) Then
                                            Items(5) = lu.GetValue(StringDecoder.zi(-474924400), String.Empty)
                                            If Items(5) = String.Empty Then
                                                Items(5) = GetExecutablePath(lu.GetValue(StringDecoder.zi(-474928936), String.Empty))
                                            End If
                                        ElseIf kind.ToLower = StringDecoder.zi(-474928957) Then
                                            Items(5) = GetExecutablePath(lu.GetValue(StringDecoder.zi(-474928866), String.Empty))
                                        End If
                                        ' InStr is 1-based and returns 0 when the substring is
                                        ' absent. A path containing the decoded substring
                                        ' therefore counts as present without any file check. An
                                        ' empty path fails File.Exists and gets the marker.
                                        If InStr(Items(5).ToLower, StringDecoder.zi(-474939098)) = 0 AndAlso Not System.IO.File.Exists(Environment.ExpandEnvironmentVariables(Items(5))) Then
                                            Items(6) = StringDecoder.zi(-474927763)
                                        Else
                                            Items(6) = StringDecoder.zi(-474923914)
                                        End If
                                    End If
                                    entryRow = New ListViewItem(Items)
                                    If Items(2) = StringDecoder.zi(-474921249) Then
                                        entryRow.ImageIndex = 1
                                    Else : entryRow.ImageIndex = 0
                                    End If
                                    If Items(6) = StringDecoder.zi(-474927763) Then entryRow.ForeColor = Color.Red
                                    List.Items.Add(entryRow)
                                    Application.DoEvents()
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                ' Same source path and resolution as the previous branch. This list differs only
                ' in which value must be non-empty for the entry to be listed and shown as its
                ' description.
                Case StringDecoder.zi(-474932191)
                    lu = Registry.LocalMachine.OpenSubKey(StringDecoder.zi(-474929038))
                    For Each lea In lu.GetSubKeyNames()
                        Try
                            lu = Registry.LocalMachine.OpenSubKey(StringDecoder.zi(-474929084) & lea)
                            If lea.EndsWith(StringDecoder.zi(-474927755)) Then
                                If lea.StartsWith(StringDecoder.zi(-474928523)) Then
                                    Items(0) = lea.Remove(0, 1)
                                    Items(2) = StringDecoder.zi(-474921249)
                                ElseIf lea.StartsWith(StringDecoder.zi(-474927747)) Then
                                    Items(0) = lea
                                    Items(2) = StringDecoder.zi(-474937525)
                                End If
                                Items(1) = lu.GetValue(StringDecoder.zi(-474928882))
                                If Items(1) <> String.Empty Then
                                    Items(3) = StringDecoder.zi(-474929038)
                                    Items(4) = lea
                                    Items(5) = String.Empty
                                    Dim kind As String = lu.GetValue(StringDecoder.zi(-474937111), String.Empty)
                                    If kind = String.Empty Then
                                        Items(6) = StringDecoder.zi(-474927763)
                                    Else
                                        If kind.ToLower = StringDecoder.zi(-474929011) Then
                                            Items(5) = lu.GetValue(StringDecoder.zi(-474924400), String.Empty)
                                            If Items(5) = String.Empty Then
                                                Items(5) = GetExecutablePath(lu.GetValue(StringDecoder.zi(-474928936), String.Empty))
                                            End If
                                        ElseIf kind.ToLower = StringDecoder.zi(-474928957) Then
                                            Items(5) = GetExecutablePath(lu.GetValue(StringDecoder.zi(-474928866), String.Empty))
                                        End If
                                        If InStr(Items(5).ToLower, StringDecoder.zi(-474939098)) = 0 AndAlso Not System.IO.File.Exists(Environment.ExpandEnvironmentVariables(Items(5))) Then
                                            Items(6) = StringDecoder.zi(-474927763)
                                        Else
                                            Items(6) = StringDecoder.zi(-474923914)
                                        End If
                                    End If
                                    entryRow = New ListViewItem(Items)
                                    If Items(2) = StringDecoder.zi(-474921249) Then
                                        entryRow.ImageIndex = 1
                                    Else : entryRow.ImageIndex = 0
                                    End If
                                    If Items(6) = StringDecoder.zi(-474927763) Then entryRow.ForeColor = Color.Red
                                    List.Items.Add(entryRow)
                                    Application.DoEvents()
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                ' The per-user list uses its own layout: column 1 is status, column 2 the key path
                ' and column 3 the default value of the entry's key. Status here is always the
                ' non-flag string and the image is always 0.
                Case Else
                    If List.Name = StringDecoder.zi(-474932206) Then
                        lu = Registry.CurrentUser.OpenSubKey(StringDecoder.zi(-474928769))
                        ' This key may be absent, so it is checked for Nothing. The outer Catch
                        ' would otherwise end the whole population silently.
                        If Not lu Is Nothing Then
                            For Each lea In lu.GetSubKeyNames()
                                Try
                                    Items(0) = lea
                                    Items(1) = StringDecoder.zi(-474937525)
                                    Items(2) = StringDecoder.zi(-474928769)
                                    ' A missing entry key makes OpenSubKey return Nothing and the
                                    ' inner Catch skips just that entry.
                                    Items(3) = Registry.CurrentUser.OpenSubKey(StringDecoder.zi(-474928820) & lea).GetValue(String.Empty, String.Empty)
                                    entryRow = New ListViewItem(Items)
                                    entryRow.ImageIndex = 0
                                    List.Items.Add(entryRow)
                                    Application.DoEvents()
                                Catch
                                End Try
                            Next
                        End If
                    End If
            End Select
        Catch ex As Exception
        End Try

        ' Selects the first row, which may be a row that existed before this call, because rows
        ' are appended.
        If List.Items.Count <> 0 Then List.Items(0).Selected = True

    End Sub

    ''' <summary>
    ''' Same lookup as GetExecutablePath but with a different decoded suffix. A missing key or
    ''' missing default value yields String.Empty.
    ''' </summary>
    Public Function GetShellVerbPath(ByVal FileExt As String) As String

        Dim RegKey As RegistryKey
        Dim StrSrc As String

        Try

            RegKey = Registry.ClassesRoot

            StrSrc = RegKey.OpenSubKey(StringDecoder.zi(-474932036) + FileExt + StringDecoder.zi(-474928752)).GetValue(String.Empty, String.Empty)

        Catch e As Exception

            Return String.Empty

        End Try

        Return StrSrc

    End Function

    ''' <summary>
    ''' Moves key Path from under k1 to NewK under k2 by copying first and deleting afterwards. If
    ''' the copy throws, the source is kept and the exception reaches the caller. A missing Path
    ''' makes k1_ID Nothing and throws on SubKeyCount.
    ''' </summary>
    Private Sub MoveRegistryKey(ByVal k1 As RegistryKey, ByVal Path As String, ByVal k2 As RegistryKey, ByVal NewK As String)

        Dim k1_ID As RegistryKey
        Dim childCount As Integer

        k1_ID = k1.OpenSubKey(Path, True)
        childCount = k1_ID.SubKeyCount

        CopyRegistryKey(k1_ID, k2.CreateSubKey(NewK))

        ' DeleteSubKey throws on a key that still has children, so the tree variant is used
        ' whenever the key has subkeys.
        If childCount <> 0 Then
            k1.DeleteSubKeyTree(Path)
        Else
            k1.DeleteSubKey(Path)
        End If

    End Sub

    ''' <summary>
    ''' Renames child kNam of Path to NewK within the same parent. For example, with Path P, kNam A
    ''' and NewK set to the marker followed by A, P\A is copied into the marked sibling and then P\A
    ''' is deleted.
    ''' </summary>
    Private Sub MoveRegistrySubKey(ByVal k1 As RegistryKey, ByVal Path As String, ByVal kNam As String, ByVal NewK As String)

        Dim k1_ID As RegistryKey
        Dim k2 As RegistryKey

        k1_ID = k1.OpenSubKey(Path + StringDecoder.zi(-474928766) + kNam, True)

        k2 = k1.OpenSubKey(Path, True).CreateSubKey(NewK)

        CopyRegistryKey(k1_ID, k2)

        ' If deleting the tree fails, a plain DeleteSubKey is tried. Any failure of that second
        ' attempt reaches the caller while the copy is already in place.
        Try
            k1.OpenSubKey(Path, True).DeleteSubKeyTree(kNam)
        Catch
            k1.OpenSubKey(Path, True).DeleteSubKey(kNam)
        End Try

    End Sub

    ''' <summary>
    ''' Renames a value by writing its data under NewK and then deleting kNam. If kNam is absent,
    ''' NewK receives an empty string.
    ''' </summary>
    Private Sub RenameRegistryValue(ByVal k1 As RegistryKey, ByVal Path As String, ByVal kNam As String, ByVal NewK As String)

        Dim k1_ID As RegistryKey

        k1_ID = k1.OpenSubKey(Path, True)
        k1_ID.SetValue(NewK, k1_ID.GetValue(kNam, String.Empty))

        ' Passing False means an already-missing value does not throw.
        k1_ID.DeleteValue(kNam, False)

    End Sub

    ''' <summary>
    ''' Requires a selected row, because SelectedItems.Item(0) throws otherwise. The status cell
    ''' decides the direction: the non-flag status string means move to the flagged form, anything
    ''' else means move back. The registry change runs before the row is updated, so a throwing move
    ''' leaves the row unchanged.
    ''' </summary>
    Public Sub ToggleStartupEntry(ByVal l1 As ListView)

        Dim f1 As String = l1.SelectedItems.Item(0).Text
        Dim f2 As String = l1.SelectedItems.Item(0).SubItems.Item(1).Text
        Dim f3 As String = l1.SelectedItems.Item(0).SubItems.Item(2).Text
        Dim f4 As String = l1.SelectedItems.Item(0).SubItems.Item(3).Text
        Dim f5 As String = l1.SelectedItems.Item(0).SubItems.Item(4).Text

        Select Case l1.Name

            ' For this list only the flag value changes. The entry's own key and name stay where
            ' they are.
            Case StringDecoder.zi(-474931214)

                If f3 = StringDecoder.zi(-474937525) Then
                    SetEntryFlag(f1, True)

                    l1.SelectedItems(0).SubItems(2).Text = StringDecoder.zi(-474921249)
                    l1.SelectedItems(0).ImageIndex = 1
                Else
                    SetEntryFlag(f1, False)

                    l1.SelectedItems(0).SubItems(2).Text = StringDecoder.zi(-474937525)
                    l1.SelectedItems(0).ImageIndex = 0
                End If
            Case StringDecoder.zi(-474931231)
                If f3 = StringDecoder.zi(-474937525) Then

                    ' f4 is the parent path recorded at population time. The child f1 is renamed
                    ' to the marker plus f1, which is the form the matching PopulateStartupList
                    ' branch strips with Remove(0, 1).
                    MoveRegistrySubKey(Registry.LocalMachine, f4, f1, StringDecoder.zi(-474928647) & f1)

                    l1.SelectedItems(0).SubItems(2).Text = StringDecoder.zi(-474921249)
                    l1.SelectedItems(0).ImageIndex = 1
                Else
                    ' Reverse direction: the marked child is moved back to the bare name f1.
                    MoveRegistrySubKey(Registry.LocalMachine, f4, StringDecoder.zi(-474928647) & f1, f1)

                    l1.SelectedItems(0).SubItems(2).Text = StringDecoder.zi(-474937525)
                    l1.SelectedItems(0).ImageIndex = 0
                End If
            ' This source holds entries as values, so values are renamed instead of keys being
            ' moved.
            Case StringDecoder.zi(-474931245)
                If f3 = StringDecoder.zi(-474937525) Then
                    RenameRegistryValue(Registry.LocalMachine, f4, f1, StringDecoder.zi(-474928647) & f1)

                    l1.SelectedItems(0).SubItems(2).Text = StringDecoder.zi(-474921249)
                    l1.SelectedItems(0).ImageIndex = 1
                Else
                    RenameRegistryValue(Registry.LocalMachine, f4, StringDecoder.zi(-474928647) & f1, f1)

                    l1.SelectedItems(0).SubItems(2).Text = StringDecoder.zi(-474937525)
                    l1.SelectedItems(0).ImageIndex = 0
                End If
            Case StringDecoder.zi(-474931263)
                If f3 = StringDecoder.zi(-474937525) Then

                    MoveRegistrySubKey(Registry.ClassesRoot, f4, f1, StringDecoder.zi(-474928647) & f1)

                    l1.SelectedItems(0).SubItems(2).Text = StringDecoder.zi(-474921249)
                    l1.SelectedItems(0).ImageIndex = 1
                Else
                    MoveRegistrySubKey(Registry.ClassesRoot, f4, StringDecoder.zi(-474928647) & f1, f1)

                    l1.SelectedItems(0).SubItems(2).Text = StringDecoder.zi(-474937525)
                    l1.SelectedItems(0).ImageIndex = 0
                End If
            Case StringDecoder.zi(-474932174)
                If f3 = StringDecoder.zi(-474937525) Then
                    MoveRegistrySubKey(Registry.LocalMachine, f4, f1, StringDecoder.zi(-474928647) & f1)

                    l1.SelectedItems(0).SubItems(2).Text = StringDecoder.zi(-474921249)
                    l1.SelectedItems(0).ImageIndex = 1
                Else
                    MoveRegistrySubKey(Registry.LocalMachine, f4, StringDecoder.zi(-474928647) & f1, f1)

                    l1.SelectedItems(0).SubItems(2).Text = StringDecoder.zi(-474937525)
                    l1.SelectedItems(0).ImageIndex = 0
                End If
            Case StringDecoder.zi(-474932191)
                If f3 = StringDecoder.zi(-474937525) Then
                    MoveRegistrySubKey(Registry.LocalMachine, f4, f1, StringDecoder.zi(-474928647) & f1)

                    l1.SelectedItems(0).SubItems(2).Text = StringDecoder.zi(-474921249)
                    l1.SelectedItems(0).ImageIndex = 1
                Else
                    MoveRegistrySubKey(Registry.LocalMachine, f4, StringDecoder.zi(-474928647) & f1, f1)

                    l1.SelectedItems(0).SubItems(2).Text = StringDecoder.zi(-474937525)
                    l1.SelectedItems(0).ImageIndex = 0
                End If
            ' In this list status is in cell 1 and the key path in cell 2, matching the Case Else
            ' layout in PopulateStartupList. The whole entry key moves between two CurrentUser
            ' locations, and cell 2 is rewritten to the new location.
            Case StringDecoder.zi(-474932206)

                If f2 = StringDecoder.zi(-474937525) Then
                    MoveRegistryKey(Registry.CurrentUser, f3 + StringDecoder.zi(-474932219) + f1, Registry.CurrentUser, StringDecoder.zi(-474928655) & f1)
                    l1.SelectedItems(0).SubItems(2).Text = StringDecoder.zi(-474928691)
                    l1.SelectedItems(0).SubItems(1).Text = StringDecoder.zi(-474921249)
                    l1.SelectedItems(0).ImageIndex = 1
                Else
                    ' Moving back to the prefixed location restores the key under the path
                    ' PopulateStartupList reads cell 3 from.
                    MoveRegistryKey(Registry.CurrentUser, f3 + StringDecoder.zi(-474932219) + f1, Registry.CurrentUser, StringDecoder.zi(-474928820) & f1)

                    l1.SelectedItems(0).ImageIndex = 0
                    l1.SelectedItems(0).SubItems(2).Text = StringDecoder.zi(-474928769)
                    l1.SelectedItems(0).SubItems(1).Text = StringDecoder.zi(-474937525)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Starts a decoded program with a decoded argument prefix followed directly by entryName. No
    ''' quoting is added, and any launch failure is swallowed.
    ''' </summary>
    Public Sub StartProcess(ByVal entryName As String)

        Try

            Dim s2 As String = StringDecoder.zi(-474929638)
            Dim strInfo As String = StringDecoder.zi(-474929649)
            System.Diagnostics.Process.Start(s2, strInfo + entryName)

        Catch e As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the entry's flag key under HKLM. A missing key, or a missing value (read as 0),
    ''' gives False. Only the exact value 1024 counts as flagged.
    ''' </summary>
    Public Function IsEntryFlagged(ByVal Name As String) As Boolean

        Dim RegKey As RegistryKey

        RegKey = Registry.LocalMachine.OpenSubKey(StringDecoder.zi(-474929659) + Name)

        If RegKey Is Nothing Then Return False

        Return (RegKey.GetValue(StringDecoder.zi(-474929477), 0) = 1024)

    End Function

    ''' <summary>
    ''' CreateSubKey makes the flag key if needed, which requires write access to HKLM; a failure
    ''' propagates. After SetEntryFlag(n, True), IsEntryFlagged(n) returns True.
    ''' </summary>
    Public Sub SetEntryFlag(ByVal Name As String, ByVal flagged As Boolean)

        Dim RegKey As RegistryKey

        RegKey = Registry.LocalMachine.CreateSubKey(StringDecoder.zi(-474929659) + Name)

        If flagged Then
            RegKey.SetValue(StringDecoder.zi(-474929477), 1024)
        Else
            ' Clearing removes only the value, leaving an empty key behind. False keeps an
            ' already-absent value from throwing.
            RegKey.DeleteValue(StringDecoder.zi(-474929477), False)
        End If
        RegKey.Close()

    End Sub


End Module
