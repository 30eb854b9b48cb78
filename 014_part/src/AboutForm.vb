Public NotInheritable Class AboutForm

    Public Sub New()
        InitializeComponent()
        ' This must follow InitializeComponent, which creates the form's controls.
        InitializeForm()
    End Sub

    ' Shows the program's version data.
    Private Sub InitializeForm()
        Dim info As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
        Me.Text = info.ProductName
        Me.Icon = Resources.GetAppIcon()
        Pic.Image = Resources.GetLogoBitmap()
        Lbl_Version.Text = info.ProductName & " " & info.ProductVersion
        Lbl_RevisionInfo.Text = info.FileVersion
        Lbl_Developer.Text = info.CompanyName
        Lbl_Copyright.Text = info.LegalCopyright
        Txt_Comments.Text = info.Comments
    End Sub

End Class
