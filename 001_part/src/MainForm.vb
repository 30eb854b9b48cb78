' Lists the files chosen in the selection form and encrypts or decrypts them in place with one
' password. On load it registers the encrypted-file extension through FileTypeRegistrar. It then
' expands AppState.FilePaths: plain paths become rows directly, and folders are walked recursively
' through FileScanner, each row getting its own small icon. The encrypt and decrypt handlers take
' a password from PasswordForm, which arrives through AppState.Password. They walk the rows, call
' FileCipher for each one and mark it with status image 0 or 1. A batch that runs to its end
' clears the password in EndEnableButton, so the next batch prompts again.
Imports System.IO

Public NotInheritable Class MainForm

    ''' <summary>
    ''' Two-slot row buffer, with the path in slot 0 and the status column in slot 1, refilled for
    ''' every row added in MainForm_Load.
    ''' </summary>
    Dim stFile As String()
    ''' <summary>
    ''' One FileCipher serves every row in turn. It keeps its streams in fields, so it handles one
    ''' file at a time.
    ''' </summary>
    Dim MyFileCipher As Crypto.FileCipher
    Dim MyFileFinder As AppState.FileScanner
    ''' <summary>
    ''' The row currently being added or processed, shared by the load and batch loops.
    ''' </summary>
    Dim LvItem As ListViewItem

    Public Sub New()
        InitializeComponent()
        ' Must follow InitializeComponent, because it adds images to ImageList1.
        InitializeFields()
    End Sub

    Private Sub InitializeFields()
        AppState.BasePath = ""
        MyFileCipher = New Crypto.FileCipher()
        ' Upper bound 1 gives two elements, matching the two list columns.
        stFile = New String(1) {}
        MyFileFinder = New AppState.FileScanner()
        ' Images 0 and 1 mark a file done or failed; the file icons follow them.
        ImageList1.Images.Add(SystemIcons.Information)
        ' Information sits at index 0 and Error at index 1. Per-file icons are appended after
        ' them, so the first file icon lands at index 2.
        ImageList1.Images.Add(SystemIcons.Error)
    End Sub

    ''' <summary>
    ''' Returns the path only when it names an existing directory that is not also a file, and an
    ''' empty string otherwise. For example, an existing folder comes back unchanged and is scanned.
    ''' A file path, or one that no longer exists, returns an empty string and is added as a single
    ''' row.
    ''' </summary>
    Private Function CheckFolder(ByVal path As String) As String

        ' Verify Directory
        If Directory.Exists(path) And Not File.Exists(path) Then
            Return path
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Locks the buttons for a batch, because the DoEvents calls inside the loops would otherwise
    ''' let another click start a second run or replace this form.
    ''' </summary>
    Private Sub StartEnableButton()
        BtnDecripta.Enabled = False
        BtnCripta.Enabled = False
        BtnAnnulla.Enabled = False
        ProgressBar1.Visible = True
    End Sub

    ''' <summary>
    ''' Shows the final message in both the status bar and the title, then wipes the stored
    ''' password.
    ''' </summary>
    Private Sub EndEnableButton(ByVal stMess As String)
        BtnDecripta.Enabled = True
        BtnCripta.Enabled = True
        BtnAnnulla.Enabled = True
        ProgressBar1.Visible = False
        statusBar1.Text = stMess
        Me.Text = stMess
        AppState.Password = String.Empty
    End Sub

    ''' <summary>
    ''' Opens a fresh selection form and disposes this list.
    ''' </summary>
    Private Sub BtnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim OpenFileForm = New FolderSelectForm
        OpenFileForm.Show()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Only rows whose name carries the encrypted extension are decrypted. Every other row is
    ''' marked done (image 0) and left untouched. A wrong password or an I/O error marks the row
    ''' failed (image 1), and the loop goes on.
    ''' </summary>
    Private Sub BtnDecripta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' If the number of files choosing = 0 then Alert the user & EXIT
        If ListView1.Items.Count = 0 Then
            MessageBox.Show(Me, "", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            'Password insertion process
            Dim PWinsert As PasswordForm = New PasswordForm()

            ' PasswordForm returns OK only with a confirmed, non-empty password. The extra check
            ' also covers a cancelled dialog.
            If PWinsert.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso AppState.Password <> String.Empty Then

                ' case password correct proceed to Decrypt files
                Dim lstElement As System.Collections.IEnumerator = Nothing
                StartEnableButton()
                Me.Text = ""
                Try
                    ' Walks the rows by hand. The Finally block disposes the enumerator just as
                    ' For Each would.
                    lstElement = ListView1.Items.GetEnumerator
                    While lstElement.MoveNext
                        LvItem = CType(lstElement.Current, ListViewItem)
                        ' An exception on one file marks it as failed and the loop moves on to the
                        ' next file.
                        Try

                            statusBar1.Text = LvItem.Text
                            Application.DoEvents()

                            ' Clears the status icon, so a row shows nothing while it is being
                            ' worked on.
                            LvItem.ImageIndex = -1
                            LvItem.SubItems.Item(1).Text = ""
                            ListView1.Focus()
                            LvItem.Selected = True
                            LvItem.EnsureVisible()
                            Application.DoEvents()
                            ' For example, "a.txt.X" with X as the extension is decrypted back to
                            ' "a.txt", while "a.txt" skips straight to done.
                            If Not MyFileCipher.CanEncrypt(LvItem.Text) Then
                                If MyFileCipher.DecryptFile(LvItem.Text, AppState.Password, Me.ProgressBar1) Then
                                    LvItem.SubItems.Item(1).Text = ""
                                    LvItem.ImageIndex = 0
                                Else
                                    LvItem.SubItems.Item(1).Text = ""
                                    LvItem.ImageIndex = 1
                                End If
                            Else
                                LvItem.SubItems.Item(1).Text = ""
                                LvItem.ImageIndex = 0
                            End If

                            LvItem.Selected = False
                        Catch ex As Exception
                            LvItem.ImageIndex = 1
                        End Try
                    End While
                Finally
                    If TypeOf lstElement Is IDisposable Then
                        TryCast(lstElement, IDisposable).Dispose()

                    End If
                End Try
                ' Reached after every row has been tried, whatever their outcomes.
                MessageBox.Show(Me, "", String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndEnableButton("")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Rows that already carry the encrypted extension are marked failed and skipped. The first
    ''' file that fails to encrypt stops the whole batch with a warning. Rows after it keep their
    ''' current icons.
    ''' </summary>
    Private Sub BtnCripta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' If the number of files choosing = 0 then Alert the user & EXIT
        If ListView1.Items.Count = 0 Then
            MessageBox.Show(Me, "", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            'Password insertion process
            Dim PWinsert As PasswordForm = New PasswordForm()
            If PWinsert.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso AppState.Password <> String.Empty Then

                ' case password correct proceed to Encrypt files
                Dim lstElement As System.Collections.IEnumerator = Nothing
                StartEnableButton()
                Me.Text = ""
                Try
                    lstElement = ListView1.Items.GetEnumerator
                    While lstElement.MoveNext
                        LvItem = CType(lstElement.Current, ListViewItem)
                        ' An exception here is swallowed. The row stays as far as it got, and the
                        ' loop continues with the next row.
                        Try

                            statusBar1.Text = LvItem.Text
                            Application.DoEvents()

                            LvItem.ImageIndex = -1
                            LvItem.SubItems.Item(1).Text = ""
                            ListView1.Focus()
                            LvItem.Selected = True
                            LvItem.EnsureVisible()
                            Application.DoEvents()
                            If MyFileCipher.CanEncrypt(LvItem.Text) Then
                                If Not MyFileCipher.EncryptFile(LvItem.Text, AppState.Password, Me.ProgressBar1) Then
                                    LvItem.SubItems.Item(1).Text = ""
                                    MessageBox.Show("", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                                    ' Restores the controls directly instead of through
                                    ' EndEnableButton, and returns without the completion message.
                                    Me.BtnDecripta.Enabled = True
                                    Me.BtnCripta.Enabled = True
                                    Me.BtnAnnulla.Enabled = True
                                    Me.ProgressBar1.Visible = False
                                    Exit Sub
                                Else
                                    LvItem.SubItems.Item(1).Text = ""
                                    LvItem.ImageIndex = 0
                                End If
                            Else
                                LvItem.SubItems.Item(1).Text = ""
                                LvItem.ImageIndex = 1
                            End If

                            LvItem.Selected = False
                        Catch ex As Exception
                        End Try
                    End While
                Finally
                    If TypeOf lstElement Is IDisposable Then
                        TryCast(lstElement, IDisposable).Dispose()

                    End If
                End Try
                MessageBox.Show(Me, "", String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndEnableButton("")
            End If
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Registration runs on every load, before the list is filled. Both the extension and the
        ' ProgId come from Crypto.EncryptedExtension.
        Dim Pro As New FileSecurity.Properties.FileTypeRegistrar()
        Pro.SetExtension(Crypto.EncryptedExtension)
        Pro.SetProgId(Crypto.EncryptedExtension)
        Pro.SetDescription("")
        Pro.SetContentType("")
        Pro.SetIconPath(Application.ExecutablePath)
        ' Icon index 0 of the executable.
        Pro.SetIconIndex(0S)
        Pro.AddVerb("", Application.ExecutablePath)
        Pro.Register()
        ' Shows and paints the window before the scan, which can take long on large folders.
        MyBase.Show()
        Application.DoEvents()
        Me.Cursor = Cursors.WaitCursor
        ListView1.BeginUpdate()

        ' Inserts every chosen file, searching the files of the chosen directories
        Dim fileCount As Integer = 0
        Dim fileIcon As Icon
        Dim foundIcon As Icon
        For Each path As String In AppState.FilePaths
            ' An empty result means the path is treated as a single file.
            If CheckFolder(path) = "" Then
                Try
                    stFile(0) = path
                    stFile(1) = ""
                    LvItem = New ListViewItem(stFile)
                    fileIcon = IconHelper.GetIcon(stFile(0), IconHelper.IconSize.Small, String.Empty)
                    ' When no icon comes back, the row keeps no image.
                    If fileIcon IsNot Nothing Then
                        ImageList1.Images.Add(fileIcon)
                        ' Count - 1 is the icon just added. For example, the first file row gets
                        ' 2, because 0 and 1 hold the status icons.
                        LvItem.ImageIndex = ImageList1.Images.Count - 1
                    End If
                    ListView1.Items.Add(LvItem)
                    Application.DoEvents()
                    ' Counts the rows added across all chosen paths and shows the running total.
                    fileCount += 1
                    statusBar1.Text = "" & CStr(fileCount)
                    Application.DoEvents()
                Catch ex As Exception
                End Try
            Else
                Try
                    ' GetFiles lists the whole tree at once. If any folder is unreadable, the
                    ' outer Catch drops every file of this path, and the loop moves on to the next
                    ' path.
                    MyFileFinder.Search(path)
                    For Each foundFile As String In MyFileFinder.Files
                        Try
                            stFile(0) = foundFile
                            stFile(1) = ""
                            LvItem = New ListViewItem(stFile)
                            foundIcon = IconHelper.GetIcon(stFile(0), IconHelper.IconSize.Small, String.Empty)
                            If foundIcon IsNot Nothing Then
                                ImageList1.Images.Add(foundIcon)
                                LvItem.ImageIndex = ImageList1.Images.Count - 1
                            End If
                            ListView1.Items.Add(LvItem)
                            Application.DoEvents()
                            fileCount += 1
                            statusBar1.Text = "" & CStr(fileCount)
                            Application.DoEvents()
                        Catch ex As Exception
                        End Try
                    Next
                Catch ex As Exception
                End Try
                ' Releases the list before the next path is scanned.
                MyFileFinder.Files = Nothing
            End If
        Next

        ' redraw progress of ListView1
        ListView1.EndUpdate()
        ' Reset the cursor of the system
        Me.Cursor = Cursors.Default

        ' Print out al the file find
        statusBar1.Text = CStr(ListView1.Items.Count) & "  file/s find!"

    End Sub

    ''' <summary>
    ''' Hidden selection forms would keep the application running. Exit and then End stop it
    ''' outright.
    ''' </summary>
    Private Sub MainForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Application.Exit()
        End
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        ' Sorting is delegated to ListViewSorter for the clicked column.
        ListViewSorter.SortByColumn(ListView1, e)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Closing raises FormClosed, which ends the whole application.
        Close()
    End Sub

End Class
