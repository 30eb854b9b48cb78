Imports System.Reflection

''' <summary>
''' Drives the uninstaller's windows under Xvfb. Every Uninstall entry, folder and registry key is
''' the test's own and is removed afterwards; modal boxes are answered from a timer.
''' </summary>
Public Class UninstallerTests
    Implements IDisposable

    Private Const Uninstall As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "test013_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly NewUninstall As String = FirstMissing(Registry.LocalMachine, Uninstall)
    Private ReadOnly NewSettings As String = FirstMissing(Registry.CurrentUser, My.Resources.Reg_Settings)
    Private ReadOnly Script As String = Path.Combine(Dir, "uninstall.sh")

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Dir, "App1", "data"))
        Directory.CreateDirectory(Path.Combine(Dir, "App2"))
        File.WriteAllText(Path.Combine(Dir, "App1", "app.cfg"), "x")
        File.WriteAllBytes(Path.Combine(Dir, "App2", "big.bin"), New Byte(1048575) {})
        File.WriteAllText(Script, "#!/bin/sh" & vbLf & "echo ran > " & Path.Combine(Dir, "ran") & vbLf)
        Process.Start("chmod", "+x " & Script).WaitForExit()
        AddEntry("test013_app1", "Test013 App One", "App1").SetValue("EstimatedSize", 2048, RegistryValueKind.DWord)
        AddEntry("test013_app2", "Test013 App Two", "App2")
    End Sub

    Private Function AddEntry(ByVal key As String, ByVal name As String, ByVal folder As String) As RegistryKey
        Dim k As RegistryKey = Registry.LocalMachine.CreateSubKey(Uninstall & "\" & key)
        k.SetValue("DisplayName", name)
        k.SetValue("UninstallString", Script)
        k.SetValue("InstallLocation", Path.Combine(Dir, folder))
        k.SetValue("InstallDate", "20200102")
        k.SetValue("Publisher", "Tester")
        Return k
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each key As String In {"test013_app1", "test013_app2", "test013_app3"}
            Registry.LocalMachine.DeleteSubKeyTree(Uninstall & "\" & key, False)
        Next
        If NewUninstall IsNot Nothing Then Registry.LocalMachine.DeleteSubKeyTree(NewUninstall, False)
        If NewSettings IsNot Nothing Then Registry.CurrentUser.DeleteSubKeyTree(NewSettings, False)
        Registry.ClassesRoot.DeleteSubKeyTree("test013_leftover", False)
        File.Delete(Application.StartupPath & My.Resources.Common_OptionFile)
        Environment.SetEnvironmentVariable("ProgramFiles", Nothing)
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Nothing)
        Directory.Delete(Dir, True)
    End Sub

#Region "Helpers"
    ''' <summary>The shallowest key of path that hive lacks (removed after the test), or Nothing.</summary>
    Private Shared Function FirstMissing(ByVal hive As RegistryKey, ByVal path As String) As String
        Dim parts As String() = path.Split("\"c)
        For i As Integer = 1 To parts.Length
            Dim part As String = String.Join("\", parts, 0, i)
            If hive.OpenSubKey(part) Is Nothing Then Return part
        Next
        Return Nothing
    End Function

    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Tool(ByVal form As Form, ByVal name As String) As ToolStripItem
        Return Find(Of ToolStrip)(form, "ToolStrip").Items(name)
    End Function

    ''' <summary>Calls a form's private event handler, as its control would.</summary>
    Private Shared Sub Raise(ByVal form As Form, ByVal handler As String, Optional ByVal e As EventArgs = Nothing)
        form.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, New Object() {form, e})
    End Sub

    Private Shared Sub Pump(ByVal done As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(20)
        While Not done() AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Runs act on the first open form of type T once ready(form) holds, from a timer, so that it
    ''' also runs while a modal box blocks the test.
    ''' </summary>
    Private Shared Sub OnDialog(Of T As Form)(ByVal act As Action(Of T), Optional ByVal ready As Func(Of T, Boolean) = Nothing)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) ready Is Nothing OrElse ready(x))
                                   If f IsNot Nothing Then
                                       timer.Dispose()
                                       act(f)
                                   End If
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers the next message box with result and returns its caption later.</summary>
    Private Shared Function AnswerBox(ByVal result As DialogResult) As Func(Of String)
        Dim text As String = Nothing
        OnDialog(Of Form)(Sub(f)
                              text = f.Text
                              f.DialogResult = result
                          End Sub, Function(f) f.GetType().Name = "MessageBoxForm")
        Return Function() text
    End Function

    Private Shared Function ShowMain() As UninstallerForm
        Dim f As New UninstallerForm
        f.Show()
        Pump(Function() Row(f, "Test013 App Two") IsNot Nothing)
        Return f
    End Function

    Private Shared Function Row(ByVal f As UninstallerForm, ByVal name As String) As ListViewItem
        Return f._itemList.Items.Cast(Of ListViewItem).FirstOrDefault(Function(i) i.Text = name)
    End Function
#End Region

    <Fact>
    Public Sub ListsSelectsAndShowsDetails()
        ' Without an install folder, the folder comes from the uninstall command.
        With AddEntry("test013_app3", "Test013 App Three", "App2")
            .DeleteValue("InstallLocation")
            .SetValue("UninstallString", Path.Combine(Dir, "App2", "remove.exe"))
            .Close()
        End With
        Using f As UninstallerForm = ShowMain()
            Dim one As ListViewItem = Row(f, "Test013 App One"), two As ListViewItem = Row(f, "Test013 App Two")
            Assert.Equal({"2020-01-02", Script, "test013_app1"}, {one.SubItems(2).Text, one.SubItems(3).Text, one.SubItems(4).Text})
            Assert.Equal(Path.Combine(Dir, "App2").ToLower(), Row(f, "Test013 App Three").SubItems(5).Text)
            ' EstimatedSize is in KB; without it the install folder is measured.
            Pump(Function() two.SubItems(1).Text <> String.Empty)
            Assert.Equal({"2.00", "1.00"}, {one.SubItems(1).Text, two.SubItems(1).Text})

            one.Selected = True
            Assert.Equal("Test013 App One", Find(Of Label)(f, "Label2").Text)
            Assert.Contains("Test013 App One", f._statusLabel.Text)
            Assert.Contains(Script, f._statusLabel.Text)
            Assert.True(Tool(f, "tsbUninstall").Enabled)

            Dim rows As String() = Nothing
            OnDialog(Of ProgramDetailsDialog)(Sub(d)
                                                     rows = d.Controls.OfType(Of ListView)().Single().Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "=" & i.SubItems(1).Text).ToArray()
                                                     d.Close()
                                                 End Sub)
            Tool(f, "tsbAdd").PerformClick()
            Assert.Equal({"Uninstall String=" & Script, "WindowsInstaller=No", "InstallLocation=" & Path.Combine(Dir, "App1"),
                          "Publisher=Tester", "UninstallString=" & Script, "QuietUninstallString=-", "NoModify=-"}, rows)
        End Using
    End Sub

    <Fact>
    Public Sub UninstallRunsTheCommandThenCleansLeftovers()
        Registry.ClassesRoot.CreateSubKey("test013_leftover").SetValue("App", "Test013 App One")
        ' A desktop shortcut (named as the stand-in pattern) is no leftover of a program whose
        ' executable name is unknown.
        Dim shortcut As String = Path.Combine(Dir, "Desktop", ResourceStrings.LookupString(-46779221))
        Directory.CreateDirectory(Path.GetDirectoryName(shortcut))
        File.WriteAllText(shortcut, "")
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Path.GetDirectoryName(shortcut))
        Using f As UninstallerForm = ShowMain()
            Row(f, "Test013 App One").Selected = True
            Dim found As String() = Nothing, left As String() = Nothing
            OnDialog(Of InfoDialog)(Sub(d)
                                        found = d.ResultList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
                                        ' What the program's uninstaller would have removed.
                                        Registry.LocalMachine.DeleteSubKeyTree(Uninstall & "\test013_app1")
                                        d.Controls.OfType(Of Button).First(Function(b) b.Text = "Delete").PerformClick()
                                        left = d.ResultList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
                                        d.Close()
                                    End Sub, Function(d) d.StatusLabel.Text.EndsWith(" found"))
            Tool(f, "tsbUninstall").PerformClick()

            Assert.True(File.Exists(Path.Combine(Dir, "ran")))
            Assert.Contains(Path.Combine(Dir, "App1", "data"), found)
            Assert.Contains(Path.Combine(Dir, "App1", "app.cfg"), found)
            Assert.Contains("HKEY_CLASSES_ROOT\test013_leftover", found)
            Assert.DoesNotContain(shortcut, found)
            Assert.DoesNotContain("HKEY_CLASSES_ROOT\test013_leftover", left)
            Assert.Null(Registry.ClassesRoot.OpenSubKey("test013_leftover"))
            Assert.Null(Row(f, "Test013 App One"))
        End Using
    End Sub

    <Fact>
    Public Sub DeletesOnlyTheRegistryEntryWhenConfirmed()
        Using f As UninstallerForm = ShowMain()
            Row(f, "Test013 App Two").Selected = True
            AnswerBox(DialogResult.No)
            Tool(f, "tsbDelete").PerformClick()
            Assert.NotNull(Registry.LocalMachine.OpenSubKey(Uninstall & "\test013_app2"))

            AnswerBox(DialogResult.Yes)
            Tool(f, "tsbDelete").PerformClick()
            Assert.Null(Registry.LocalMachine.OpenSubKey(Uninstall & "\test013_app2"))
            Assert.Null(Row(f, "Test013 App Two"))
            Assert.True(Directory.Exists(Path.Combine(Dir, "App2")))
        End Using
    End Sub

    <Fact>
    Public Sub ReferenceListMarksNewProgramsAndMsiEntriesHide()
        Using f As UninstallerForm = ShowMain()
            OnDialog(Of PreferencesDialog)(Sub(d) d.Controls.OfType(Of Button).First().PerformClick())
            Tool(f, "tsbRefresh").PerformClick()
            AddEntry("test013_app3", "Test013 App Three", "App2")
            Tool(f, "tsbHelp").PerformClick()

            Find(Of CheckBox)(f, "chkHideSystemComponents").Checked = True
            Assert.Equal(Color.Red, Row(f, "Test013 App Three").BackColor)
            Assert.NotEqual(Color.Red, Row(f, "Test013 App One").BackColor)
            Find(Of CheckBox)(f, "chkHideSystemComponents").Checked = False
            Assert.Equal(Color.White, Row(f, "Test013 App Three").BackColor)

            ' The option hides "$MSI" keys on reload. Mono's registry keeps key names in lower
            ' case, so here it is seen to be saved and to reload the list.
            Registry.LocalMachine.DeleteSubKeyTree(Uninstall & "\test013_app3")
            Find(Of CheckBox)(f, "chkHideMicrosoftUpdate").Checked = True
            Assert.Null(Row(f, "Test013 App Three"))
            Assert.Equal("True", Registry.CurrentUser.OpenSubKey(My.Resources.Reg_Settings).GetValue(My.Resources.Obselete_ExtraStartService))
        End Using
    End Sub

    <Fact>
    Public Sub BacksUpAndRestoresTheUninstallKey()
        Dim file As String = Path.Combine(Dir, "backup.reg")
        FileDialogHelper.ExportKey(Registry.LocalMachine, My.Resources.Reg_Uninstall, file)
        Registry.LocalMachine.DeleteSubKeyTree(Uninstall & "\test013_app1")

        FileDialogHelper.ImportFile(file)
        Dim k As RegistryKey = Registry.LocalMachine.OpenSubKey(Uninstall & "\test013_app1")
        Assert.Equal("Test013 App One", k.GetValue("DisplayName"))
        Assert.Equal(2048, k.GetValue("EstimatedSize"))
        Assert.Equal(RegistryValueKind.DWord, k.GetValueKind("EstimatedSize"))
        Assert.Throws(Of InvalidDataException)(Sub() FileDialogHelper.ImportFile(Script))
    End Sub

    <Fact>
    Public Sub ViewsSearchSortAndClose()
        Using f As UninstallerForm = ShowMain()
            Dim options As ToolStripSplitButton = Tool(f, "tsbOptions")
            options.PerformButtonClick()
            Assert.Equal(View.List, f._itemList.View)
            options.PerformButtonClick()
            Assert.Equal(View.Details, f._itemList.View)
            options.PerformButtonClick()
            Assert.Equal(View.LargeIcon, f._itemList.View)
            options.DropDownItems("BeginnerPreviewToolStripMenuItem").PerformClick()
            Assert.Equal(View.Details, f._itemList.View)

            Find(Of TextBox)(f, "txtSearch").Text = "app two"
            Raise(f, "llLoad_Click")
            Assert.Equal("Test013 App Two", f._itemList.SelectedItems(0).Text)
            ' Once the list shrinks below the last match, the next search starts from the top.
            Dim last As ListViewItem = f._itemList.Items(f._itemList.Items.Count - 1)
            Find(Of TextBox)(f, "txtSearch").Text = last.Text
            Raise(f, "llLoad_Click")
            last.Remove()
            f._itemList.SelectedItems.Clear()
            Find(Of TextBox)(f, "txtSearch").Text = f._itemList.Items(0).Text
            Dim message As Func(Of String) = AnswerBox(DialogResult.OK)
            Raise(f, "llLoad_Click")
            Assert.Null(message())
            Assert.True(f._itemList.Items(0).Selected)
            ' The box for this search takes the answer above.
            Find(Of TextBox)(f, "txtSearch").Text = "no such program"
            Raise(f, "llLoad_Click")
            Assert.Equal("Search App", message())
            ' The search cleared the selection, so the actions on a selected program are off.
            Assert.False(Tool(f, "tsbUninstall").Enabled)
            f._itemList.Items.Clear()
            message = AnswerBox(DialogResult.OK)
            Raise(f, "llLoad_Click")
            Assert.Equal("Search App", message())

            Tool(f, "tsbHelp").PerformClick()
            Raise(f, "_itemList_ColumnClick", New ColumnClickEventArgs(0))
            Dim names As String() = f._itemList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
            Assert.Equal(names.OrderBy(Function(n) n, StringComparer.CurrentCultureIgnoreCase), names)
            Raise(f, "_itemList_ColumnClick", New ColumnClickEventArgs(0))
            Assert.Equal(names.Reverse(), f._itemList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))

            f.Close()
            Assert.True(f.IsDisposed)
            Assert.NotNull(Registry.LocalMachine.OpenSubKey(Uninstall))
        End Using
    End Sub

    <Fact>
    Public Sub BulkCleanerListsChecksAndRecyclesProgramFolders()
        Dim pf As String = Path.Combine(Dir, "pf")
        Dim appA As String = Path.Combine(pf, "AppA" & Guid.NewGuid().ToString("N"))
        ' The folder named with the path suffix's stand-in text is the one the delete reaches.
        Dim target As String = appA & ResourceStrings.LookupString(-46789671)
        Dim recycled As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".local/share/Trash/files", Path.GetFileName(target))
        For Each folder As String In {appA, target, Path.Combine(pf, "AppB")}
            Directory.CreateDirectory(folder)
        Next
        Environment.SetEnvironmentVariable("ProgramFiles", pf)
        Try
            Using f As New MassUninstallForm
                f.Show()
                Find(Of Button)(f, "cmdopenfolder").PerformClick()
                Dim list As ListView = Find(Of ListView)(f, "programList")
                Assert.Equal(3, list.Items.Count)
                Dim a As ListViewItem = list.Items.Cast(Of ListViewItem).First(Function(i) i.Text = appA)
                a.Checked = True
                ' AppB's delete fails (its suffixed path is missing), so it stays listed, checked and unchanged.
                Dim b As ListViewItem = list.Items.Cast(Of ListViewItem).First(Function(i) i.Text = Path.Combine(pf, "AppB"))
                b.Checked = True
                Assert.True(Find(Of Button)(f, "cmdstart").Enabled)

                a.Selected = True
                Find(Of Button)(f, "cmdunselectall").PerformClick()

                AnswerBox(DialogResult.Yes)
                Find(Of Button)(f, "cmdstart").PerformClick()
                Assert.Equal(2, list.Items.Count)
                Assert.DoesNotContain(a, list.Items.Cast(Of ListViewItem))
                Assert.False(Directory.Exists(target))
                Assert.True(Directory.Exists(recycled))
                Assert.True(Directory.Exists(Path.Combine(pf, "AppB")))
                Assert.Equal({Path.Combine(pf, "AppB")}, list.CheckedItems.Cast(Of ListViewItem).Select(Function(i) i.Text))
                Assert.NotEqual(ResourceStrings.LookupString(-46782600), Find(Of StatusStrip)(f, "MainStatusStrip").Items("StatusLabel").Text)
                ' The progress bar moved on past the first folder.
                Dim bar As ProgressBar = Application.OpenForms.Cast(Of Form).Last(Function(x) x.GetType().Name = "ProgressDialogClass").Controls.OfType(Of ProgressBar).Single()
                Assert.True(bar.Value > 0)
            End Using
        Finally
            If Directory.Exists(recycled) Then Directory.Delete(recycled, True)
        End Try
    End Sub
End Class
