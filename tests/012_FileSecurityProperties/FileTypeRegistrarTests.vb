Imports FileSecurity.Properties

Public Class FileTypeRegistrarTests

    <Fact>
    Public Sub RegisterWritesTheTypeWithItsVerbsAndUnregisterRemovesIt()
        Dim registrar As New FileTypeRegistrar()
        registrar.SetExtension("fsptest")
        registrar.SetProgId("FspTests.Document")
        registrar.SetDescription("Test document")
        registrar.SetContentType("text/x-fsptest")
        registrar.SetIconPath("/tmp/fsptest.ico")
        registrar.SetIconIndex(2)
        registrar.AddVerb("open", "/bin/open ""%1""")
        registrar.AddVerb("edit", "/bin/edit ""%1""")
        registrar.Register()
        Try
            Dim ext As RegistryKey = Registry.ClassesRoot.OpenSubKey(registrar.GetExtension())
            Assert.Equal("FspTests.Document", ext.GetValue(""))
            Assert.Equal("text/x-fsptest", ext.GetValue(ResourceStrings.GetString(998327160)))
            Assert.Equal("Test document", Registry.ClassesRoot.OpenSubKey("FspTests.Document").GetValue(""))
            Dim icon As RegistryKey = Registry.ClassesRoot.OpenSubKey("FspTests.Document" & ResourceStrings.GetString(998327115))
            Assert.Equal("/tmp/fsptest.ico" & ResourceStrings.GetString(998327134) & "2", icon.GetValue(""))
            For Each verb As String In {"open", "edit"}
                Dim command As RegistryKey = Registry.ClassesRoot.OpenSubKey("FspTests.Document" & ResourceStrings.GetString(998329510) & verb).OpenSubKey(ResourceStrings.GetString(998329524))
                Assert.Equal("/bin/" & verb & " ""%1""", command.GetValue(""))
            Next
        Finally
            registrar.Unregister()
            ' The default icon and verb keys stand beside the ProgId key, under names that begin with it.
            For Each name As String In Registry.ClassesRoot.GetSubKeyNames()
                If name.StartsWith("FspTests.Document", StringComparison.OrdinalIgnoreCase) Then Registry.ClassesRoot.DeleteSubKeyTree(name)
            Next
        End Try
        Assert.Null(Registry.ClassesRoot.OpenSubKey(registrar.GetExtension()))
        Assert.Null(Registry.ClassesRoot.OpenSubKey("FspTests.Document"))
    End Sub

    <Fact>
    Public Sub SetExtensionAddsTheLeadingPrefix()
        Dim registrar As New FileTypeRegistrar()
        registrar.SetExtension("fsp")
        Assert.Equal(ResourceStrings.GetString(998329474) & "fsp", registrar.GetExtension())
    End Sub

    <Fact>
    Public Sub RegisterRefusesAMissingProgId()
        Dim registrar As New FileTypeRegistrar()
        registrar.SetExtension("fsp")
        Assert.Throws(Of ArgumentNullException)(Sub() registrar.Register())
    End Sub

End Class
