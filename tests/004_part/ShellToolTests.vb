<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Registry paths are the program's own hidden texts, which answer their ids here.
Public Class ShellToolTests
    Private Shared Function S(ByVal id As Integer) As String
        Return ResourceStrings.GetString(id)
    End Function

    Private Shared Sub DropKey(ByVal root As RegistryKey, ByVal name As String)
        root.DeleteSubKeyTree(name, False)
    End Sub

    ' The trial's install time is the program's own value: each test that touches it (a start does)
    ' puts it back, or removes the key when there was none.
    Private Shared Function KeepInstallTime() As Object
        Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(Program._lookupText1)
        Return If(key Is Nothing, Nothing, key.GetValue(S(450603881)))
    End Function

    Private Shared Sub SetInstallTime(ByVal value As Object)
        If value Is Nothing Then DropKey(Registry.LocalMachine, Program._lookupText1) Else Registry.LocalMachine.CreateSubKey(Program._lookupText1).SetValue(S(450603881), value)
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub StartInsideTrialOpensThemesAndButtonsOpenEachWindowOnceAndAgainAfterAClose()
        Dim kept As Object = KeepInstallTime()
        ' A first start: the program stores its install time and the trial begins.
        SetInstallTime(Nothing)
        Dim main As New MainForm()
        Try
            main.Show()
            Application.DoEvents()
            Assert.IsType(Of EntryForm)(main.MdiChildren.Single())
            For Each id As Integer In New Integer() {450603650, 450603690, 450603646, 450603532, 450603476}
                Find(Of Button)(main, S(id)).PerformClick()
                Find(Of Button)(main, S(id)).PerformClick()
            Next
            Dim kinds = main.MdiChildren.Select(Function(f) f.GetType()).ToList()
            Assert.Equal(5, kinds.Count)
            Assert.Equal(5, kinds.Distinct().Count())
            Assert.Equal(S(450603489), Find(Of Label)(main, S(450603767)).Text)
            ' A closed window opens again from its button.
            For Each child As Form In main.MdiChildren
                child.Close()
            Next
            For Each id As Integer In New Integer() {450603650, 450603690, 450603646, 450603532, 450603476}
                Find(Of Button)(main, S(id)).PerformClick()
            Next
            Assert.Equal(kinds, main.MdiChildren.Where(Function(f) f.Visible).Select(Function(f) f.GetType()).ToList())
        Finally
            main.Dispose()
            SetInstallTime(kept)
        End Try
    End Sub

    <Fact>
    Public Sub ExpiredTrialShowsTheBoxAndOpensNothing()
        Dim kept As Object = KeepInstallTime()
        Dim boxText As String = Nothing
        Dim main As New MainForm()
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f IsNot main AndAlso f.Modal Then
                                           boxText = f.Text
                                           f.DialogResult = DialogResult.No
                                       End If
                                   Next
                               End Sub
        Try
            SetInstallTime(DateTime.Now.AddDays(-20).ToFileTime())
            Assert.Equal(0, LicenseManager.GetRemainingTrialDays())
            timer.Start()
            main.Show()
            Application.DoEvents()
            Assert.Equal(S(450603166), boxText)
            Assert.Empty(main.MdiChildren)
        Finally
            timer.Dispose()
            main.Dispose()
            SetInstallTime(kept)
        End Try
    End Sub

    <Fact>
    Public Sub TrialDaysCountDownFromTheInstallTime()
        Dim kept As Object = KeepInstallTime()
        Try
            SetInstallTime(DateTime.Now.AddDays(-2.5).ToFileTime())
            Assert.Equal(12, LicenseManager.GetRemainingTrialDays())
        Finally
            SetInstallTime(kept)
        End Try
    End Sub

    <Fact>
    Public Sub DesktopItemsListTheirVisibilityAndSaveTheChecks()
        Dim listKey As String = S(450602078), extraKey As String = S(450602214)
        DropKey(Registry.CurrentUser, listKey)
        DropKey(Registry.CurrentUser, extraKey)
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(listKey)
        key.SetValue("{shown-item}", 0)
        key.SetValue("{hidden-item}", 1)
        Dim form As New EntryForm()
        Try
            form.Show()
            Application.DoEvents()
            Dim list As ListView = Find(Of ListView)(form, "ListView1")
            Dim item = Function(name As String) list.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = name)
            Assert.Equal(5, list.Items.Count)
            Assert.True(item("{shown-item}").Checked)
            Assert.False(item("{hidden-item}").Checked)
            Assert.False(item(S(450607155)).Checked)

            item("{shown-item}").Checked = False
            item("{hidden-item}").Checked = True
            item(S(450607155)).Checked = True
            Find(Of Button)(form, "Button1").PerformClick()

            key = Registry.CurrentUser.OpenSubKey(listKey)
            Assert.Equal(1, key.GetValue("{shown-item}"))
            Assert.Equal(0, key.GetValue("{hidden-item}"))
            Assert.Equal(1, key.GetValue(S(450609013)))
            ' This one entry is kept under its own key, not in the list.
            Assert.Null(key.GetValue(S(450607155)))
            Assert.Equal(0, Registry.CurrentUser.OpenSubKey(extraKey).GetValue(S(450607155)))
            ' Listed again, it keeps its check.
            form.Dispose()
            form = New EntryForm()
            form.Show()
            Application.DoEvents()
            list = Find(Of ListView)(form, "ListView1")
            Assert.True(item(S(450607155)).Checked)
        Finally
            form.Dispose()
            DropKey(Registry.CurrentUser, listKey)
            DropKey(Registry.CurrentUser, extraKey)
        End Try
    End Sub

    <Fact>
    Public Sub DesktopItemNamesAndIconsAreWrittenReadAndRestored()
        Const item As String = "{004-test-item}"
        Dim iconKey As String = S(450602853) & item & S(450603945)
        Dim sep As String = S(450603914)
        Try
            WriteUserDefault(item, "Renamed")
            Assert.Equal("Renamed", ReadUserDefaultValue(item))
            Assert.Equal("Renamed", Registry.CurrentUser.OpenSubKey(S(450602899) & item).GetValue(""))

            ' Default icon, then the full state: a named value equal to the default moves with it.
            WriteUserAssociation("", item, "", "", "bin.ico", "0")
            WriteUserAssociation("", item, "", "full", "bin.ico", "0")
            WriteUserAssociation("", item, "", "full", "full.ico", "1")
            Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey(iconKey)
            Assert.Equal("full.ico" & sep & "1", key.GetValue(""))
            Assert.Equal("full.ico" & sep & "1", key.GetValue("full"))

            ' The shell's own "file,index" form is read back split.
            Registry.CurrentUser.OpenSubKey(iconKey, True).SetValue("empty", "empty.ico,3")
            Assert.Equal(New String() {"empty.ico", "3"}, GetUserAssociation("empty", item))

            ' Removing the state the default points at resets the default.
            DeleteUserAssociation(item, "", "full")
            key = Registry.CurrentUser.OpenSubKey(iconKey)
            Assert.Null(key.GetValue("full"))
            Assert.Equal(S(450602888), key.GetValue(""))

            CleanUserAssociation(item)
            Assert.Equal("", Registry.CurrentUser.OpenSubKey(S(450602853) & item).GetValue(""))
            Assert.Null(Registry.CurrentUser.OpenSubKey(S(450602899) & item))
            DeleteUserAssociation(item, "", "")
            Assert.Null(Registry.CurrentUser.OpenSubKey(S(450602853) & item))
        Finally
            DropKey(Registry.CurrentUser, S(450602853) & item)
            DropKey(Registry.CurrentUser, iconKey)
            DropKey(Registry.CurrentUser, S(450602899) & item)
        End Try
    End Sub

    <Fact>
    Public Sub DriveIconsAreSetReadAndReset()
        Dim driveKey As String = S(450602735) & "Q"
        Try
            SetDriveIcon("Q", "q.ico", "0")
            Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(driveKey & S(450603945), True)
            Assert.Equal("q.ico" & S(450603914) & "0", key.GetValue(""))
            ' A drive key that cannot be opened is an error, and the last key written stays as it was.
            Assert.ThrowsAny(Of Exception)(Sub() SetDriveIcon("", "x.ico", "1"))
            Assert.Equal("q.ico" & S(450603914) & "0", key.GetValue(""))
            key.SetValue("", "q.ico,4")
            Assert.Equal(New String() {"q.ico", "4"}, GetDriveIcon("Q:\"))
            RemoveDriveKey("Q")
            Assert.Null(Registry.LocalMachine.OpenSubKey(driveKey))

            Registry.LocalMachine.CreateSubKey(S(450602667) & "\R")
            RemoveMachineKeyTree()
            Assert.Null(Registry.LocalMachine.OpenSubKey(S(450602667)))
            ' A drive letter that does not exist here has no root directory.
            Assert.Equal(New String() {S(450609088), S(450607254)}, GetDriveDescription("Q"))
        Finally
            DropKey(Registry.LocalMachine, driveKey)
            DropKey(Registry.LocalMachine, driveKey & S(450603945))
            DropKey(Registry.LocalMachine, S(450602667))
        End Try
    End Sub

    <Fact>
    Public Sub ShellIconOverridesAndTheShellToggle()
        Dim existed As Boolean = Registry.LocalMachine.OpenSubKey(S(450602786)) IsNot Nothing
        Try
            WriteUserAssociation("", "", "3", "", "s.ico", "5")
            Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(S(450602786), True)
            Assert.Equal("s.ico" & S(450603914) & "5", key.GetValue("3"))
            key.SetValue("3", "s.ico,5")
            Assert.Equal(New String() {"s.ico", "5"}, FindAssociationByValue("3"))
            DeleteUserAssociation("", "3", "")
            Assert.Null(Registry.LocalMachine.OpenSubKey(S(450602786)).GetValue("3"))
            Assert.Null(FindAssociationByValue("3"))

            SetShellToggleState("other")
            Assert.Equal(72, Registry.ClassesRoot.OpenSubKey(S(450602277)).GetValue(S(450602346)))
            Assert.Equal(S(450607597), GetShellToggleState())
            SetShellToggleState(S(450608999))
            Assert.Equal(84, Registry.ClassesRoot.OpenSubKey(S(450602277)).GetValue(S(450602346)))
            Assert.Equal(S(450608999), GetShellToggleState())
        Finally
            If Not existed Then DropKey(Registry.LocalMachine, S(450602786))
            DropKey(Registry.ClassesRoot, S(450602277))
        End Try
    End Sub

    <Fact>
    Public Sub AssociationRepairSetsTheFourDefaults()
        Dim keys As Integer() = {450602409, 450602406, 450602381, 450602466}
        Dim values As Integer() = {450602406, 450602416, 450602475, 450602486}
        Try
            For Each k As Integer In keys
                Registry.ClassesRoot.CreateSubKey(S(k)).SetValue("", "broken")
            Next
            RegisterContextMenuKeys()
            For i As Integer = 0 To 3
                Assert.Equal(S(values(i)), Registry.ClassesRoot.OpenSubKey(S(keys(i))).GetValue(""))
            Next
        Finally
            For Each k As Integer In keys
                DropKey(Registry.ClassesRoot, S(k))
            Next
        End Try
    End Sub

    <Fact>
    Public Sub UserValuesAndTheMachineNumber()
        Try
            SetUserName("Ann")
            SetUserKey("K-1")
            SetUserCompany("Firm")
            Assert.Equal("Ann", ShellSettings.GetUserName())
            Assert.Equal("K-1", GetUserKey())
            Assert.Equal("Firm", GetUserCompany())
            ClearStoredValues()
            Assert.Equal("", ShellSettings.GetUserName())
            Assert.Equal("", GetUserKey())
            Assert.Equal("Firm", GetUserCompany())

            ' The machine number lives in a machine key, made when set; a missing key or value reads as 0.
            DropKey(Registry.LocalMachine, S(450602435))
            Assert.Equal(0, GetLocalMachineNumber())
            SetLocalMachineNumber(7)
            Assert.Equal(7, GetLocalMachineNumber())
            Registry.LocalMachine.OpenSubKey(S(450602435), True).DeleteValue(S(450602506))
            Assert.Equal(0, GetLocalMachineNumber())
        Finally
            DropKey(Registry.CurrentUser, S(450602597))
            DropKey(Registry.LocalMachine, S(450602435))
        End Try
    End Sub

    <Fact>
    Public Sub LicenceRefusesAnUnknownKeyAndClearingRemovesTheStoredOne()
        Dim kept As Object = KeepInstallTime()
        Try
            ' Keys are drawn from the program's key alphabet; this one has no letter of it.
            Assert.False(LicenseManager.MatchesHash("Someone", "NOTAKEYATALL"))
            Assert.False(LicenseManager.MatchesEitherHash("Someone", "NOTAKEYATALL"))
            Assert.False(LicenseManager.MatchesAltHash("Someone", "NOTAKEYATALL"))
            Assert.Equal("", LicenseManager.ReadStoredKey())
            Assert.False(LicenseManager.IsActivated())

            LicenseManager.SaveActivation("Someone", "NOTAKEYATALL")
            Assert.Equal("Someone", LicenseManager.ReadStoredKey())
            Assert.False(LicenseManager.IsActivated())
            LicenseManager.ClearActivation()
            Assert.Equal("", LicenseManager.ReadStoredKey())
            Assert.Null(Registry.LocalMachine.OpenSubKey(Program._lookupText1))
        Finally
            SetInstallTime(kept)
        End Try
    End Sub
End Class
