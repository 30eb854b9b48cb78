Partial Class MainForm

    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private BtnAnnulla As System.Windows.Forms.Button
    Private BtnDecripta As System.Windows.Forms.Button
    Private BtnCripta As System.Windows.Forms.Button
    Private ListView1 As System.Windows.Forms.ListView
    Private ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Private ImageList1 As System.Windows.Forms.ImageList
    Private ProgressBar1 As System.Windows.Forms.ProgressBar
    Private statusBar1 As System.Windows.Forms.StatusBar
    Private Label1 As System.Windows.Forms.Label
    Private Button4 As System.Windows.Forms.Button

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BtnAnnulla = New System.Windows.Forms.Button()
        Me.BtnDecripta = New System.Windows.Forms.Button()
        Me.BtnCripta = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.statusBar1 = New System.Windows.Forms.StatusBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'BtnAnnulla
        '
        Me.BtnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnAnnulla.Location = New System.Drawing.Point(14, 306)
        Me.BtnAnnulla.Name = "BtnAnnulla"
        Me.BtnAnnulla.Size = New System.Drawing.Size(75, 23)
        Me.BtnAnnulla.TabIndex = 0
        Me.BtnAnnulla.Text = ""
        Me.BtnAnnulla.UseVisualStyleBackColor = True
        AddHandler Me.BtnAnnulla.Click, AddressOf Me.BtnAnnulla_Click
        '
        'BtnDecripta
        '
        Me.BtnDecripta.Location = New System.Drawing.Point(370, 306)
        Me.BtnDecripta.Name = "BtnDecripta"
        Me.BtnDecripta.Size = New System.Drawing.Size(75, 23)
        Me.BtnDecripta.TabIndex = 1
        Me.BtnDecripta.Text = ""
        Me.BtnDecripta.UseVisualStyleBackColor = True
        AddHandler Me.BtnDecripta.Click, AddressOf Me.BtnDecripta_Click
        '
        'BtnCripta
        '
        Me.BtnCripta.Location = New System.Drawing.Point(451, 306)
        Me.BtnCripta.Name = "BtnCripta"
        Me.BtnCripta.Size = New System.Drawing.Size(75, 23)
        Me.BtnCripta.TabIndex = 2
        Me.BtnCripta.Text = ""
        Me.BtnCripta.UseVisualStyleBackColor = True
        AddHandler Me.BtnCripta.Click, AddressOf Me.BtnCripta_Click
        '
        'ListView1
        '
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(14, 43)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(512, 227)
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.TabIndex = 5
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        AddHandler Me.ListView1.ColumnClick, AddressOf Me.ListView1_ColumnClick
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 310
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = ""
        Me.ColumnHeader2.Width = 90
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(14, 276)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(512, 23)
        Me.ProgressBar1.TabIndex = 6
        Me.ProgressBar1.Visible = False
        '
        'statusBar1
        '
        Me.statusBar1.Location = New System.Drawing.Point(0, 340)
        Me.statusBar1.Name = "statusBar1"
        Me.statusBar1.Size = New System.Drawing.Size(541, 24)
        Me.statusBar1.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(455, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = ""
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(275, 306)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 9
        Me.Button4.Text = ""
        Me.Button4.UseVisualStyleBackColor = True
        AddHandler Me.Button4.Click, AddressOf Me.Button4_Click
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnAnnulla
        Me.ClientSize = New System.Drawing.Size(541, 364)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.statusBar1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.BtnCripta)
        Me.Controls.Add(Me.BtnDecripta)
        Me.Controls.Add(Me.BtnAnnulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        AddHandler Me.Load, AddressOf Me.MainForm_Load
        AddHandler Me.FormClosed, AddressOf Me.MainForm_FormClosed
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
