' Defines an about dialog whose load handler fills tbAbout with two line breaks and whose OK
' handler closes the form.
Partial Public NotInheritable Class AboutForm

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "About Form"
    Private Sub AboutForm_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        tbAbout.Text = "" & Environment.NewLine & Environment.NewLine & ""
    End Sub

    Private Sub btnAboutOK_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Close()
    End Sub
#End Region
End Class
