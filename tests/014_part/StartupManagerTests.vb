''' <summary>
''' The startup manager's jobs, run through MainForm as the program joins them. Each test works on
''' its own Run values (HKCU) and shortcuts and removes them, and the keys and folders it created.
''' </summary>
Public Class StartupManagerTests
    Implements IDisposable

    Private ReadOnly id As String = "Suite014" & Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly self As String = Process.GetCurrentProcess().MainModule.FileName
    Private ReadOnly newKeys As New List(Of String)
    Private ReadOnly newFolders As New List(Of String)
    Private ReadOnly startupFolder As String = SpecialFolderPath(Environment.SpecialFolder.Startup)
    Private ReadOnly disabledFolder As String = SpecialFolderPath(Environment.SpecialFolder.StartMenu) & strStartMenuPath
    Private ReadOnly commonFolder As String = startupFolder.Replace(Environment.UserName, strCommonUserName)
    Private ReadOnly savedList As String = Application.StartupPath & strText

    Public Sub New()
        ' The shallowest key and folder that do not exist yet are removed at the end, with all below them.
        For Each path As String In {"Software", "Software\Microsoft", "Software\Microsoft\Windows", "Software\Microsoft\Windows\CurrentVersion", strRunPath, strRunDisabled, strQuickLaunchPath}
            If Registry.CurrentUser.OpenSubKey(path) Is Nothing AndAlso Not newKeys.Any(Function(k) path.StartsWith(k)) Then newKeys.Add(path)
        Next
        For Each folder As String In {IO.Path.GetDirectoryName(IO.Path.GetDirectoryName(startupFolder)), startupFolder, disabledFolder,
                                      commonFolder.Substring(0, commonFolder.IndexOf(strCommonUserName) + strCommonUserName.Length)}
            If Not Directory.Exists(folder) AndAlso Not newFolders.Any(Function(f) folder.StartsWith(f)) Then newFolders.Add(folder)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each path As String In {strRunPath, strRunDisabled, strQuickLaunchPath}
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(path, True)
                If key IsNot Nothing Then
                    For Each name As String In key.GetValueNames().Where(Function(n) n.StartsWith(id))
                        key.DeleteValue(name)
                    Next
                End If
            End Using
        Next
        For Each path As String In newKeys
            Registry.CurrentUser.DeleteSubKeyTree(path, False)
        Next
        For Each folder As String In {startupFolder, disabledFolder, commonFolder}
            If Directory.Exists(folder) Then
                For Each file As String In Directory.GetFiles(folder, id & "*")
                    IO.File.Delete(file)
                Next
            End If
        Next
        For Each folder As String In newFolders.Where(AddressOf Directory.Exists)
            Directory.Delete(folder, True)
        Next
        IO.File.Delete(savedList)
    End Sub

    Private Sub SetRunValue(ByVal name As String, ByVal command As String, Optional ByVal path As String = strRunPath)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(path)
            key.SetValue(name, command)
        End Using
    End Sub

    Private Function MakeShortcut(ByVal name As String, ByVal target As String, Optional ByVal folder As String = Nothing) As String
        folder = If(folder, startupFolder)
        Directory.CreateDirectory(folder)
        Dim file As String = IO.Path.Combine(folder, name & strFileExtensionShortcut)
        Dim shortcut As New clsShortcut.ShellShortcut(file)
        shortcut.Path = target
        shortcut.Save()
        Return file
    End Function

    Private Shared Function Row(ByVal form As MainForm, ByVal name As String) As ListViewItem
        Return form.TaskList.Items.Cast(Of ListViewItem)().SingleOrDefault(Function(i) i.Text = name)
    End Function

    Private Shared Function ValueIn(ByVal path As String, ByVal name As String) As Object
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(path)
            Return If(key Is Nothing, Nothing, key.GetValue(name))
        End Using
    End Function

    <Fact>
    Public Sub Start_ListsRegistryAndFolderEntriesWithLocation_AndMarksRunningOnes()
        ' Mono names a managed process by its assembly, not by mono: a program the test runs stands
        ' for the running one.
        Const program As String = "/bin/sleep"
        SetRunValue(id & "Reg", """" & program & """ --flag")
        MakeShortcut(id & "Lnk", "/nonexistent/" & id & ".exe")
        MakeShortcut(id & "All", "/nonexistent/" & id & ".exe", commonFolder)
        Using running As Process = Process.Start(program, "60"), form As New MainForm()
            running.Kill()
            Dim reg As ListViewItem = Row(form, id & "Reg")
            Assert.Equal({id & "Reg", """" & program & """ --flag", strPresent, strRunCurrentUser, strPresent, program, strRegistry},
                         reg.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray())
            Assert.True(reg.Checked)
            Dim lnk As ListViewItem = Row(form, id & "Lnk")
            Assert.Equal("/nonexistent/" & id & ".exe", lnk.SubItems(1).Text)
            Assert.Equal(strMissing, lnk.SubItems(2).Text)
            Assert.Equal(strAllUsersStartup, lnk.SubItems(3).Text)
            Assert.Equal(strMissing, lnk.SubItems(4).Text)
            Assert.Equal("lnk", lnk.SubItems(6).Text)
            Assert.Equal("Folder All Users", Row(form, id & "All").SubItems(3).Text)
        End Using
    End Sub

    <Fact>
    Public Sub DisableThenEnable_MovesRegistryValueAndShortcutToTheirTwinAndBack()
        SetRunValue(id & "Reg", self)
        Dim file As String = MakeShortcut(id & "Lnk", self)
        Dim moved As String = IO.Path.Combine(disabledFolder, IO.Path.GetFileName(file))
        Using form As New MainForm()
            form.Show()
            Row(form, id & "Reg").Selected = True
            Row(form, id & "Lnk").Selected = True
            Ui.ClickOn(form, "TSB_RegDisable")
            Assert.Null(ValueIn(strRunPath, id & "Reg"))
            Assert.Equal(self, ValueIn(strRunDisabled, id & "Reg"))
            Assert.False(IO.File.Exists(file))
            Assert.True(IO.File.Exists(moved))

            Row(form, id & "Reg").Checked = True
            Row(form, id & "Lnk").Checked = True
            Assert.Equal(self, ValueIn(strRunPath, id & "Reg"))
            Assert.Null(ValueIn(strRunDisabled, id & "Reg"))
            Assert.True(IO.File.Exists(file))
            Assert.False(IO.File.Exists(moved))
        End Using
    End Sub

    <Fact>
    Public Sub Disable_KeepsTheRegistryValueWhenItsTwinCannotBeWritten()
        ' Mono keeps a key as a folder under ~/.mono/registry: a file in the twin's place makes writing there fail.
        Assert.Null(Registry.CurrentUser.OpenSubKey(strQuickLaunchDisable))
        SetRunValue(id & "Reg", self, strQuickLaunchPath)
        Dim blocker As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".mono", "registry", "CurrentUser", strQuickLaunchDisable.ToLower().Replace("\"c, "/"c))
        IO.File.WriteAllText(blocker, String.Empty)
        Try
            Using form As New MainForm()
                form.Show()
                Row(form, id & "Reg").Checked = False
                Assert.Equal(self, ValueIn(strQuickLaunchPath, id & "Reg"))
            End Using
        Finally
            IO.File.Delete(blocker)
        End Try
    End Sub

    <Fact>
    Public Sub AddToRegistryAndFolder_ThenDelete()
        Dim program As String = IO.Path.Combine(IO.Path.GetTempPath(), id & "Add.exe")
        IO.File.WriteAllText(program, String.Empty)
        Try
            Using form As New MainForm()
                form.Show()
                form.AddProgram(strRunCurrentUser, program)
                form.AddProgram(strAllUsersStartup, program)
                Assert.Equal(program, ValueIn(strRunPath, id & "Add"))
                Dim file As String = IO.Path.Combine(startupFolder, id & "Add" & strFileExtensionShortcut)
                Assert.Equal(program, New clsShortcut.ShellShortcut(file).Path)
                Dim rows As ListViewItem() = form.TaskList.Items.Cast(Of ListViewItem)().Where(Function(i) i.Text = id & "Add").ToArray()
                Assert.Equal({strRunCurrentUser, strAllUsersStartup}, rows.Select(Function(i) i.SubItems(3).Text).OrderByDescending(Function(t) t).ToArray())

                For Each item As ListViewItem In rows
                    item.Selected = True
                Next
                Ui.ClickOn(form, "TSMI_DeleteItem")
                Assert.Null(ValueIn(strRunPath, id & "Add"))
                Assert.False(IO.File.Exists(file))
                Assert.Null(Row(form, id & "Add"))
            End Using
        Finally
            IO.File.Delete(program)
        End Try
    End Sub

    <Fact>
    Public Sub Export_WritesEachEntryOnce_AndLaterEntriesAreHighlightedAndCounted()
        SetRunValue(id & "Old", self)
        SetRunValue(id & "Quick", "/nonexistent/" & id & "Quick.exe", strQuickLaunchPath)
        Dim target As String = "/nonexistent/" & id & ".exe"
        MakeShortcut(id & "Lnk", target)
        Using form As New MainForm()
            Ui.ClickOn(form, "ToolStripMenuItem3")
            Dim lines As String() = IO.File.ReadAllLines(savedList)
            Assert.Single(lines.Where(Function(l) l = target))
            Assert.Contains(self, lines)

            SetRunValue(id & "New", "/nonexistent/" & id & "New.exe")
            Ui.ClickOn(form, "TSB_Refresh")
            Assert.Equal(Color.Red, Row(form, id & "New").BackColor)
            Assert.NotEqual(Color.Red, Row(form, id & "Old").BackColor)
            Assert.NotEqual(Color.Red, Row(form, id & "Quick").BackColor)
            Dim red As Integer = form.TaskList.Items.Cast(Of ListViewItem)().Count(Function(i) i.BackColor = Color.Red)
            Assert.EndsWith(" " & red, CType(Ui.Field(form, "StatusLabel"), ToolStripStatusLabel).Text)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsAndAbout_OpenAndClose()
        ' Options opens its policy keys in both hives, making them where they are missing.
        Dim hives As RegistryKey() = {Registry.CurrentUser, Registry.LocalMachine}
        Dim missing As String() = hives.Select(Function(h) FirstMissing(h, "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer")).ToArray()
        Try
            Using form As New MainForm()
                Ui.ClickLater("OptionsForm", "Cancel")
                Ui.ClickOn(form, "ToolStripMenuItem1")
                Ui.ClickLater("AboutForm", "OK")
                Ui.ClickOn(form, "ToolStripMenuItem2")
            End Using
            Assert.Empty(Application.OpenForms.Cast(Of Form)().Where(Function(f) TypeOf f Is OptionsForm OrElse TypeOf f Is AboutForm))
        Finally
            For i As Integer = 0 To hives.Length - 1
                If missing(i) IsNot Nothing Then hives(i).DeleteSubKeyTree(missing(i), False)
            Next
        End Try
    End Sub

    ''' <summary>The shallowest key of path that hive lacks, or Nothing.</summary>
    Private Shared Function FirstMissing(ByVal hive As RegistryKey, ByVal path As String) As String
        Dim parts As String() = path.Split("\"c)
        For i As Integer = 1 To parts.Length
            Dim part As String = String.Join("\", parts, 0, i)
            If hive.OpenSubKey(part) Is Nothing Then Return part
        Next
        Return Nothing
    End Function

End Class
