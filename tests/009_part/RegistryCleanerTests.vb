Imports System.Reflection

''' <summary>
''' Drives MainForm as a user would. Registry data is made under the test's own keys (paths built
''' from the same lookups the scanner uses) and removed after each test; every message box and
''' dialog is answered from a timer and its text kept in boxes.
''' </summary>
Public NotInheritable Class RegistryCleanerTests
    Implements IDisposable

    Private Shared ReadOnly Sep As String = S(1497095391)
    Private Shared ReadOnly LM As String = S(1497095125), CU As String = S(1497095165), CR As String = S(1497095045)
    Private ReadOnly cleanups As New List(Of Action)
    Private ReadOnly boxes As New List(Of String)
    Private ReadOnly closer As New Timer() With {.Interval = 100}
    Private ReadOnly tempDir As String = Path.Combine(Path.GetTempPath(), "t009" & S(1497100902))
    Private ReadOnly good, bad As String
    Private answer As DialogResult = DialogResult.Yes

    Public Sub New()
        MakeFolder(tempDir)
        ' IsMissingPath only judges paths that hold these two texts.
        good = MakeFile(S(1497089090) & S(1497088384) & ".exe")
        bad = Path.Combine(tempDir, S(1497089090) & "x.exe")
        Dim saved As Object = MakeKey(Registry.CurrentUser, Licensing.KeyPath).GetValue("LaunchCount")
        cleanups.Add(Sub() If saved Is Nothing Then Registry.CurrentUser.OpenSubKey(Licensing.KeyPath, True).DeleteValue("LaunchCount", False) Else Registry.CurrentUser.OpenSubKey(Licensing.KeyPath, True).SetValue("LaunchCount", saved))
        Registry.CurrentUser.CreateSubKey(Licensing.KeyPath).SetValue("LaunchCount", 1)
        AddHandler closer.Tick, AddressOf CloseDialogs
        closer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        closer.Dispose()
        For i As Integer = cleanups.Count - 1 To 0 Step -1
            cleanups(i)()
        Next
    End Sub

    <Fact>
    Public Sub StartShowsTheCheckedTreeAndTheFirstRunBoxOnlyOnce()
        Registry.CurrentUser.OpenSubKey(Licensing.KeyPath, True).DeleteValue("LaunchCount")
        answer = DialogResult.No
        ' Mono prints an exception that Load throws; the first run's Load ends at its Application.Exit.
        Dim printed As New StringWriter(), output As TextWriter = Console.Out
        Console.SetOut(printed)
        Try
            Using first As New MainForm()
                first.Show()
                ' Takes the quit message that the first run's Application.Exit posts.
                Application.DoEvents()
            End Using
        Finally
            Console.SetOut(output)
        End Try
        Assert.DoesNotContain("Exception", printed.ToString())
        Using form As MainForm = Open()
            Assert.Equal({S(1497092906)}, boxes)
            Dim root As TreeNode = form.PageTree.Nodes(0)
            Assert.Equal(15, root.Nodes.Count)
            Assert.True(root.Checked AndAlso root.Nodes.Cast(Of TreeNode)().All(Function(n) n.Checked))
            root.Nodes(3).Checked = False
            Assert.False(root.Checked)
            root.Checked = True
            Assert.True(root.Nodes(3).Checked)
        End Using
    End Sub

    <Theory>
    <InlineData(0)> <InlineData(1)> <InlineData(2)> <InlineData(3)> <InlineData(4)>
    <InlineData(5)> <InlineData(6)> <InlineData(7)> <InlineData(8)> <InlineData(9)>
    <InlineData(10)> <InlineData(11)> <InlineData(12)> <InlineData(13)> <InlineData(14)>
    Public Sub SearchFindsEachCategorysBrokenEntriesAndNotItsSoundOnes(ByVal category As Integer)
        Dim expected As String()() = Seed(category)
        Using form As MainForm = Open()
            Dim found As List(Of String) = Search(form, category)
            Assert.Empty(expected(0).Except(found))
            Assert.Empty(expected(1).Intersect(found))
        End Using
    End Sub

    <Fact>
    Public Sub SearchWithNothingCheckedOnlyWarns()
        Using form As MainForm = Open()
            Assert.Empty(Search(form, -1))
            Assert.Equal({S(1497091514)}, boxes)
        End Using
    End Sub

    <Fact>
    Public Sub FixDeletesAtMostFiveEntriesPerSearchAndKeepsTheSoundOnes()
        Dim key As RegistryKey = MakeKey(Registry.LocalMachine, S(1497089017), "t009good", good)
        For i As Integer = 1 To 7
            key.SetValue("t009bad" & i, bad)
        Next
        Using form As MainForm = Open()
            Assert.Equal(7, Search(form, 2).Count)
            Click(form, "fixCheckedButton")
            Assert.Equal(2, form.EntryList.Items.Count)
            Assert.Equal(3, key.GetValueNames().Length)
            Click(form, "fixCheckedButton")
            Assert.Contains(S(1497090318), boxes)
            Assert.Equal(3, key.GetValueNames().Length)

            Assert.Equal(2, Search(form, 2).Count)
            form.EntryList.Items(0).Selected = True
            Click(form, "fixSelectedMenuItem")
            Assert.Equal(1, form.EntryList.Items.Count)
            Assert.Equal(2, key.GetValueNames().Length)
            Assert.Equal(good, key.GetValue("t009good"))
        End Using
    End Sub

    <Fact>
    Public Sub FixThatDeletesNothingKeepsTheEntryAndReportsNoneFixed()
        MakeKey(Registry.LocalMachine, S(1497089017), "t009bad", bad)
        Using form As MainForm = Open()
            Assert.Equal(1, Search(form, 2).Count)
            Registry.LocalMachine.DeleteSubKeyTree(S(1497089017))
            Click(form, "fixCheckedButton")
            form.EntryList.Items(0).Selected = True
            Click(form, "fixSelectedMenuItem")
            Assert.Equal(1, form.EntryList.Items.Count)
            Assert.Equal(2, boxes.Where(Function(b) b = "0" & S(1497092036)).Count())
            Assert.DoesNotContain(S(1497091874), boxes)
        End Using
    End Sub

    <Fact>
    Public Sub CheckCommandsFollowTheResultsAndDetailsShowTheEntry()
        Seed(0)
        Using form As MainForm = Open()
            Search(form, 0)
            Dim entry As ListViewItem = form.EntryList.Items(0)
            Click(form, "uncheckAllButton")
            Assert.False(entry.Checked)
            Assert.True(Item(form, "checkAllButton").Enabled AndAlso Not Item(form, "uncheckAllButton").Enabled)
            entry.Selected = True
            Click(form, "checkSelectedMenuItem")
            Assert.True(entry.Checked)
            Assert.True(Item(form, "uncheckAllButton").Enabled AndAlso Not Item(form, "checkAllButton").Enabled)
            Click(form, "uncheckSelectedMenuItem")
            Assert.False(entry.Checked)
            Click(form, "checkAllButton")
            Assert.True(entry.Checked)
            Click(form, "detailsMenuItem")
            Assert.Equal({Registry.LocalMachine.Name & Sep & entry.SubItems(2).Text & Environment.NewLine & "t009bad" & Environment.NewLine & bad}, boxes)
        End Using
    End Sub

    <Fact>
    Public Sub BackupFileRestoresADeletedKey()
        Dim key As RegistryKey = MakeKey(Registry.CurrentUser, "Software\t009backup", "s", "a""b\c", "d", 7, "b", New Byte() {1, 2}, "m", New String() {"x", "y"})
        key.SetValue("e", "%HOME%\x", RegistryValueKind.ExpandString)
        Dim file As String = Path.Combine(tempDir, "backup.reg")
        ' The backup writes each hive through this same export; the test exports only its own key,
        ' so that the restore writes back nothing that other tests made and removed meanwhile.
        DataFile.Export(file, key)
        Registry.CurrentUser.DeleteSubKeyTree("Software\t009backup")
        DataFile.Import(file)
        key = Registry.CurrentUser.OpenSubKey("Software\t009backup")
        Assert.Equal("a""b\c", key.GetValue("s"))
        Assert.Equal(7, key.GetValue("d"))
        Assert.Equal(New Byte() {1, 2}, key.GetValue("b"))
        Assert.Equal({"x", "y"}, key.GetValue("m"))
        Assert.Equal("%HOME%\x", key.GetValue("e", Nothing, RegistryValueOptions.DoNotExpandEnvironmentNames))
    End Sub

    <Fact>
    Public Sub AboutToolAndExitCommands()
        Dim form As MainForm = Open()
        Click(form, "aboutMenuItem")
        Click(form, "launchToolMenuItem")
        Assert.Equal({"HelpDialog", S(1497091937)}, boxes)
        Click(form, "exitMenuItem")
        Assert.True(form.IsDisposed)
    End Sub

    ''' <summary>Makes the broken and the sound entries of one category; returns what each lists as.</summary>
    Private Function Seed(ByVal category As Integer) As String()()
        Dim HKLM As RegistryKey = Registry.LocalMachine, HKCU As RegistryKey = Registry.CurrentUser, HKCR As RegistryKey = Registry.ClassesRoot
        Select Case category
            Case 0
                Return Pair(HKLM, HKLM.Name, "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths", "t009bad", bad, "t009good", good)
            Case 1
                Return Pair(HKLM, LM, S(1497089670), "t009bad", bad, "t009good", good)
            Case 2
                Return Pair(HKLM, LM, S(1497089017), "t009bad", bad, "t009good", good)
            Case 3
                MakeKey(HKCU, S(1497088141) & "\t009ext")
                MakeKey(HKCR, S(1497103922) & "t009app")
                Return Pair(HKCU, CU, S(1497088098) & "t009ext" & S(1497104116), "a", "t009gone", "b", "t009app")
            Case 4
                Return Keys(HKLM, LM, S(1497103996) & "\", S(1497103996) & Sep, "t009comp", S(1497102762))
            Case 5
                For Each name As String In {"t009bad", "t009good"}
                    MakeKey(HKCU, S(1497088637) & "\" & name)
                    MakeKey(HKCU, S(1497088579) & name & S(1497103784), "", If(name = "t009bad", bad, good))
                Next
                Return {New String() {F(CU, S(1497088579) & "t009bad" & S(1497103784), "")}, New String() {F(CU, S(1497088579) & "t009good" & S(1497103784), "")}}
            Case 6
                Return Pair(HKLM, LM, S(1497104336), bad, 1, good, 1)
            Case 7
                For Each name As String In {"t009cls", "t009ok"}
                    MakeKey(HKCR, S(1497089853) & "\" & name)
                    MakeKey(HKCR, S(1497089833) & name & "\" & S(1497102859))
                    MakeKey(HKCR, S(1497089833) & name & Sep & S(1497102859), "", If(name = "t009cls", bad, good))
                Next
                Return {New String() {F(CR, S(1497089833) & "t009cls" & Sep & S(1497102859), "")}, New String() {F(CR, S(1497089833) & "t009ok" & Sep & S(1497102859), "")}}
            Case 8
                Return Keys(HKLM, LM, S(1497102526) & "\", S(1497102584), "t009empty", "t009full")
            Case 9
                MakeFile(Sep & "g.dll")
                Return Pair(HKLM, LM, S(1497088841), "b" & S(1497089090) & ".dll", tempDir & "/" & Sep, "g.dll", tempDir & "/" & Sep)
            Case 10
                Dim programs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Programs")
                MakeFolder(Path.Combine(programs, "t009app"))
                MakeFolder(programs.Replace(Environment.UserName, S(1497103728)))
                Return Keys(HKCU, CU, S(1497103832) & "\", S(1497103712), "t009gone", "t009app")
            Case 11
                Return Pair(HKCR, HKCR.Name, "TypeLib", "t009bad", bad, "t009good", good)
            Case 12
                Return Pair(HKCU, HKCU.Name, "Software\Microsoft\Windows\CurrentVersion\Explorer\UserAssist", "t009bad", bad, "t009good", good)
            Case 13
                Dim users As String()() = Keys(HKCU, CU, S(1497103358) & "\", S(1497103358) & Sep, "t009sub", S(1497102762))
                Dim vendors As String()() = Keys(HKLM, LM, S(1497095692) & "\", S(1497102791), "t009vendor", "t009kept")
                Return {users(0).Concat(vendors(0)).ToArray(), users(1).Concat(vendors(1)).ToArray()}
            Case Else
                Return Keys(HKLM, LM, S(1497103581) & "\", S(1497103383), "t009hollow", "t009data")
        End Select
    End Function

    ''' <summary>A key holding a broken and a sound value.</summary>
    Private Function Pair(ByVal hive As RegistryKey, ByVal root As String, ByVal path As String, ByVal badName As String, ByVal badData As Object, ByVal goodName As String, ByVal goodData As Object) As String()()
        MakeKey(hive, path, badName, badData, goodName, goodData)
        cleanups.Add(Sub() hive.OpenSubKey(path, True).DeleteValue(badName, False))
        cleanups.Add(Sub() hive.OpenSubKey(path, True).DeleteValue(goodName, False))
        Return {New String() {F(root, path, badName)}, New String() {F(root, path, goodName)}}
    End Function

    ''' <summary>Two subkeys listed under parent; each is also made under prefix, where the sound one holds data.</summary>
    Private Function Keys(ByVal hive As RegistryKey, ByVal root As String, ByVal parent As String, ByVal prefix As String, ByVal badName As String, ByVal goodName As String) As String()()
        For Each name As String In {badName, goodName}
            MakeKey(hive, parent & name)
            MakeKey(hive, prefix & name, "v", If(name = goodName, "1", Nothing))
        Next
        Return {New String() {F(root, prefix & badName, "")}, New String() {F(root, prefix & goodName, "")}}
    End Function

    ''' <summary>Makes root\path with the given name/data pairs (Nothing data: no value); the topmost key it added goes after the test.</summary>
    Private Function MakeKey(ByVal hive As RegistryKey, ByVal path As String, ByVal ParamArray values As Object()) As RegistryKey
        Dim parts As String() = path.Split("\"c)
        For i As Integer = 1 To parts.Length
            Dim part As String = String.Join("\", parts, 0, i)
            If hive.OpenSubKey(part) Is Nothing Then
                cleanups.Add(Sub() hive.DeleteSubKeyTree(part, False))
                Exit For
            End If
        Next
        Dim key As RegistryKey = hive.CreateSubKey(path)
        For v As Integer = 0 To values.Length - 1 Step 2
            If values(v + 1) IsNot Nothing Then key.SetValue(CStr(values(v)), values(v + 1))
        Next
        Return key
    End Function

    Private Sub MakeFolder(ByVal folder As String)
        Dim top As String = folder
        While Not Directory.Exists(Path.GetDirectoryName(top))
            top = Path.GetDirectoryName(top)
        End While
        If Not Directory.Exists(top) Then cleanups.Add(Sub() Directory.Delete(top, True))
        Directory.CreateDirectory(folder)
    End Sub

    Private Function MakeFile(ByVal name As String) As String
        Dim file As String = Path.Combine(tempDir, name)
        IO.File.WriteAllText(file, String.Empty)
        Return file
    End Function

    Private Shared Function F(ByVal root As String, ByVal key As String, ByVal value As String) As String
        Return root & "|" & key & "|" & value
    End Function

    Private Shared Function S(ByVal id As Integer) As String
        Return ResourceStrings.GetString(id)
    End Function

    Private Shared Function Open() As MainForm
        Dim form As New MainForm()
        form.Show()
        Return form
    End Function

    ''' <summary>Checks only the given category (-1: none), searches and returns the listed entries.</summary>
    Private Shared Function Search(ByVal form As MainForm, ByVal category As Integer) As List(Of String)
        Dim root As TreeNode = form.PageTree.Nodes(0)
        For i As Integer = 0 To root.Nodes.Count - 1
            root.Nodes(i).Checked = (i = category)
        Next
        Click(form, "searchButton")
        Return form.EntryList.Items.Cast(Of ListViewItem)().Select(Function(x) F(x.SubItems(1).Text, x.SubItems(2).Text, x.SubItems(3).Text)).ToList()
    End Function

    Private Shared Function Item(ByVal form As MainForm, ByVal name As String) As ToolStripItem
        Return CType(GetType(MainForm).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), ToolStripItem)
    End Function

    Private Shared Sub Click(ByVal form As MainForm, ByVal name As String)
        Item(form, name).PerformClick()
    End Sub

    Private Sub CloseDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If dialog.Modal AndAlso Not TypeOf dialog Is AddDialog Then
                Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                boxes.Add(If(text Is Nothing, dialog.GetType().Name, CStr(text?.GetValue(dialog))))
                dialog.DialogResult = answer
            End If
        Next
    End Sub
End Class
