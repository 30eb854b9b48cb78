' The add-on lists are told apart by their names and read keys whose names are hidden texts, so a
' list and the keys here carry the lookup's answers.
Public NotInheritable Class AddOnTests
    Implements IDisposable

    Private ReadOnly parent As String = StringDecoder.zi(-474924198)

    Public Sub Dispose() Implements IDisposable.Dispose
        Registry.LocalMachine.DeleteSubKeyTree(parent, False)
    End Sub

    <Fact>
    Public Sub AddOnWindowListsShowsDetailsTogglesAndDeletesAnEntry()
        Dim name As String = StringDecoder.zi(-474927747) & "tool" & StringDecoder.zi(-474927755)
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(parent)
            key.SetValue(name, "Tool button")
        End Using
        Using window As New MainWindow()
            window.Show()
            window.Controls.OfType(Of MenuStrip).Single().Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Add-ons").PerformClick()
            Dim addOns As AddOnManagerForm = window.OwnedForms.OfType(Of AddOnManagerForm).Single()
            addOns.Lists.SelectedTab = addOns.Lists.TabPages.Cast(Of TabPage).Single(Function(p) p.Text = StringDecoder.zi(-474931245))
            Dim list As ListView = addOns.Lists.SelectedTab.Controls.OfType(Of ListView).Single()
            Dim row As ListViewItem = list.Items.Cast(Of ListViewItem).Single()
            Assert.Equal({name, "Tool button", StringDecoder.zi(-474937525), parent, name}, row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(5).Select(Function(s) s.Text))

            row.Selected = False
            row.Selected = True
            Assert.Equal({name, "Tool button"}, addOns.Details.Items.Cast(Of ListViewItem).Take(2).Select(Function(i) i.SubItems(1).Text))

            Dim disabled As String = StringDecoder.zi(-474928647) & name
            addOns.btnToggle.PerformClick()
            Assert.Equal(StringDecoder.zi(-474921249), row.SubItems(2).Text)
            Assert.Equal({disabled}, Registry.LocalMachine.OpenSubKey(parent).GetValueNames())
            addOns.btnToggle.PerformClick()
            Assert.Equal({name}, Registry.LocalMachine.OpenSubKey(parent).GetValueNames())
            addOns.btnToggle.PerformClick()

            addOns.btnDelete.PerformClick()
            Assert.Empty(Registry.LocalMachine.OpenSubKey(parent).GetValueNames())
            Assert.Empty(list.Items)
        End Using
    End Sub

    ' In the two lists read by kind, a row without a kind value takes no file path from the row before.
    <Fact>
    Public Sub EntryWithoutKindShowsNoPathOfTheRowBefore()
        Dim listed As String = StringDecoder.zi(-474929038)
        For Each n As String In {"a", "b"}
            Registry.LocalMachine.CreateSubKey(listed & "\" & StringDecoder.zi(-474927747) & n & StringDecoder.zi(-474927755)).Close()
        Next
        Dim names As String() = Registry.LocalMachine.OpenSubKey(listed).GetSubKeyNames()
        Try
            For Each n As String In names
                Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(StringDecoder.zi(-474929084) & n)
                    key.SetValue(StringDecoder.zi(-474924426), "Item")
                    key.SetValue(StringDecoder.zi(-474928882), "Item")
                    If n = names(0) Then key.SetValue(StringDecoder.zi(-474937111), StringDecoder.zi(-474929011))
                    If n = names(0) Then key.SetValue(StringDecoder.zi(-474924400), "/bin/sh")
                End Using
            Next
            For Each id As Integer In {-474932174, -474932191}
                Dim list As New ListView With {.Name = StringDecoder.zi(id)}
                PopulateStartupList(list)
                Assert.Equal({"/bin/sh", ""}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(5).Text))
            Next
        Finally
            Registry.LocalMachine.DeleteSubKeyTree(listed, False)
            For Each n As String In names
                Registry.LocalMachine.DeleteSubKeyTree(StringDecoder.zi(-474929084) & n, False)
            Next
        End Try
    End Sub
End Class

Public NotInheritable Class XmlTableTests
    <Fact>
    Public Sub WebFilterTableIsSavedAndLoadedBack()
        BrowserSettingsForm.SettingsFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString(), "settings.xml")
        Try
            Dim form As New BrowserSettingsForm()
            form.Show()
            Dim list As ListView = CType(form.Controls.Find("lvWebFil", True)(0), ListView)
            CType(form.Controls.Find("tcMain", True)(0), TabControl).SelectTab("tpAutoCompleter")
            For Each pattern As String In {"*ads*", "*tracker*"}
                form.Controls.Find("cbxURLPattern", True)(0).Text = pattern
                CType(form.Controls.Find("btnFilAdd", True)(0), Button).PerformClick()
            Next
            CType(form.Controls.Find("btnSave", True)(0), Button).PerformClick()
            form.Dispose()
            Using again As New BrowserSettingsForm()
                list = CType(again.Controls.Find("lvWebFil", True)(0), ListView)
                Assert.Equal({"*ads*", "*tracker*"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
            End Using
        Finally
            Directory.Delete(Path.GetDirectoryName(BrowserSettingsForm.SettingsFile), True)
        End Try
    End Sub
End Class
