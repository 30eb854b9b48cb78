<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ServiceManagerTests
    Private Shared Function Tool(ByVal main As MainForm, ByVal name As String) As ToolStripItem
        Dim items As ToolStripItemCollection = CType(main.Controls.Find("ToolStrip", True)(0), ToolStrip).Items
        Return If(items(name), CType(items("OptionDropDownButton"), ToolStripDropDownItem).DropDownItems(name))
    End Function

    Private Shared Function Text(ByVal form As Form, ByVal name As String) As String
        Return form.Controls.Find(name, True)(0).Text
    End Function

    <Fact>
    Public Sub StartOpensTheMainWindowAndHoldsTheInstanceName()
        Dim seen As String = Nothing
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   Dim main As MainForm = Application.OpenForms.OfType(Of MainForm)().FirstOrDefault()
                                   If main IsNot Nothing Then
                                       timer.Stop()
                                       seen = main.Text
                                       main.Close()
                                   End If
                               End Sub
        timer.Start()
        Bootstrap.Main()
        timer.Dispose()
        Assert.Equal(AppInfo.GetProductName(), seen)
        ' The copy that ran holds the name, so another copy is told to stop.
        Assert.True(AppInfo.IsSingleInstance())
    End Sub

    <Fact>
    Public Sub AboutShowsProductVersionLicenceAndLinksAndOkCloses()
        Dim shown As New Dictionary(Of String, String)
        Dim stillOpen As Boolean
        Dim main As New MainForm()
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   Dim about As AboutForm = Application.OpenForms.OfType(Of AboutForm)().FirstOrDefault()
                                   If about Is Nothing Then Return
                                   timer.Stop()
                                   For Each name As String In New String() {"AboutLbl", "LicenseLbl", "WebpageLink", "TechSupportLink"}
                                       shown(name) = Text(about, name)
                                   Next
                                   ' No browser or mail client here: the links' own catch keeps the box open.
                                   For Each name As String In New String() {"WebpageLink", "TechSupportLink"}
                                       Dim link As LinkLabel = CType(about.Controls.Find(name, True)(0), LinkLabel)
                                       GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                                           .Invoke(link, New Object() {New LinkLabelLinkClickedEventArgs(link.Links(0))})
                                   Next
                                   stillOpen = about.Visible
                                   CType(about.Controls.Find("OK_Btn", True)(0), Button).PerformClick()
                               End Sub
        Try
            main.Show()
            timer.Start()
            Tool(main, "AboutToolButton").PerformClick()
            Assert.True(stillOpen)
            Assert.Empty(Application.OpenForms.OfType(Of AboutForm)())
            Assert.Equal(AppInfo.GetProductName() & vbCrLf & "Version " & AppInfo.GetMajorVersion() & "." & AppInfo.GetMinorVersion() & ".", shown("AboutLbl"))
            Assert.Equal("Unregistered", shown("LicenseLbl"))
            Assert.Equal(AppLinks.ProductWebpage, shown("WebpageLink"))
            Assert.Equal(AppLinks.TechSupport, shown("TechSupportLink"))
        Finally
            timer.Dispose()
            main.Dispose()
        End Try
        ' Under the test runner the entry exe is the runner; the program's own exe carries these.
        Dim exe As FileVersionInfo = FileVersionInfo.GetVersionInfo(GetType(AboutForm).Assembly.Location)
        Assert.Equal("Service Manager", exe.ProductName)
        Assert.Equal(2, exe.FileMajorPart)
        Assert.Equal(5, exe.FileMinorPart)
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        Dim main As New MainForm()
        main.Show()
        Tool(main, "ExitOption").PerformClick()
        Assert.True(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub RemovingSelectedItemsMovesTheSelection()
        Dim list As New ListView()
        Dim form As New Form()
        form.Controls.Add(list)
        form.Show()
        For Each t As String In New String() {"a", "b", "c", "d", "e"}
            list.Items.Add(t)
        Next
        list.Items(2).Selected = True
        ListViewHelper.RemoveSelectedItems(list)
        Assert.Equal(New String() {"a", "b", "d", "e"}, list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
        Assert.Equal("d", list.SelectedItems(0).Text)

        ' Removing the last item wraps the selection to the top.
        list.Items(2).Selected = False
        list.Items(3).Selected = True
        ListViewHelper.RemoveSelectedItems(list)
        Assert.Equal(3, list.Items.Count)
        Assert.Equal("a", list.SelectedItems.Cast(Of ListViewItem)().Single().Text)
        form.Dispose()
    End Sub
End Class
