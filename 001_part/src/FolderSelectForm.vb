''' <summary>
''' BtnAnnulla_Click shows a new one of these before disposing MainForm.
''' </summary>
Public NotInheritable Class FolderSelectForm

    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Files (RadioButton1) or one folder (RadioButton2) become AppState.FilePaths for MainForm.
    ''' This form only hides, since the message loop runs on the first one.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If RadioButton1.Checked Then
            If OpenFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            AppState.FilePaths = OpenFileDialog1.FileNames
        Else
            If FolderBrowserDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            AppState.FilePaths = New String() {FolderBrowserDialog1.SelectedPath}
        End If
        Dim FileList As New MainForm()
        FileList.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Earlier selection forms may still be hidden, so the whole application ends.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Application.Exit()
    End Sub

End Class
