Partial Public NotInheritable Class EntryForm

    ''' <summary>
    ''' Designer controls stay Nothing until InitializeComponent has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Lists the desktop items with their visibility; Button1 saves the checks.
    ''' </summary>
    Private Sub EntryForm_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ShellIntegration.PopulateFileTypeList(Me.ListView1, Me.ImageList1)
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShellIntegration.SaveFileTypeChecks(Me.ListView1)
    End Sub

End Class
