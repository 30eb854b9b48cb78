Imports Microsoft.Win32

''' <summary>
''' Add-on manager window: one list for each list name that StartupManager tells apart, filled by
''' PopulateStartupList, the selected row's details, and the module's enable/disable, delete and
''' web look-up calls.
''' </summary>
Public NotInheritable Class AddOnManagerForm
    Inherits System.Windows.Forms.Form

    Friend Lists As New TabControl() With {.Dock = DockStyle.Fill}
    Friend Details As New ListView() With {.Dock = DockStyle.Bottom, .Height = 160, .View = View.Details, .FullRowSelect = True}
    Friend btnToggle As New Button() With {.Text = "Enable/Disable", .AutoSize = True}
    Friend btnDelete As New Button() With {.Text = "Delete", .AutoSize = True}
    Friend btnLookUp As New Button() With {.Text = "Search the web", .AutoSize = True}

    Public Sub New()
        For Each id As Integer In New Integer() {-474931214, -474931231, -474931245, -474931263, -474932174, -474932191, -474932206}
            Dim list As New ListView() With {.Name = StringDecoder.zi(id), .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
            For slot As Integer = 0 To 7
                list.Columns.Add(String.Empty, 110)
            Next
            AddHandler list.SelectedIndexChanged, AddressOf Me.ShowDetails
            Dim page As New TabPage(list.Name)
            page.Controls.Add(list)
            Me.Lists.TabPages.Add(page)
        Next
        Me.Details.Columns.Add(String.Empty, 160)
        Me.Details.Columns.Add(String.Empty, 500)
        AddHandler Me.Lists.SelectedIndexChanged, AddressOf Me.ShowDetails
        AddHandler Me.btnToggle.Click, AddressOf Me.btnToggle_Click
        AddHandler Me.btnDelete.Click, AddressOf Me.btnDelete_Click
        AddHandler Me.btnLookUp.Click, AddressOf Me.btnLookUp_Click
        Dim buttons As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .AutoSize = True}
        buttons.Controls.AddRange(New Control() {Me.btnToggle, Me.btnDelete, Me.btnLookUp})
        Me.Controls.AddRange(New Control() {Me.Lists, Me.Details, buttons})
        Me.ClientSize = New System.Drawing.Size(760, 520)
        Me.Text = "Add-ons"
    End Sub

    Private Sub AddOnManagerForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        For Each page As TabPage In Me.Lists.TabPages
            PopulateStartupList(CType(page.Controls(0), ListView))
        Next
        Me.ShowDetails(Me, e)
    End Sub

    Private Function SelectedList() As ListView
        Return CType(Me.Lists.SelectedTab.Controls(0), ListView)
    End Function

    Private Sub ShowDetails(ByVal sender As Object, ByVal e As EventArgs)
        ShowSelectedItemDetails(Me.SelectedList(), Me.Details)
    End Sub

    Private Sub btnToggle_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Me.SelectedList().SelectedItems.Count <> 0 Then ToggleStartupEntry(Me.SelectedList())
    End Sub

    ''' <summary>
    ''' Deletes the selected entry under the name that ToggleStartupEntry gave it. The last list keeps
    ''' its parent path in column 2 (under the current user), the list built from value names holds
    ''' values, and the others hold subkeys of the path in column 3, under the root that has it.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim list As ListView = Me.SelectedList()
        If list.SelectedItems.Count = 0 Then Return
        Dim row As ListViewItem = list.SelectedItems(0)
        Dim name As String = row.Text
        Dim path As String = row.SubItems(3).Text
        If list.Name = StringDecoder.zi(-474932206) Then
            DeleteRegistryEntry(Registry.CurrentUser, row.SubItems(2).Text & StringDecoder.zi(-474932219) & name, String.Empty)
        Else
            If row.SubItems(2).Text = StringDecoder.zi(-474921249) AndAlso list.Name <> StringDecoder.zi(-474931214) Then name = StringDecoder.zi(-474928647) & name
            Dim root As RegistryKey = Registry.ClassesRoot
            For Each candidate As RegistryKey In New RegistryKey() {Registry.CurrentUser, Registry.LocalMachine}
                If candidate.OpenSubKey(path) IsNot Nothing Then root = candidate
            Next
            If list.Name = StringDecoder.zi(-474931245) Then
                DeleteRegistryEntry(root, path, name)
            Else
                DeleteRegistryEntry(root, path & StringDecoder.zi(-474928766) & name, String.Empty)
            End If
        End If
        row.Remove()
        Me.ShowDetails(Me, e)
    End Sub

    Private Sub btnLookUp_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Me.SelectedList().SelectedItems.Count <> 0 Then StartProcess(Me.SelectedList().SelectedItems(0).Text)
    End Sub
End Class
