Partial Public NotInheritable Class ExplorerForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.ExpTree1 = New ExpTreeLib.ExpTree
        Me.Label2 = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel
        Me.Button1 = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.LinkLabel5)
        Me.TabPage1.Controls.Add(Me.LinkLabel4)
        Me.TabPage1.Controls.Add(Me.LinkLabel3)
        Me.TabPage1.Controls.Add(Me.LinkLabel2)
        Me.TabPage1.Controls.Add(Me.LinkLabel1)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.PictureBox1)
        Me.TabPage1.Controls.Add(Me.ListView1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.ExpTree1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Label1"
        Me.Label1.TabIndex = 0
        '
        'ExpTree1
        '
        Me.ExpTree1.Location = New System.Drawing.Point(6, 24)
        Me.ExpTree1.Size = New System.Drawing.Size(200, 250)
        Me.ExpTree1.Name = "ExpTree1"
        Me.ExpTree1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(212, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Label2"
        Me.Label2.TabIndex = 2
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(212, 24)
        Me.ListView1.Size = New System.Drawing.Size(290, 150)
        Me.ListView1.LargeImageList = Me.ImageList2
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.Name = "ListView1"
        Me.ListView1.TabIndex = 3
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(212, 182)
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(250, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Label3"
        Me.Label3.TabIndex = 5
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(212, 222)
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(250, 232)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Label4"
        Me.Label4.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 282)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Label5"
        Me.Label5.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(212, 262)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Label6"
        Me.Label6.TabIndex = 9
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(6, 300)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Text = "LinkLabel1"
        Me.LinkLabel1.TabIndex = 10
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(90, 300)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Text = "LinkLabel2"
        Me.LinkLabel2.TabIndex = 11
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Location = New System.Drawing.Point(174, 300)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Text = "LinkLabel3"
        Me.LinkLabel3.TabIndex = 12
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.Location = New System.Drawing.Point(258, 300)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Text = "LinkLabel4"
        Me.LinkLabel4.TabIndex = 13
        '
        'LinkLabel5
        '
        Me.LinkLabel5.AutoSize = True
        Me.LinkLabel5.Location = New System.Drawing.Point(342, 300)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Text = "LinkLabel5"
        Me.LinkLabel5.TabIndex = 14
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(427, 296)
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "Button1"
        Me.Button1.TabIndex = 15
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(32, 32)
        '
        'ExplorerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 345)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "ExplorerForm"
        Me.Text = "ExplorerForm"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Private TabControl1 As System.Windows.Forms.TabControl
    Private TabPage1 As System.Windows.Forms.TabPage
    Private Button1 As System.Windows.Forms.Button
    Private LinkLabel1 As System.Windows.Forms.LinkLabel
    Private LinkLabel2 As System.Windows.Forms.LinkLabel
    Private LinkLabel3 As System.Windows.Forms.LinkLabel
    Private Label1 As System.Windows.Forms.Label
    Private ListView1 As System.Windows.Forms.ListView
    Private Label2 As System.Windows.Forms.Label
    Private ExpTree1 As ExpTreeLib.ExpTree
    Private Label3 As System.Windows.Forms.Label
    Private Label4 As System.Windows.Forms.Label
    Private PictureBox1 As System.Windows.Forms.PictureBox
    Private PictureBox2 As System.Windows.Forms.PictureBox
    Private LinkLabel4 As System.Windows.Forms.LinkLabel
    Private LinkLabel5 As System.Windows.Forms.LinkLabel
    Private Label5 As System.Windows.Forms.Label
    Private Label6 As System.Windows.Forms.Label
    Private ImageList1 As System.Windows.Forms.ImageList
    Private ImageList2 As System.Windows.Forms.ImageList
End Class
