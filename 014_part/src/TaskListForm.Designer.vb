<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TaskListForm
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

    Private Lbl_Welcome As System.Windows.Forms.Label
    Private ListView1 As System.Windows.Forms.ListView
    Private GroupBox1 As System.Windows.Forms.GroupBox
    Private Lbl_2 As System.Windows.Forms.Label
    Private Lbl_1 As System.Windows.Forms.Label
    Private Lbl_Informations As System.Windows.Forms.Label
    Private Lbl_Informations2 As System.Windows.Forms.Label
    Private btn_run As System.Windows.Forms.Button
    Private Btn_Delete As System.Windows.Forms.Button
    Private Btn_Modify As System.Windows.Forms.Button
    Private ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Private ImageList1 As System.Windows.Forms.ImageList

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Lbl_Welcome = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Lbl_2 = New System.Windows.Forms.Label()
        Me.Lbl_1 = New System.Windows.Forms.Label()
        Me.Lbl_Informations = New System.Windows.Forms.Label()
        Me.Lbl_Informations2 = New System.Windows.Forms.Label()
        Me.btn_run = New System.Windows.Forms.Button()
        Me.Btn_Delete = New System.Windows.Forms.Button()
        Me.Btn_Modify = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lbl_Welcome
        '
        Me.Lbl_Welcome.Location = New System.Drawing.Point(12, 9)
        Me.Lbl_Welcome.Name = StringLookup.GetString(604365771)
        Me.Lbl_Welcome.Size = New System.Drawing.Size(508, 42)
        Me.Lbl_Welcome.TabIndex = 0
        Me.Lbl_Welcome.Text = StringLookup.GetString(604371837)
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(15, 54)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = StringLookup.GetString(604371927)
        Me.ListView1.Size = New System.Drawing.Size(486, 142)
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.TabIndex = 1
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        AddHandler Me.ListView1.SelectedIndexChanged, AddressOf Me.ListView1_SelectedIndexChanged
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = StringLookup.GetString(604371877)
        Me.ColumnHeader1.Width = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = StringLookup.GetString(604371893)
        Me.ColumnHeader2.Width = 120
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = StringLookup.GetString(604371849)
        Me.ColumnHeader3.Width = 210
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Lbl_2)
        Me.GroupBox1.Controls.Add(Me.Lbl_1)
        Me.GroupBox1.Controls.Add(Me.Lbl_Informations)
        Me.GroupBox1.Controls.Add(Me.Lbl_Informations2)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 216)
        Me.GroupBox1.Name = StringLookup.GetString(604371871)
        Me.GroupBox1.Size = New System.Drawing.Size(486, 98)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = StringLookup.GetString(604371055)
        '
        'Lbl_2
        '
        Me.Lbl_2.AutoSize = True
        Me.Lbl_2.Location = New System.Drawing.Point(129, 61)
        Me.Lbl_2.Name = StringLookup.GetString(604371014)
        Me.Lbl_2.Size = New System.Drawing.Size(24, 13)
        Me.Lbl_2.TabIndex = 3
        Me.Lbl_2.Text = StringLookup.GetString(604371028)
        '
        'Lbl_1
        '
        Me.Lbl_1.AutoSize = True
        Me.Lbl_1.Location = New System.Drawing.Point(129, 30)
        Me.Lbl_1.Name = StringLookup.GetString(604370978)
        Me.Lbl_1.Size = New System.Drawing.Size(24, 13)
        Me.Lbl_1.TabIndex = 2
        Me.Lbl_1.Text = StringLookup.GetString(604371028)
        '
        'Lbl_Informations
        '
        Me.Lbl_Informations.AutoSize = True
        Me.Lbl_Informations.Location = New System.Drawing.Point(12, 61)
        Me.Lbl_Informations.Name = StringLookup.GetString(604369940)
        Me.Lbl_Informations.Size = New System.Drawing.Size(102, 13)
        Me.Lbl_Informations.TabIndex = 1
        Me.Lbl_Informations.Text = StringLookup.GetString(604370999)
        '
        'Lbl_Informations2
        '
        Me.Lbl_Informations2.AutoSize = True
        Me.Lbl_Informations2.Location = New System.Drawing.Point(12, 30)
        Me.Lbl_Informations2.Name = StringLookup.GetString(604370957)
        Me.Lbl_Informations2.Size = New System.Drawing.Size(111, 13)
        Me.Lbl_Informations2.TabIndex = 0
        Me.Lbl_Informations2.Text = StringLookup.GetString(604370974)
        '
        'btn_run
        '
        Me.btn_run.Location = New System.Drawing.Point(264, 320)
        Me.btn_run.Name = StringLookup.GetString(604371191)
        Me.btn_run.Size = New System.Drawing.Size(75, 23)
        Me.btn_run.TabIndex = 3
        Me.btn_run.Text = StringLookup.GetString(604367155)
        Me.btn_run.UseVisualStyleBackColor = True
        AddHandler Me.btn_run.Click, AddressOf Me.btn_run_Click
        '
        'Btn_Delete
        '
        Me.Btn_Delete.Location = New System.Drawing.Point(345, 320)
        Me.Btn_Delete.Name = StringLookup.GetString(604371136)
        Me.Btn_Delete.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Delete.TabIndex = 4
        Me.Btn_Delete.Text = StringLookup.GetString(604368799)
        Me.Btn_Delete.UseVisualStyleBackColor = True
        AddHandler Me.Btn_Delete.Click, AddressOf Me.Btn_Delete_Click
        '
        'Btn_Modify
        '
        Me.Btn_Modify.Location = New System.Drawing.Point(426, 320)
        Me.Btn_Modify.Name = StringLookup.GetString(604371153)
        Me.Btn_Modify.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Modify.TabIndex = 5
        Me.Btn_Modify.Text = StringLookup.GetString(604371104)
        Me.Btn_Modify.UseVisualStyleBackColor = True
        AddHandler Me.Btn_Modify.Click, AddressOf Me.Btn_Modify_Click
        '
        'TaskListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0F, 13.0F)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(513, 351)
        Me.Controls.Add(Me.Btn_Modify)
        Me.Controls.Add(Me.Btn_Delete)
        Me.Controls.Add(Me.btn_run)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Lbl_Welcome)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringLookup.GetString(604371117)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringLookup.GetString(604371117)
        AddHandler Me.Load, AddressOf Me.TaskListForm_Load
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
End Class
