Imports Microsoft.Win32
Imports System.Windows.Forms

''' <summary>
''' Shows four checkboxes that mirror Explorer policy values in the current-user and local-machine
''' hives, and writes the changed values back when Button1 is clicked. The constructor reads the
''' values after InitializeComponent has created the checkboxes, and the save handler reuses the
''' registry keys opened during that read.
''' </summary>
Public NotInheritable Class OptionsForm

    ''' <summary>
    ''' Shared, so every instance of this form uses the same keys.
    ''' </summary>
    Private Shared curUser As RegistryKey
    Private Shared allUsers As RegistryKey

    Public Sub New()
        InitializeComponent()
        InitializeForm()
    End Sub

    ' The policies under which Windows skips the Run and RunOnce keys of the current user and of all users.
    Private Const PoliciesPath As String = "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer"

    Private Sub InitializeForm()
        ' CreateSubKey opens or creates each key with write access, which SaveSwitch later needs.
        If curUser Is Nothing Then curUser = Registry.CurrentUser.CreateSubKey(PoliciesPath)
        If allUsers Is Nothing Then allUsers = Registry.LocalMachine.CreateSubKey(PoliciesPath)
        ' A switch counts as on only when its value equals 1, and a missing value defaults to 0,
        ' so its box is unchecked.
        CheckBox1.Checked = CInt(curUser.GetValue("DisableCurrentUserRun", 0)) = 1
        CheckBox2.Checked = CInt(curUser.GetValue("DisableCurrentUserRunOnce", 0)) = 1
        CheckBox3.Checked = CInt(allUsers.GetValue("DisableLocalMachineRun", 0)) = 1
        CheckBox4.Checked = CInt(allUsers.GetValue("DisableLocalMachineRunOnce", 0)) = 1
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs)
        SaveSwitch(curUser, "DisableCurrentUserRun", CheckBox1.Checked)
        SaveSwitch(curUser, "DisableCurrentUserRunOnce", CheckBox2.Checked)
        SaveSwitch(allUsers, "DisableLocalMachineRun", CheckBox3.Checked)
        SaveSwitch(allUsers, "DisableLocalMachineRunOnce", CheckBox4.Checked)
        ' Setting DialogResult closes the form when it is shown modally.
        DialogResult = DialogResult.OK
    End Sub

    Private Shared Sub SaveSwitch(ByVal key As RegistryKey, ByVal name As String, ByVal value As Boolean)
        If value Then
            key.SetValue(name, 1)
        Else
            ' Turning a switch off removes the value instead of writing 0, and passing False means
            ' a value that is already missing raises no error.
            key.DeleteValue(name, False)
        End If
    End Sub

End Class
