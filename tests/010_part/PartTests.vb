Imports System.Reflection

''' <summary>
''' The jobs of 010_part: the disk usage window, the icon helpers, registration and trial (under a
''' registry key of the tests' own), and the progress dialog host.
''' </summary>
Public Class PartTests

    <Fact>
    Public Sub Start_MainFormShowsUsedFreeAndItemSizesAndAPieOfThem()
        Using form As New MainForm()
            form.Show()
            Application.DoEvents()
            Assert.All({form.UsedLabel, form.FreeLabel, form.ItemLabel}, Sub(label) Assert.NotEqual(String.Empty, label.Text))
            Assert.Equal(3, form.Chart.Values.Length)
            Assert.Equal({Color.Red, Color.Blue, Color.Green}, form.Chart.Colors)
        End Using
    End Sub

    <Fact>
    Public Sub IsOnlyInstance_IsTrueForTheOnlyCopy_WhichKeepsItsLock()
        ' The first check runs on a thread of its own, so no running stack still holds what it
        ' made when the garbage collector runs.
        Dim onlyCopy As Boolean
        Dim first As New Threading.Thread(Sub() onlyCopy = AppInfo.IsOnlyInstance())
        first.Start()
        first.Join()
        Assert.True(onlyCopy)
        GC.Collect()
        GC.WaitForPendingFinalizers()
        ' The lock is still held, so a later copy is not the only one.
        Assert.False(AppInfo.IsOnlyInstance())
    End Sub

    <Fact>
    Public Sub Icons_ConvertSplitAndShellCallsWithoutIcon()
        Using image As New Bitmap(16, 16), icon As Icon = IconExtractor.ConvertToIcon(image)
            Assert.Equal(New Size(16, 16), icon.Size)
        End Using
        ' The minus sign that marks a negative index is a hidden text, so "-5" stays as it is here.
        Assert.Equal({"shell32.dll", "-5"}, IconExtractor.SplitIconPath("shell32.dll,-5"))
        Assert.Equal({"shell32.dll", StringDecoder.pr(-434026231)}, IconExtractor.SplitIconPath("shell32.dll"))
        Assert.Null(IconExtractor.GetShellIcon("/etc/hostname", IconExtractor.ShellIconOptions.SmallIcon, String.Empty))
        Assert.Null(IconExtractor.ExtractIconFromFile("/etc/hostname", -1))
        Assert.Null(IconExtractor.ExtractBitmapFromIconEx("/etc/hostname", 0, True))
    End Sub

    <Fact>
    Public Sub Registration_RefusesUnknownKeys_StoresAndClearsOwner_CountsTrialDays()
        Dim realKey As String = AppConstants._registrySubKey
        AppConstants._registrySubKey = "Software\Suite010Test" & Guid.NewGuid().ToString("N")
        Try
            Assert.False(RegistrationManager.IsKeyValid("owner", "ZZZZZZZZZZZZ"))
            Assert.False(RegistrationManager.IsAnyKeyValid("owner", "ZZZZZZZZZZZZ"))
            Assert.False(RegistrationManager.IsKeyValidByAltMethod("owner", "ZZZZZZZZZZZZ"))

            RegistrationManager.SaveRegistration("owner", "ZZZZZZZZZZZZ")
            Assert.Equal("owner", RegistrationManager.GetRegisteredOwner())
            Assert.False(RegistrationManager.IsActivated())
            RegistrationManager.ClearRegistration()
            Assert.Equal(String.Empty, RegistrationManager.GetRegisteredOwner())

            Assert.Equal(14, RegistrationManager.GetTrialDaysLeft())
            Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(AppConstants._registrySubKey, True)
                key.SetValue(StringDecoder.pr(-434028044), Date.Now.AddDays(-3.5).ToFileTime())
                Assert.Equal(11, RegistrationManager.GetTrialDaysLeft())
                key.SetValue(StringDecoder.pr(-434028044), Date.Now.AddDays(-20).ToFileTime())
                Assert.Equal(0, RegistrationManager.GetTrialDaysLeft())
            End Using
        Finally
            RegistrationManager.ClearRegistration()
            AppConstants._registrySubKey = realKey
        End Try
    End Sub

    <Fact>
    Public Sub ProgressDialog_TakesTitleTextAndCancelMessage_AndDisposes()
        Dim host As New ProgressDialogHost()
        host.SetTitle("Title")
        host.SetText("Line")
        host.SetCancelMessage("Cancelled")
        Dim dialog As Form = CType(GetType(ProgressDialogHost).GetField("_dialog", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(host), Form)
        Assert.Equal("Title", dialog.Text)
        Assert.Contains("Line", dialog.Controls.OfType(Of Label)().Select(Function(l) l.Text))
        dialog.Show()
        dialog.Controls.OfType(Of Button)().Single().PerformClick()
        Assert.Contains("Cancelled", dialog.Controls.OfType(Of Label)().Select(Function(l) l.Text))
        host.Dispose()
        Assert.False(dialog.Visible)
    End Sub

End Class
