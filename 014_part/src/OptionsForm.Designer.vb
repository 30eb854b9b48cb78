<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsForm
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

    Private Label1 As System.Windows.Forms.Label
    Private CheckBox1 As System.Windows.Forms.CheckBox
    Private CheckBox2 As System.Windows.Forms.CheckBox
    Private CheckBox3 As System.Windows.Forms.CheckBox
    Private CheckBox4 As System.Windows.Forms.CheckBox
    Private Button1 As System.Windows.Forms.Button
    Private Button2 As System.Windows.Forms.Button

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Size = New System.Drawing.Size(300, 20)
        Me.Label1.Text = "Windows does not start the programs in:"
        Me.CheckBox1.Location = New System.Drawing.Point(15, 35)
        Me.CheckBox1.Size = New System.Drawing.Size(290, 20)
        Me.CheckBox1.Text = "Run (current user)"
        Me.CheckBox2.Location = New System.Drawing.Point(15, 60)
        Me.CheckBox2.Size = New System.Drawing.Size(290, 20)
        Me.CheckBox2.Text = "RunOnce (current user)"
        Me.CheckBox3.Location = New System.Drawing.Point(15, 85)
        Me.CheckBox3.Size = New System.Drawing.Size(290, 20)
        Me.CheckBox3.Text = "Run (all users)"
        Me.CheckBox4.Location = New System.Drawing.Point(15, 110)
        Me.CheckBox4.Size = New System.Drawing.Size(290, 20)
        Me.CheckBox4.Text = "RunOnce (all users)"
        Me.Button1.Location = New System.Drawing.Point(156, 145)
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.Text = "OK"
        AddHandler Me.Button1.Click, AddressOf Me.Button1_Click
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(237, 145)
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.Text = "Cancel"
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(324, 180)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.CheckBox1, Me.CheckBox2, Me.CheckBox3, Me.CheckBox4, Me.Button1, Me.Button2})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.ResumeLayout(False)
    End Sub
End Class
