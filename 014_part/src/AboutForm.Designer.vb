<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Private Lbl_Version As System.Windows.Forms.Label
    Private Lbl_RevisionInfo As System.Windows.Forms.Label
    Private Lbl_Developer As System.Windows.Forms.Label
    Private GroupBox1 As System.Windows.Forms.GroupBox
    Private Lbl_Copyright As System.Windows.Forms.Label
    Private GroupBox2 As System.Windows.Forms.GroupBox
    Private Link_Web As System.Windows.Forms.LinkLabel
    Private Link_Email As System.Windows.Forms.LinkLabel
    Private Lbl_WebPage As System.Windows.Forms.Label
    Private Lbl_Email As System.Windows.Forms.Label
    Private Btn_okay As System.Windows.Forms.Button
    Private Txt_Comments As System.Windows.Forms.RichTextBox
    Private Pic As System.Windows.Forms.PictureBox

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    Private Sub InitializeComponent()
        Me.Pic = New System.Windows.Forms.PictureBox()
        Me.Lbl_Version = New System.Windows.Forms.Label()
        Me.Lbl_RevisionInfo = New System.Windows.Forms.Label()
        Me.Lbl_Developer = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Lbl_Copyright = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Lbl_WebPage = New System.Windows.Forms.Label()
        Me.Link_Web = New System.Windows.Forms.LinkLabel()
        Me.Lbl_Email = New System.Windows.Forms.Label()
        Me.Link_Email = New System.Windows.Forms.LinkLabel()
        Me.Txt_Comments = New System.Windows.Forms.RichTextBox()
        Me.Btn_okay = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Pic.Location = New System.Drawing.Point(12, 12)
        Me.Pic.Size = New System.Drawing.Size(64, 64)
        Me.Pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Lbl_Version.Location = New System.Drawing.Point(90, 12)
        Me.Lbl_Version.Size = New System.Drawing.Size(280, 20)
        Me.Lbl_RevisionInfo.Location = New System.Drawing.Point(90, 34)
        Me.Lbl_RevisionInfo.Size = New System.Drawing.Size(280, 20)
        Me.Lbl_Developer.Location = New System.Drawing.Point(90, 56)
        Me.Lbl_Developer.Size = New System.Drawing.Size(280, 20)
        Me.Lbl_Copyright.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Controls.Add(Me.Lbl_Copyright)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 85)
        Me.GroupBox1.Size = New System.Drawing.Size(358, 45)
        Me.GroupBox1.Text = "Copyright"
        Me.Lbl_WebPage.Location = New System.Drawing.Point(10, 20)
        Me.Lbl_WebPage.Size = New System.Drawing.Size(70, 20)
        Me.Lbl_WebPage.Text = "Web page:"
        Me.Link_Web.Location = New System.Drawing.Point(85, 20)
        Me.Link_Web.Size = New System.Drawing.Size(260, 20)
        Me.Lbl_Email.Location = New System.Drawing.Point(10, 42)
        Me.Lbl_Email.Size = New System.Drawing.Size(70, 20)
        Me.Lbl_Email.Text = "E-mail:"
        Me.Link_Email.Location = New System.Drawing.Point(85, 42)
        Me.Link_Email.Size = New System.Drawing.Size(260, 20)
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Lbl_WebPage, Me.Link_Web, Me.Lbl_Email, Me.Link_Email})
        Me.GroupBox2.Location = New System.Drawing.Point(12, 136)
        Me.GroupBox2.Size = New System.Drawing.Size(358, 70)
        Me.GroupBox2.Text = "Contact"
        Me.Txt_Comments.Location = New System.Drawing.Point(12, 212)
        Me.Txt_Comments.ReadOnly = True
        Me.Txt_Comments.Size = New System.Drawing.Size(358, 60)
        Me.Btn_okay.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Btn_okay.Location = New System.Drawing.Point(295, 280)
        Me.Btn_okay.Size = New System.Drawing.Size(75, 23)
        Me.Btn_okay.Text = "OK"
        Me.AcceptButton = Me.Btn_okay
        Me.CancelButton = Me.Btn_okay
        Me.ClientSize = New System.Drawing.Size(382, 314)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Pic, Me.Lbl_Version, Me.Lbl_RevisionInfo, Me.Lbl_Developer, Me.GroupBox1, Me.GroupBox2, Me.Txt_Comments, Me.Btn_okay})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub
End Class
