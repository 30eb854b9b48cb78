''' <summary>
''' Edits the link check settings in SharedState: MaxThreads, RunMode and WaitTimeoutMs.
''' </summary>
Public NotInheritable Class SettingsDialog
    Inherits System.Windows.Forms.Form

    Friend nudThreads As NumericUpDown
    Friend cbxRunMode As ComboBox
    Friend nudTimeout As NumericUpDown
    Friend btnOK As Button

    Public Sub New()
        Me.nudThreads = New NumericUpDown() With {.Minimum = 1, .Maximum = 255, .Value = MaxThreads, .Location = New System.Drawing.Point(160, 12)}
        Me.cbxRunMode = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(160, 42)}
        ' "Yes" deletes the checked favorites, any other value moves them (FavoritesViewer.DeleteField_Click).
        Me.cbxRunMode.Items.AddRange(New Object() {"Yes", "No"})
        Me.cbxRunMode.SelectedItem = If(RunMode = "Yes", "Yes", "No")
        Me.nudTimeout = New NumericUpDown() With {.Minimum = 100, .Maximum = 600000, .Increment = 1000, .Value = WaitTimeoutMs, .Location = New System.Drawing.Point(160, 72)}
        Me.btnOK = New Button() With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New System.Drawing.Point(160, 105)}
        AddHandler Me.btnOK.Click, AddressOf Me.btnOK_Click
        Me.Controls.Add(New Label() With {.Text = "Links checked at once:", .Location = New System.Drawing.Point(12, 14), .AutoSize = True})
        Me.Controls.Add(New Label() With {.Text = "Delete (Yes) or move:", .Location = New System.Drawing.Point(12, 44), .AutoSize = True})
        Me.Controls.Add(New Label() With {.Text = "Timeout (ms):", .Location = New System.Drawing.Point(12, 74), .AutoSize = True})
        Me.Controls.AddRange(New Control() {Me.nudThreads, Me.cbxRunMode, Me.nudTimeout, Me.btnOK})
        Me.AcceptButton = Me.btnOK
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New System.Drawing.Size(300, 140)
        Me.Text = "Settings"
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        MaxThreads = CByte(Me.nudThreads.Value)
        RunMode = CStr(Me.cbxRunMode.SelectedItem)
        WaitTimeoutMs = CInt(Me.nudTimeout.Value)
    End Sub
End Class
