' The add-on lists are told apart by their names and read keys whose names are hidden texts, so a
' list and the keys here carry the lookup's answers.
Public NotInheritable Class AddOnTests
    Implements IDisposable

    Private ReadOnly parent As String = StringDecoder.zi(-474924198)

    Public Sub Dispose() Implements IDisposable.Dispose
        Registry.LocalMachine.DeleteSubKeyTree(parent, False)
    End Sub

    <Fact>
    Public Sub ListsTogglesAndDeletesAnEntry()
        Dim name As String = StringDecoder.zi(-474927747) & "tool" & StringDecoder.zi(-474927755)
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(parent)
            key.SetValue(name, "Tool button")
        End Using
        Dim list As New ListView With {.Name = StringDecoder.zi(-474931245)}
        Dim form As New Form()
        form.Controls.Add(list)
        form.Show()
        PopulateStartupList(list)
        Dim row As ListViewItem = list.Items(0)
        Assert.Equal({name, "Tool button", StringDecoder.zi(-474937525), parent, name}, row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(5).Select(Function(s) s.Text))

        ToggleStartupEntry(list)
        Dim disabled As String = StringDecoder.zi(-474928647) & name
        Assert.Equal(StringDecoder.zi(-474921249), row.SubItems(2).Text)
        Assert.Equal({disabled}, Registry.LocalMachine.OpenSubKey(parent).GetValueNames())

        DeleteRegistryEntry(Registry.LocalMachine, parent, disabled)
        Assert.Empty(Registry.LocalMachine.OpenSubKey(parent).GetValueNames())
        form.Dispose()
    End Sub
End Class

Public NotInheritable Class XmlTableTests
    <Fact>
    Public Sub WebFilterTableIsSavedAndLoadedBack()
        MainForm.SettingsFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString(), "settings.xml")
        Try
            Dim form As New MainForm()
            form.Show()
            Dim list As ListView = CType(form.Controls.Find("lvWebFil", True)(0), ListView)
            CType(form.Controls.Find("tcMain", True)(0), TabControl).SelectTab("tpAutoCompleter")
            For Each pattern As String In {"*ads*", "*tracker*"}
                form.Controls.Find("cbxURLPattern", True)(0).Text = pattern
                CType(form.Controls.Find("btnFilAdd", True)(0), Button).PerformClick()
            Next
            CType(form.Controls.Find("btnSave", True)(0), Button).PerformClick()
            form.Dispose()
            Using again As New MainForm()
                list = CType(again.Controls.Find("lvWebFil", True)(0), ListView)
                Assert.Equal({"*ads*", "*tracker*"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
            End Using
        Finally
            Directory.Delete(Path.GetDirectoryName(MainForm.SettingsFile), True)
        End Try
    End Sub
End Class
