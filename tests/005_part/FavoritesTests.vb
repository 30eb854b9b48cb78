Imports System.Net
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The favourites are .url files the tests write into a folder of their own under the favorites
' folder; the links point at a server on 127.0.0.1 (/ok answers 200, /missing 404, /slow after 3 s).
Public NotInheritable Class FavoritesTests
    Implements IDisposable

    Private ReadOnly favoritesMade As Boolean = Not Directory.Exists(FavoritesFolder())
    Private ReadOnly folder As String = Path.Combine(FavoritesFolder(), "005_part tests")
    Private ReadOnly deadFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "iem_dead.url")
    Private ReadOnly server As New HttpListener()
    Private ReadOnly port As Integer
    Private ReadOnly answers As New List(Of String)
    Private answer As DialogResult = DialogResult.Yes
    Private window As MainWindow
    Private WithEvents answerer As New System.Windows.Forms.Timer With {.Interval = 50}

    Public Sub New()
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        server.Prefixes.Add("http://127.0.0.1:" & port & "/")
        server.Start()
        Dim serve As New Thread(AddressOf Me.Serve) With {.IsBackground = True}
        serve.Start()
        Directory.CreateDirectory(folder)
        answerer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
        If window IsNot Nothing Then window.Dispose()
        server.Close()
        ' The favorites folder goes too when the test made it (its Dead Links folder with it).
        Directory.Delete(If(favoritesMade, FavoritesFolder(), folder), True)
        File.Delete(deadFile)
        MaxThreads = 5
        RunMode = "Yes"
        WaitTimeoutMs = 5000
    End Sub

    Private Sub Serve()
        Try
            Do
                Dim context As HttpListenerContext = server.GetContext()
                ThreadPool.QueueUserWorkItem(Sub()
                                                 Try
                                                     If context.Request.Url.AbsolutePath = "/slow" Then Thread.Sleep(3000)
                                                     context.Response.StatusCode = If(context.Request.Url.AbsolutePath = "/missing", 404, 200)
                                                     context.Response.Close()
                                                 Catch
                                                 End Try
                                             End Sub)
            Loop
        Catch
        End Try
    End Sub

    Private Sub AddFavorite(ByVal name As String, ByVal url As String)
        File.WriteAllText(Path.Combine(folder, name & ".url"), "[InternetShortcut]" & vbCrLf & "URL=" & url & vbCrLf)
    End Sub

    Private Function Find(Of T As Control)(ByVal owner As Control, ByVal name As String) As T
        Return CType(owner.Controls.Find(name, True)(0), T)
    End Function

    ' Answers every message box that opens with answer.
    Private Sub Answer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            If form.GetType().Name = "MessageBoxForm" AndAlso form.DialogResult = DialogResult.None Then
                answers.Add(form.Text)
                form.DialogResult = answer
            End If
        Next
    End Sub

    ' Pumps messages until done() holds.
    Private Sub Pump(ByVal done As Func(Of Boolean))
        Dim limit As DateTime = DateTime.Now.AddSeconds(20)
        Do Until done() OrElse DateTime.Now > limit
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Assert.True(done())
    End Sub

    Private Function Status() As String
        Return FavoritesViewer.Status.LabelCurProcess.Text
    End Function

    ' Starts the program's window and waits until it has loaded the favourites.
    Private Function Open() As ListView
        window = New MainWindow()
        window.Show()
        Pump(Function() Status().StartsWith("Loaded"))
        Return Find(Of ListView)(window, "FavoritesList")
    End Function

    Private Function Item(ByVal list As ListView, ByVal name As String) As ListViewItem
        Return list.Items.Cast(Of ListViewItem).First(Function(i) i.Text = name)
    End Function

    ' Clicks Select_Btn (start or stop a check) from the message loop, as a user would.
    Private Sub ClickLater(ByVal button As Button, ByVal delayMs As Integer)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = delayMs}
        AddHandler timer.Tick, Sub()
                                   timer.Dispose()
                                   button.PerformClick()
                               End Sub
        timer.Start()
    End Sub

    <Fact>
    Public Sub LoadListsEveryFavoriteWithNameAndUrl()
        AddFavorite("Alive", "http://127.0.0.1:" & port & "/ok")
        Directory.CreateDirectory(Path.Combine(folder, "Sub"))
        File.WriteAllText(Path.Combine(folder, "Sub", "Nested.url"), "[InternetShortcut]" & vbCrLf & "URL=http://127.0.0.1/nested" & vbCrLf)
        Dim list As ListView = Open()
        Assert.Equal("http://127.0.0.1:" & port & "/ok", Item(list, "Alive").SubItems(1).Text)
        Assert.Equal(Path.Combine(folder, "Sub", "Nested.url"), Item(list, "Nested").SubItems(4).Text)
    End Sub

    <Fact>
    Public Sub CheckMarksDeadLinksAndWritesTheDeadFile()
        AddFavorite("Alive", "http://127.0.0.1:" & port & "/ok")
        AddFavorite("Missing", "http://127.0.0.1:" & port & "/missing")
        AddFavorite("Closed", "https://127.0.0.1:1/x")
        AddFavorite("Mail", "mailto:me")
        Dim list As ListView = Open()
        File.Delete(deadFile)
        ClickLater(Find(Of Button)(window, "Select_Btn"), 10)
        Pump(Function() answers.Count = 2)
        Assert.Equal("Complete", Status())
        Assert.Equal({"OK", "Dead", "Dead"}, {"Alive", "Missing", "Closed"}.Select(Function(n) Item(list, n).SubItems(3).Text))
        Assert.Equal({False, True, True}, {"Alive", "Missing", "Closed"}.Select(Function(n) Item(list, n).Checked))
        Dim lines As String() = File.ReadAllText(deadFile).Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal({"[InternetShortcut]", "Checked with: IE Manager", "URL=about:blank"}, lines.Take(3))
        Assert.Contains("URL=127.0.0.1:1", lines)
        Assert.Contains("URL=127.0.0.1:" & port, lines)
        Assert.Contains("URL=mailto:me", lines)
        Assert.Equal(9, lines.Length)
    End Sub

    ' Many workers report at once: every report lands, on the window's thread.
    <Fact>
    Public Sub ManyWorkersReportingAtOnceAreAllCounted()
        For i As Integer = 1 To 40
            AddFavorite("Dead" & i, "http://127.0.0.1:" & port & "/missing")
        Next
        MaxThreads = 40
        answer = DialogResult.No
        Dim list As ListView = Open()
        Dim threads As New List(Of Integer)
        AddHandler list.ItemChecked, Sub() threads.Add(Thread.CurrentThread.ManagedThreadId)
        ClickLater(Find(Of Button)(window, "Select_Btn"), 10)
        Pump(Function() Status() = "Complete")
        Assert.Equal(40, list.CheckedItems.Count)
        Assert.Equal({Thread.CurrentThread.ManagedThreadId}, threads.Distinct())
    End Sub

    <Fact>
    Public Sub StopEndsARunningCheck()
        AddFavorite("Slow1", "http://127.0.0.1:" & port & "/slow")
        AddFavorite("Slow2", "http://127.0.0.1:" & port & "/slow")
        MaxThreads = 1
        answer = DialogResult.No
        Dim list As ListView = Open()
        Dim button As Button = Find(Of Button)(window, "Select_Btn")
        ClickLater(button, 10)
        ClickLater(button, 500)
        Pump(Function() Status() = "Cancelled by user")
        Assert.Equal("Select all", button.Text)
        Assert.Equal(1, list.Items.Cast(Of ListViewItem).Count(Function(i) i.SubItems(3).Text = "Checking..."))
    End Sub

    <Fact>
    Public Sub SettingsChangeTheCheck()
        AddFavorite("Slow", "http://127.0.0.1:" & port & "/slow")
        Dim list As ListView = Open()
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each dialog As SettingsDialog In Application.OpenForms.OfType(Of SettingsDialog).ToList()
                                       timer.Dispose()
                                       dialog.nudThreads.Value = 2
                                       dialog.cbxRunMode.SelectedItem = "No"
                                       dialog.nudTimeout.Value = 500
                                       dialog.btnOK.PerformClick()
                                   Next
                               End Sub
        timer.Start()
        Find(Of Button)(window, "Check_Btn").PerformClick()
        Assert.Equal({2, "No", 500}, New Object() {CInt(MaxThreads), RunMode, WaitTimeoutMs})
        answer = DialogResult.No
        ClickLater(Find(Of Button)(window, "Select_Btn"), 10)
        Pump(Function() Status() = "Complete")
        Assert.Equal("Dead", Item(list, "Slow").SubItems(3).Text)
    End Sub
    ' The delete and move go through 002's ShellFileOperation, whose path suffix is a hidden text:
    ' the shell stand-in is handed that text and leaves the file, and the rows go all the same.
    <Theory>
    <InlineData("Yes")>
    <InlineData("No")>
    Public Sub DeleteCheckedRemovesTheirRows(ByVal mode As String)
        AddFavorite("Keep", "http://127.0.0.1/keep")
        AddFavorite("Drop", "http://127.0.0.1/drop")
        RunMode = mode
        Dim list As ListView = Open()
        Item(list, "Drop").Checked = True
        Find(Of Button)(window, "DeleteField").PerformClick()
        Assert.Equal({"Keep"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).Where(Function(n) n = "Keep" OrElse n = "Drop"))
        Assert.Equal(1, answers.Count)
        Assert.Equal("Complete!", Status())
        Dim deadLinks As String = Path.Combine(FavoritesFolder(), "Dead Links")
        If mode <> "Yes" Then Assert.True(Directory.Exists(deadLinks))
        If Directory.Exists(deadLinks) AndAlso Not Directory.EnumerateFileSystemEntries(deadLinks).Any() Then Directory.Delete(deadLinks)
    End Sub
End Class
