''' <summary>
''' About dialog that, when constructed, fills its title, icon and version text from the entry
''' assembly's version data, shows the licensee or "Unregistered", and shows the product links.
''' Clicking a link opens the web page or a new mail to support.
''' </summary>
Public NotInheritable Class AboutForm
    Inherits Form

    Public Sub New()
        InitializeComponent()
        LoadAboutInfo()
    End Sub

    Private Sub LoadAboutInfo()
        Me.Text = "About Service Manager"

        Me.Icon = Resources.GetAppIcon()

        AboutLbl.Text = AppInfo.GetProductName() _
           & vbCrLf & "Version " & AppInfo.GetMajorVersion() & "." & AppInfo.GetMinorVersion() & "."

        AppIconPictureBox.Image = Resources.GetAppIcon().ToBitmap()

        If ReleaseNotes.ProductLicense() = True Then
            LicenseLbl.Text = ReleaseNotes.ProductLicensee()
        Else
            LicenseLbl.Text = "Unregistered"
        End If

        ' The whole text has to be selected for the centring to reach every line. It is deselected
        ' afterwards so no highlight shows.
        LicenseLbl.SelectAll()
        LicenseLbl.SelectionAlignment = HorizontalAlignment.Center

        LicenseLbl.Refresh()
        LicenseLbl.DeselectAll()

        WebpageLink.Text = AppLinks.ProductWebpage
        TechSupportLink.Text = AppLinks.TechSupport

        OK_Btn.Select()
    End Sub

    Private Sub AboutForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub OK_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub WebpageLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            ' If the launch fails, the error is dropped and the dialog stays open.
            System.Diagnostics.Process.Start(AppLinks.WebpageUrl)
        Catch
        End Try
    End Sub

    Private Sub TechSupportLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            System.Diagnostics.Process.Start("mailto:" + AppLinks.TechSupport)
        Catch
        End Try
    End Sub
End Class
