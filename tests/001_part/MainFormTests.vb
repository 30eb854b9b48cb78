Imports FileSecurity.Properties
Imports Microsoft.Win32
Imports System.Drawing

''' <summary>
''' MainForm is only disposed here, never closed: its FormClosed ends the process.
''' </summary>
Public Class MainFormTests
    Implements IDisposable

    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "001_part.Tests." & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(folder, True)
        ' Every MainForm registers the association on load: its keys (the extension, the ProgId
        ' and the keys named after it) are removed after each test.
        For Each name As String In Registry.ClassesRoot.GetSubKeyNames()
            If name.IndexOf(Crypto.EncryptedExtension, StringComparison.OrdinalIgnoreCase) >= 0 Then Registry.ClassesRoot.DeleteSubKeyTree(name)
        Next
    End Sub

    Private Function NewFile(ByVal name As String, ByVal text As String) As String
        Dim filePath As String = Path.Combine(folder, name)
        File.WriteAllText(filePath, text)
        Return filePath
    End Function

    Private Function OpenMainForm(ByVal ParamArray paths As String()) As MainForm
        AppState.FilePaths = paths
        Dim form As New MainForm()
        form.Show()
        Return form
    End Function

    Private Shared Function Rows(ByVal form As Form) As ListView.ListViewItemCollection
        Return CType(form.Controls("ListView1"), ListView).Items
    End Function

    ''' <summary>
    ''' Clicks the button while a timer answers the password dialog and closes the message box.
    ''' </summary>
    Private Shared Sub RunWithPassword(ByVal form As Form, ByVal button As String, ByVal password As String)
        Dim answer As New Timer() With {.Interval = 300}
        AddHandler answer.Tick,
            Sub()
                For Each open As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                    If TypeOf open Is PasswordForm Then
                        open.Controls("txtPassword").Text = password
                        open.Controls("txtConfirm").Text = password
                        CType(open.Controls("btnOK"), Button).PerformClick()
                    ElseIf open.Modal Then
                        open.Close()
                    End If
                Next
            End Sub
        answer.Start()
        CType(form.Controls(button), Button).PerformClick()
        answer.Dispose()
    End Sub

    <Fact>
    Public Sub ListsTheChosenFilesAndEveryFileUnderAChosenFolder()
        Dim first As String = NewFile("a.txt", "a")
        Dim second As String = NewFile("b.txt", "b")
        Dim nested As String = NewFile(Path.Combine("sub", "c.dat"), "c")
        Using form As MainForm = OpenMainForm(first, second)
            Assert.Equal({first, second}, Rows(form).Cast(Of ListViewItem)().Select(Function(row) row.Text))
        End Using
        Using form As MainForm = OpenMainForm(folder)
            Assert.Equal({first, second, nested}.OrderBy(Function(name) name), Rows(form).Cast(Of ListViewItem)().Select(Function(row) row.Text).OrderBy(Function(name) name))
        End Using
    End Sub

    <Fact>
    Public Sub LoadRegistersTheEncryptedFileTypeThrough012()
        Using form As MainForm = OpenMainForm()
            Dim registrar As New FileTypeRegistrar()
            registrar.SetExtension(Crypto.EncryptedExtension)
            Assert.Equal(Crypto.EncryptedExtension, Registry.ClassesRoot.OpenSubKey(registrar.GetExtension()).GetValue(""))
            Assert.NotNull(Registry.ClassesRoot.OpenSubKey(Crypto.EncryptedExtension))
        End Using
    End Sub

    <Fact>
    Public Sub EncryptReplacesEachFileAndRefusesAnEncryptedOne()
        Dim plain As String = NewFile("a.txt", "plain text")
        Dim encrypted As String = NewFile("b.txt." & Crypto.EncryptedExtension, "already")
        Using form As MainForm = OpenMainForm(plain, encrypted)
            RunWithPassword(form, "BtnCripta", "secret")
            Assert.False(File.Exists(plain))
            Assert.NotEqual("plain text", File.ReadAllText(plain & "." & Crypto.EncryptedExtension))
            Assert.Equal("already", File.ReadAllText(encrypted))
            Assert.Equal({0, 1}, Rows(form).Cast(Of ListViewItem)().Select(Function(row) row.ImageIndex))
        End Using
    End Sub

    <Fact>
    Public Sub DecryptRestoresTheBytesWithTheSamePasswordOnly()
        Dim plain As String = NewFile("a.txt", "plain text")
        Dim encrypted As String = plain & "." & Crypto.EncryptedExtension
        Using form As MainForm = OpenMainForm(plain)
            RunWithPassword(form, "BtnCripta", "secret")
        End Using
        Using form As MainForm = OpenMainForm(encrypted)
            RunWithPassword(form, "BtnDecripta", "wrong")
            Assert.True(File.Exists(encrypted))
            Assert.False(File.Exists(plain))
            Assert.Equal(1, Rows(form)(0).ImageIndex)
            RunWithPassword(form, "BtnDecripta", "secret")
            Assert.Equal("plain text", File.ReadAllText(plain))
            Assert.False(File.Exists(encrypted))
            Assert.Equal(0, Rows(form)(0).ImageIndex)
        End Using
    End Sub

    <Fact>
    Public Sub PasswordFormRefusesAnEmptyOrUnconfirmedPassword()
        Using dialog As New PasswordForm()
            dialog.Show()
            Dim ok As Button = CType(dialog.Controls("btnOK"), Button)
            ok.PerformClick()
            Assert.Equal(DialogResult.None, dialog.DialogResult)
            dialog.Controls("txtPassword").Text = "secret"
            dialog.Controls("txtConfirm").Text = "secrets"
            ok.PerformClick()
            Assert.Equal(DialogResult.None, dialog.DialogResult)
            dialog.Controls("txtConfirm").Text = "secret"
            ok.PerformClick()
            Assert.Equal(DialogResult.OK, dialog.DialogResult)
            Assert.Equal("secret", AppState.Password)
        End Using
    End Sub

    <Fact>
    Public Sub GradientFillsAControlAwayFromItsParentsOrigin()
        Using panel As New Panel() With {.Location = New Point(50, 50), .Size = New Size(100, 100)}
            AppState.ApplyGradientBackground(panel, Color.White, Color.White)
            Dim image As Bitmap = CType(panel.BackgroundImage, Bitmap)
            Assert.Equal(Color.White.ToArgb(), image.GetPixel(0, 0).ToArgb())
            Assert.Equal(Color.White.ToArgb(), image.GetPixel(99, 99).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub ColumnClicksSortNaturallyInBothDirections()
        Dim names As String() = {NewFile("file9", ""), NewFile("file10", ""), NewFile("a", "")}
        Using form As MainForm = OpenMainForm(names)
            Dim click As Reflection.MethodInfo = GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            click.Invoke(form.Controls("ListView1"), {New ColumnClickEventArgs(0)})
            Assert.Equal({names(1), names(0), names(2)}, Rows(form).Cast(Of ListViewItem)().Select(Function(row) row.Text))
            click.Invoke(form.Controls("ListView1"), {New ColumnClickEventArgs(0)})
            Assert.Equal({names(2), names(0), names(1)}, Rows(form).Cast(Of ListViewItem)().Select(Function(row) row.Text))
        End Using
    End Sub

    <Fact>
    Public Sub BackReturnsToTheSelectionAndExitClosesIt()
        Dim form As MainForm = OpenMainForm()
        CType(form.Controls("BtnAnnulla"), Button).PerformClick()
        Assert.True(form.IsDisposed)
        Dim selection As FolderSelectForm = Application.OpenForms.OfType(Of FolderSelectForm)().Single()
        Assert.True(selection.Visible)
        CType(selection.Controls("Button2"), Button).PerformClick()
        Assert.False(selection.Visible)
        ' Application.Exit leaves a quit message on this thread; it is taken here, or the next
        ' modal dialog would end at once.
        Application.DoEvents()
    End Sub

End Class
