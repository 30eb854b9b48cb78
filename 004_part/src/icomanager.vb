' Reads and writes the Windows registry entries that decide how file types and drives are shown in
' the shell, mostly their icons. ShellIntegration fills a ListView with extensions, each with a
' ProgID and an icon looked up under HKEY_CLASSES_ROOT, saves each row's checkbox as 0 or 1 under
' per-user keys, and reads or sets a single byte flag. RegistrySettings writes, reads and removes
' icon locations for extensions under per-user keys, and for drives and named entries under
' machine keys, with most methods reusing the module field openKey. An icon location is stored as
' the icon file, a separator string and an index, and SplitIconLocation splits it on a comma. Many
' methods swallow exceptions, so a missing key or missing write access ends the call without
' notice.
Imports Microsoft.Win32

Module ShellIntegration

    ''' <summary>
    ''' Adds one unchecked row for ext without reading any saved state. When an icon is found it is
    ''' appended to il and the row takes the last index. Any failure drops the row without notice.
    ''' </summary>
    Private Sub AddExtensionItem(ByVal ext As String, ByVal ls As ListView, ByVal il As ImageList)
        Try
            Dim lvi As ListViewItem
            Dim icn As Icon
            ' An upper bound of 1 gives two columns, ProgID then extension, which is the order
            ' SaveFileTypeChecks relies on when it reads SubItems(1).
            Dim arline(1) As String
            arline(0) = GetProgId(ext)
            arline(1) = ext
            lvi = New ListViewItem(arline)
            lvi.Checked = False
            icn = GetIcon(ext)
            If Not icn Is Nothing Then
                il.Images.Add(icn)
                ' The index of the image just appended: if il already held two images, Count
                ' becomes 3 and the row gets index 2.
                lvi.ImageIndex = il.Images.Count - 1
            End If
            ls.Items.Add(lvi)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens a classes-root subkey built from a prefix, the extension and a suffix, and reads its
    ''' default value. A missing key leaves ExtKey as Nothing, so the next line throws and the Catch
    ''' returns Nothing.
    ''' </summary>
    Private Function GetIcon(ByVal Extension As String) As Icon
        Dim ExtKey As RegistryKey
        Dim Icon As Icon
        Try
            ExtKey = Registry.ClassesRoot.OpenSubKey(ResourceStrings.GetString(450603870) + Extension + ResourceStrings.GetString(450603945))
            ' GetValue("", "") reads the key's default value and falls back to an empty string;
            ' %VAR% tokens are then expanded from the environment.
            Dim DefaultIcon As String = System.Environment.ExpandEnvironmentVariables(CType(ExtKey.GetValue("", ""), String))
            Dim str() As String = DefaultIcon.Split(","c)
            ' The file comes from the expanded text, but the index on the next line is taken from
            ' the raw default value, through a member named by a resource string and called with
            ' another resource string as its argument; element 1 of the result becomes the index.
            ' A value with no second element throws and returns Nothing.
            Dim file As String = str(0)
            Icon = IconExtractor.GetIcon(file, CInt(CallByName(ExtKey.GetValue("", ""), ResourceStrings.GetString(450603966), CallType.Get, ResourceStrings.GetString(450603914))(1)))
        Catch
            Return Nothing
        End Try
        Return Icon
    End Function
    ''' <summary>
    ''' Reads the extension key's default value under classes-root. An empty value falls back to
    ''' BuiltInProgId, and a missing key, which makes GetValue fail on Nothing, yields an empty
    ''' string.
    ''' </summary>
    Private Function GetProgId(ByVal Extension As String) As String
        Dim ProgID As String
        Try
            Dim ExtKey As RegistryKey
            ExtKey = Registry.ClassesRoot.OpenSubKey(ResourceStrings.GetString(450603870) + Extension)
            ProgID = CType(ExtKey.GetValue("", ""), String)
            If (ProgID = String.Empty) Then
                ProgID = BuiltInProgId(Extension)
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
        Return ProgID
    End Function

    ''' <summary>
    ''' A fixed table of nine extensions, each mapped to a name. Any other extension gives an empty
    ''' string, so GetProgId still returns empty for unknown types.
    ''' </summary>
    Private Function BuiltInProgId(ByVal extension As String) As String
        Select Case extension
            Case ResourceStrings.GetString(450607616)
                Return ResourceStrings.GetString(450607676)
            Case ResourceStrings.GetString(450603906)
                Return ResourceStrings.GetString(450602011)
            Case ResourceStrings.GetString(450604029)
                Return ResourceStrings.GetString(450602004)
            Case ResourceStrings.GetString(450609013)
                Return ResourceStrings.GetString(450608999)
            Case ResourceStrings.GetString(450609045)
                Return ResourceStrings.GetString(450602108)
            Case ResourceStrings.GetString(450608023)
                Return ResourceStrings.GetString(450602061)
            Case ResourceStrings.GetString(450602024)
                Return ResourceStrings.GetString(450607149)
            Case ResourceStrings.GetString(450606115)
                Return ResourceStrings.GetString(450608089)
            Case ResourceStrings.GetString(450607602)
                Return ResourceStrings.GetString(450607597)
        End Select
        Return String.Empty
    End Function


    ''' <summary>
    ''' Reads every value name under a per-user key as an extension and adds one row for each. A
    ''' value of 0 checks the row, which mirrors SaveFileTypeChecks writing 0 for checked and 1 for
    ''' unchecked. If the key is missing, rk is Nothing and the outer Catch skips the whole loop,
    ''' but the fixed extensions below are still added.
    ''' </summary>
    Public Sub PopulateFileTypeList(ByVal list As ListView, ByVal ilist As ImageList)
        Dim lvi As ListViewItem
        Dim icn As Icon
        ' Names already read, checked below so the fixed extensions are not listed twice.
        Dim listed As New ArrayList
        Dim arline(1) As String
        Dim rk As RegistryKey = Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(450602078))
        Try
            For Each item As String In rk.GetValueNames()
                Try
                    arline(0) = GetProgId(item)
                    arline(1) = item
                    ' The name is recorded before the row is built, so even when building the row
                    ' fails, the extension counts as listed and is not added again below.
                    listed.Add(item)
                    lvi = New ListViewItem(arline)
                    ' GetValue with a default of 0 means a value that cannot be read also counts
                    ' as checked.
                    If rk.GetValue(item, 0) = 0 Then
                        lvi.Checked = True
                    End If
                    icn = GetIcon(item)
                    If Not icn Is Nothing Then
                        ilist.Images.Add(icn)
                        lvi.ImageIndex = ilist.Images.Count - 1
                    End If
                    list.Items.Add(lvi)
                Catch
                End Try
            Next
        Catch
        End Try
        ' These extensions are always listed, even when the per-user key has no value for them;
        ' listed holds the names already read. The first two come unchecked; the last takes the state
        ' that SaveFileTypeChecks keeps under its own per-user key (unchecked when none is kept).
        If Not listed.Contains(ResourceStrings.GetString(450609013)) Then
            AddExtensionItem(ResourceStrings.GetString(450609013), list, ilist)
        End If
        If Not listed.Contains(ResourceStrings.GetString(450604029)) Then
            AddExtensionItem(ResourceStrings.GetString(450604029), list, ilist)
        End If
        If Not listed.Contains(ResourceStrings.GetString(450607155)) Then
            AddExtensionItem(ResourceStrings.GetString(450607155), list, ilist)
            Dim reskey As RegistryKey = Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(450602214))
            list.Items(list.Items.Count - 1).Checked = reskey IsNot Nothing AndAlso reskey.GetValue(ResourceStrings.GetString(450607155), 1) = 0
        End If
    End Sub
    ''' <summary>
    ''' Walks every row and stores its state keyed by the extension text in column 1: 0 when
    ''' checked, 1 when not. CreateSubKey opens the key or creates it. One fixed extension is
    ''' written instead under a second per-user key, the one PopulateFileTypeList reads back for it.
    ''' A failure on one row skips only that row.
    ''' </summary>
    Public Sub SaveFileTypeChecks(ByVal lis As ListView)
        Try
            Dim lvi As ListViewItem
            Dim currentext As RegistryKey
            currentext = Registry.CurrentUser.CreateSubKey(ResourceStrings.GetString(450602078))
            For Each lvi In lis.Items
                Try
                    If lvi.SubItems(1).Text <> ResourceStrings.GetString(450607155) Then
                        If lvi.Checked = True Then
                            currentext.SetValue(lvi.SubItems(1).Text, 0)
                        Else
                            currentext.SetValue(lvi.SubItems(1).Text, 1)
                        End If
                    Else
                        Dim reskey As RegistryKey
                        reskey = Registry.CurrentUser.CreateSubKey(ResourceStrings.GetString(450602214))
                        If lvi.Checked = True Then
                            reskey.SetValue(ResourceStrings.GetString(450607155), 0)
                        Else
                            reskey.SetValue(ResourceStrings.GetString(450607155), 1)
                        End If
                    End If
                Catch
                End Try
            Next
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Reads one value from a classes-root key as a Byte. Only 72 maps to the first string; 84, any
    ''' other number, a missing value (default 0) and a missing key (the exception) all map to the
    ''' second string.
    ''' </summary>
    Public Function GetShellToggleState() As String
        Try
            Dim stored As Byte
            ' A stored number above 255 cannot become a Byte; the conversion throws, and the Catch
            ' returns the same result as the default case.
            stored = CType(Registry.ClassesRoot.OpenSubKey(ResourceStrings.GetString(450602277)).GetValue(ResourceStrings.GetString(450602346), 0), Byte)
            Select Case stored
                Case 72
                    Return ResourceStrings.GetString(450607597)
                Case 84
                    Return ResourceStrings.GetString(450608999)
                Case Else
                    Return ResourceStrings.GetString(450608999)
            End Select
        Catch ex As Exception
            Return ResourceStrings.GetString(450608999)
        End Try
    End Function

    ''' <summary>
    ''' The exact inverse of GetShellToggleState: the second string stores 84 and any other input
    ''' stores 72, so reading back after a set gives the same string for either of the two values. A
    ''' write with no access to classes-root is ignored.
    ''' </summary>
    Public Sub SetShellToggleState(ByVal state As String)
        Try
            If state = ResourceStrings.GetString(450608999) Then
                Registry.ClassesRoot.CreateSubKey(ResourceStrings.GetString(450602277)).SetValue(ResourceStrings.GetString(450602346), 84)
            Else
                Registry.ClassesRoot.CreateSubKey(ResourceStrings.GetString(450602277)).SetValue(ResourceStrings.GetString(450602346), 72)
            End If
        Catch ex As Exception
        End Try

    End Sub
End Module

''' <summary>
''' Every method except GetDriveDescription and SplitIconLocation assigns the shared openKey, so its
''' contents after a call are whatever key that call opened last.
''' </summary>
Module RegistrySettings
    ''' <summary>
    ''' Used only as the loop variable in FindAssociationByValue.
    ''' </summary>
    Dim currentName As String
    Dim openKey As RegistryKey
    ''' <summary>
    ''' Deletes a whole machine key tree. A missing key or a denied delete is ignored.
    ''' </summary>
    Public Sub RemoveMachineKeyTree()
        Try
            Registry.LocalMachine.DeleteSubKeyTree(ResourceStrings.GetString(450602667))
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Only the first character of drive is used, so "C:\" and "C" address the same key. An empty
    ''' string throws and is ignored.
    ''' </summary>
    Public Sub RemoveDriveKey(ByVal drive As String)
        Try
            Registry.LocalMachine.DeleteSubKeyTree(ResourceStrings.GetString(450602735) & drive(0))
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The empty arguments choose the action. With type empty, extension empty and nameofkey set,
    ''' the named value is removed from the machine key that WriteUserAssociation and
    ''' FindAssociationByValue use. With type empty, extension set and nameofkey empty, the
    ''' extension's user key is removed, or only its suffixed subkey when the key has a default
    ''' value. Any other mix with type empty does nothing. With type set, the value type is removed
    ''' from the suffixed subkey.
    ''' </summary>
    Public Sub DeleteUserAssociation(ByVal extension As String, ByVal nameofkey As String, ByVal type As String)
        Try
            If type = String.Empty Then
                If extension = String.Empty And nameofkey <> String.Empty Then
                    openKey = Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(450602786), True)
                    openKey.DeleteValue(nameofkey)
                ElseIf extension <> String.Empty And nameofkey = String.Empty Then
                    openKey = Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(450602853) & extension)
                    If openKey Is Nothing Then
                        Exit Sub
                    End If
                    ' A default value that is missing reads as empty here, so a key with no
                    ' default value is removed along with its whole tree.
                    If openKey.GetValue(String.Empty, String.Empty) = String.Empty Then
                        Registry.CurrentUser.DeleteSubKeyTree(ResourceStrings.GetString(450602853) & extension)
                    Else
                        If Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(450602853) & extension & ResourceStrings.GetString(450603945)) Is Nothing Then
                            Exit Sub
                        Else
                            Registry.CurrentUser.DeleteSubKeyTree(ResourceStrings.GetString(450602853) & extension & ResourceStrings.GetString(450603945))
                        End If
                    End If
                End If
            Else
                openKey = Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(450602853) & extension & ResourceStrings.GetString(450603945), True)
                ' When the default value matches the entry being removed, it is first reset to one
                ' of two fixed strings so it no longer holds the removed command. A missing key
                ' or name throws, and that is ignored.
                If openKey.GetValue(type) IsNot Nothing AndAlso openKey.GetValue(String.Empty) = openKey.GetValue(type) Then
                    If type = ResourceStrings.GetString(450607205) Then
                        openKey.SetValue(String.Empty, ResourceStrings.GetString(450602917))
                    Else
                        openKey.SetValue(String.Empty, ResourceStrings.GetString(450602888))
                    End If
                End If
                ' DeleteValue throws when type is not present, and the surrounding Catch absorbs
                ' that.
                openKey.DeleteValue(type)
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Has no Try, so registry errors reach the caller. When the suffixed subkey exists, only the
    ''' extension key's default value is blanked and the subkey is kept. Otherwise the extension key
    ''' is removed if it exists. Under the second per-user prefix the key is deleted, except for
    ''' three fixed extensions, where only its default value is blanked.
    ''' </summary>
    Public Sub CleanUserAssociation(ByVal extension As String)

        If Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(450602853) & extension & ResourceStrings.GetString(450603945)) IsNot Nothing Then
            Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(450602853) & extension, True).SetValue(String.Empty, String.Empty)
        ElseIf Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(450602853) & extension) IsNot Nothing Then
            Registry.CurrentUser.DeleteSubKeyTree(ResourceStrings.GetString(450602853) & extension)
        End If
        If Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(450602899) & extension) IsNot Nothing Then
            If extension <> ResourceStrings.GetString(450609013) AndAlso extension <> ResourceStrings.GetString(450609045) AndAlso extension <> ResourceStrings.GetString(450607155) Then
                Registry.CurrentUser.DeleteSubKeyTree(ResourceStrings.GetString(450602899) & extension)
            Else
                openKey = Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(450602899) & extension, True)
                openKey.SetValue(String.Empty, String.Empty)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns the file and index split from valueName under the extension's suffixed user key. An
    ''' empty or missing value, or a missing key, returns Nothing.
    ''' </summary>
    Public Function GetUserAssociation(ByVal valueName As String, ByVal extension As String) As String()
        Try
            openKey = Registry.CurrentUser.OpenSubKey(ResourceStrings.GetString(450602853) & extension & ResourceStrings.GetString(450603945))
            With openKey
                If .GetValue(valueName) <> String.Empty Then
                    Return SplitIconLocation(CType(openKey.GetValue(valueName), String))
                End If
            End With
        Catch
            Return Nothing
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Uses CreateSubKey, so reading creates the extension's user key if it is absent. A key with
    ''' no default value returns Nothing, and an exception returns an empty string.
    ''' </summary>
    Public Function ReadUserDefaultValue(ByVal extension As String) As String
        Try
            Return CType(Registry.CurrentUser.CreateSubKey(ResourceStrings.GetString(450602853) & extension).GetValue(String.Empty), String)
        Catch
            Return String.Empty

        End Try
    End Function
    ''' <summary>
    ''' Returns two strings: element 0 is always the same fixed string, and element 1 depends on the
    ''' drive type. LocalDisk and NoRootDirectory share one text. A removable drive is further split
    ''' by comparing its uppercased first letter with a fixed string. A type not listed leaves
    ''' element 1 as Nothing.
    ''' </summary>
    Public Function GetDriveDescription(ByVal DriveLetter As String) As String()
        Dim returnstring(1) As String
        returnstring(0) = ResourceStrings.GetString(450609088)
        Select Case ShellUtilities.GetDriveType(DriveLetter)
            Case ShellUtilities.DriveType.Unknown : returnstring(1) = ResourceStrings.GetString(450609077) : Return returnstring
            Case ShellUtilities.DriveType.NoRootDirectory : returnstring(1) = ResourceStrings.GetString(450607254) : Return returnstring
            Case ShellUtilities.DriveType.RemoveableDisk
                If CType(DriveLetter(0), String).ToUpper = ResourceStrings.GetString(450603005) Then
                    returnstring(1) = ResourceStrings.GetString(450607278) : Return returnstring
                Else
                    returnstring(1) = ResourceStrings.GetString(450607397) : Return returnstring
                End If
            Case ShellUtilities.DriveType.LocalDisk : returnstring(1) = ResourceStrings.GetString(450607254) : Return returnstring
            Case ShellUtilities.DriveType.NetworkDrive : returnstring(1) = ResourceStrings.GetString(450607361) : Return returnstring
            Case ShellUtilities.DriveType.CompactDisk : returnstring(1) = ResourceStrings.GetString(450607353) : Return returnstring
            Case ShellUtilities.DriveType.RamDisk : returnstring(1) = ResourceStrings.GetString(450607427) : Return returnstring
        End Select
        Return returnstring
    End Function
    ''' <summary>
    ''' Reads the default value of the drive's suffixed machine key and splits it into file and
    ''' index. An empty value, a missing key or an exception returns Nothing.
    ''' </summary>
    Public Function GetDriveIcon(ByVal drive As String) As String()
        Try
            openKey = Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(450602735) & drive(0) & ResourceStrings.GetString(450603945))
            If Not (openKey Is Nothing) Then
                If openKey.GetValue(String.Empty) <> String.Empty Then
                    Return SplitIconLocation(openKey.GetValue(String.Empty))
                End If
            End If
        Catch
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Scans the machine key's value names for an exact match and splits that value. No match, a
    ''' missing key or an exception returns Nothing.
    ''' </summary>
    Public Function FindAssociationByValue(ByVal valueName As String) As String()
        Try
            openKey = Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(450602786))
            For Each currentName In openKey.GetValueNames
                If currentName = valueName Then
                    Return SplitIconLocation(CType(openKey.GetValue(currentName), String))
                End If
            Next
        Catch
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Only the open is guarded; creating the key or writing to it without machine write access
    ''' throws to the caller.
    ''' </summary>
    Public Sub SetDriveIcon(ByVal drive As String, ByVal iconFile As String, ByVal iconIndex As String)
        Try
            ' A missing key returns Nothing and is created below; the value is written in the form
            ' icon file, separator, icon index.
            openKey = Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(450602735) & drive(0) & ResourceStrings.GetString(450603945), True)
        Catch ex As Exception
            openKey = Nothing
        End Try
        If openKey Is Nothing Then
            openKey = Registry.LocalMachine.CreateSubKey(ResourceStrings.GetString(450602735) & drive(0) & ResourceStrings.GetString(450603945))
            ' The key that was just created is opened again with write access before the value is
            ' set.
            openKey = Registry.LocalMachine.OpenSubKey(ResourceStrings.GetString(450602735) & drive(0) & ResourceStrings.GetString(450603945), True)
        End If
        openKey.SetValue(String.Empty, iconFile + ResourceStrings.GetString(450603914) + iconIndex)
    End Sub

    ''' <summary>
    ''' With nameofkey empty, a set typekey with an empty type writes that named value under the
    ''' machine key, while a set type with an empty typekey writes the default value of the user key
    ''' for type. Both empty or both set do nothing. With nameofkey set, that value is written under
    ''' type's suffixed user key.
    ''' </summary>
    Public Sub WriteUserAssociation(ByVal extension As String, ByVal type As String, ByVal typekey As String, ByVal nameofkey As String, ByVal iconFile As String, ByVal iconIndex As String)
        If nameofkey = String.Empty Then
            If type = String.Empty And typekey <> String.Empty Then
                openKey = Registry.LocalMachine.CreateSubKey(ResourceStrings.GetString(450602786))
                openKey.SetValue(typekey, iconFile + ResourceStrings.GetString(450603914) + iconIndex)
            ElseIf typekey = String.Empty And type <> String.Empty Then
                openKey = Registry.CurrentUser.CreateSubKey(ResourceStrings.GetString(450602853) & type & ResourceStrings.GetString(450603945))
                openKey.SetValue(nameofkey, iconFile + ResourceStrings.GetString(450603914) + iconIndex)
            End If
        Else
            openKey = Registry.CurrentUser.CreateSubKey(ResourceStrings.GetString(450602853) & type & ResourceStrings.GetString(450603945))
            ' When the default value currently equals the entry being replaced, the default is
            ' moved to the new location too, so it keeps matching that entry;
            ' DeleteUserAssociation relies on the same equality test.
            If openKey.GetValue(String.Empty) = openKey.GetValue(nameofkey) Then
                openKey.SetValue(String.Empty, iconFile + ResourceStrings.GetString(450603914) + iconIndex)
            End If
            openKey.SetValue(nameofkey, iconFile + ResourceStrings.GetString(450603914) + iconIndex)
        End If
    End Sub

    ''' <summary>
    ''' Sets the same default value on the key under both per-user prefixes, which are the two keys
    ''' CleanUserAssociation later blanks or removes.
    ''' </summary>
    Public Sub WriteUserDefault(ByVal key As String, ByVal value As String)
        openKey = Registry.CurrentUser.CreateSubKey(ResourceStrings.GetString(450602853) & key)
        openKey.SetValue(String.Empty, value)

        openKey = Registry.CurrentUser.CreateSubKey(ResourceStrings.GetString(450602899) & key)
        openKey.SetValue(String.Empty, value)
    End Sub


    ''' <summary>
    ''' Splits a stored location on commas into file and index. With exactly two parts, an index
    ''' that begins with a fixed one-character marker has the marker removed and 1 subtracted; for
    ''' example, the marker followed by 5 becomes "4". With more than two parts, element 1 is
    ''' replaced by a fixed string.
    ''' </summary>
    Private Function SplitIconLocation(ByVal iconLocation As String) As String()
        Dim separator() As Char
        Dim splitString() As String
        ReDim separator(0)
        separator(0) = ","c
        splitString = iconLocation.Split(separator)

        If splitString.Length = 2 Then
            If CType(splitString(1)(0), String) = ResourceStrings.GetString(450602579) Then
                ' Subtracting from the remaining text converts it to a number; the result is then
                ' turned back into a string.
                splitString(1) = CType(splitString(1).Remove(0, 1) - 1, String)
            End If
            Return splitString
        Else
            splitString(1) = ResourceStrings.GetString(450609077)
            Return splitString
        End If
    End Function
End Module
