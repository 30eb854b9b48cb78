Partial Public NotInheritable Class ListingForm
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
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.ListView3 = New System.Windows.Forms.ListView
        Me.ColumnHeader21 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader22 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader23 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader24 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader25 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader26 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader27 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader28 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader29 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader30 = New System.Windows.Forms.ColumnHeader
        Me.LinkLabel9 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel10 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel11 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel12 = New System.Windows.Forms.LinkLabel
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.ListView4 = New System.Windows.Forms.ListView
        Me.ColumnHeader31 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader32 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader33 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader34 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader35 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader36 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader37 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader38 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader39 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader40 = New System.Windows.Forms.ColumnHeader
        Me.LinkLabel13 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel14 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel15 = New System.Windows.Forms.LinkLabel
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.ListView5 = New System.Windows.Forms.ListView
        Me.ColumnHeader41 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader42 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader43 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader44 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader45 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader46 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader47 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader48 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader49 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader50 = New System.Windows.Forms.ColumnHeader
        Me.LinkLabel16 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel17 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel18 = New System.Windows.Forms.LinkLabel
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList4 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList5 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.LinkLabel4)
        Me.TabPage1.Controls.Add(Me.LinkLabel3)
        Me.TabPage1.Controls.Add(Me.LinkLabel2)
        Me.TabPage1.Controls.Add(Me.LinkLabel1)
        Me.TabPage1.Controls.Add(Me.ListView1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.TabIndex = 0
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.ListView1.Location = New System.Drawing.Point(3, 3)
        Me.ListView1.Size = New System.Drawing.Size(498, 250)
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.Name = "ListView1"
        Me.ListView1.TabIndex = 0
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(6, 262)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Text = "LinkLabel1"
        Me.LinkLabel1.TabIndex = 1
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(106, 262)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Text = "LinkLabel2"
        Me.LinkLabel2.TabIndex = 2
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Location = New System.Drawing.Point(206, 262)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Text = "LinkLabel3"
        Me.LinkLabel3.TabIndex = 3
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.Location = New System.Drawing.Point(306, 262)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Text = "LinkLabel4"
        Me.LinkLabel4.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 290)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Label1"
        Me.Label1.TabIndex = 5
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(426, 285)
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "Button1"
        Me.Button1.TabIndex = 6
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.LinkLabel8)
        Me.TabPage2.Controls.Add(Me.LinkLabel7)
        Me.TabPage2.Controls.Add(Me.LinkLabel6)
        Me.TabPage2.Controls.Add(Me.LinkLabel5)
        Me.TabPage2.Controls.Add(Me.ListView2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.TabIndex = 1
        '
        'ListView2
        '
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20})
        Me.ListView2.Location = New System.Drawing.Point(3, 3)
        Me.ListView2.Size = New System.Drawing.Size(498, 250)
        Me.ListView2.SmallImageList = Me.ImageList2
        Me.ListView2.View = System.Windows.Forms.View.Details
        Me.ListView2.Name = "ListView2"
        Me.ListView2.TabIndex = 0
        '
        'LinkLabel5
        '
        Me.LinkLabel5.AutoSize = True
        Me.LinkLabel5.Location = New System.Drawing.Point(6, 262)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Text = "LinkLabel5"
        Me.LinkLabel5.TabIndex = 1
        '
        'LinkLabel6
        '
        Me.LinkLabel6.AutoSize = True
        Me.LinkLabel6.Location = New System.Drawing.Point(106, 262)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Text = "LinkLabel6"
        Me.LinkLabel6.TabIndex = 2
        '
        'LinkLabel7
        '
        Me.LinkLabel7.AutoSize = True
        Me.LinkLabel7.Location = New System.Drawing.Point(206, 262)
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.Text = "LinkLabel7"
        Me.LinkLabel7.TabIndex = 3
        '
        'LinkLabel8
        '
        Me.LinkLabel8.AutoSize = True
        Me.LinkLabel8.Location = New System.Drawing.Point(306, 262)
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.Text = "LinkLabel8"
        Me.LinkLabel8.TabIndex = 4
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.LinkLabel12)
        Me.TabPage3.Controls.Add(Me.LinkLabel11)
        Me.TabPage3.Controls.Add(Me.LinkLabel10)
        Me.TabPage3.Controls.Add(Me.LinkLabel9)
        Me.TabPage3.Controls.Add(Me.ListView3)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage3.TabIndex = 2
        '
        'ListView3
        '
        Me.ListView3.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader21, Me.ColumnHeader22, Me.ColumnHeader23, Me.ColumnHeader24, Me.ColumnHeader25, Me.ColumnHeader26, Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader29, Me.ColumnHeader30})
        Me.ListView3.Location = New System.Drawing.Point(3, 3)
        Me.ListView3.Size = New System.Drawing.Size(498, 250)
        Me.ListView3.SmallImageList = Me.ImageList3
        Me.ListView3.View = System.Windows.Forms.View.Details
        Me.ListView3.Name = "ListView3"
        Me.ListView3.TabIndex = 0
        '
        'LinkLabel9
        '
        Me.LinkLabel9.AutoSize = True
        Me.LinkLabel9.Location = New System.Drawing.Point(6, 262)
        Me.LinkLabel9.Name = "LinkLabel9"
        Me.LinkLabel9.Text = "LinkLabel9"
        Me.LinkLabel9.TabIndex = 1
        '
        'LinkLabel10
        '
        Me.LinkLabel10.AutoSize = True
        Me.LinkLabel10.Location = New System.Drawing.Point(106, 262)
        Me.LinkLabel10.Name = "LinkLabel10"
        Me.LinkLabel10.Text = "LinkLabel10"
        Me.LinkLabel10.TabIndex = 2
        '
        'LinkLabel11
        '
        Me.LinkLabel11.AutoSize = True
        Me.LinkLabel11.Location = New System.Drawing.Point(206, 262)
        Me.LinkLabel11.Name = "LinkLabel11"
        Me.LinkLabel11.Text = "LinkLabel11"
        Me.LinkLabel11.TabIndex = 3
        '
        'LinkLabel12
        '
        Me.LinkLabel12.AutoSize = True
        Me.LinkLabel12.Location = New System.Drawing.Point(306, 262)
        Me.LinkLabel12.Name = "LinkLabel12"
        Me.LinkLabel12.Text = "LinkLabel12"
        Me.LinkLabel12.TabIndex = 4
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.LinkLabel15)
        Me.TabPage4.Controls.Add(Me.LinkLabel14)
        Me.TabPage4.Controls.Add(Me.LinkLabel13)
        Me.TabPage4.Controls.Add(Me.ListView4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "TabPage4"
        Me.TabPage4.TabIndex = 3
        '
        'ListView4
        '
        Me.ListView4.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader31, Me.ColumnHeader32, Me.ColumnHeader33, Me.ColumnHeader34, Me.ColumnHeader35, Me.ColumnHeader36, Me.ColumnHeader37, Me.ColumnHeader38, Me.ColumnHeader39, Me.ColumnHeader40})
        Me.ListView4.Location = New System.Drawing.Point(3, 3)
        Me.ListView4.Size = New System.Drawing.Size(498, 250)
        Me.ListView4.SmallImageList = Me.ImageList4
        Me.ListView4.View = System.Windows.Forms.View.Details
        Me.ListView4.Name = "ListView4"
        Me.ListView4.TabIndex = 0
        '
        'LinkLabel13
        '
        Me.LinkLabel13.AutoSize = True
        Me.LinkLabel13.Location = New System.Drawing.Point(6, 262)
        Me.LinkLabel13.Name = "LinkLabel13"
        Me.LinkLabel13.Text = "LinkLabel13"
        Me.LinkLabel13.TabIndex = 1
        '
        'LinkLabel14
        '
        Me.LinkLabel14.AutoSize = True
        Me.LinkLabel14.Location = New System.Drawing.Point(106, 262)
        Me.LinkLabel14.Name = "LinkLabel14"
        Me.LinkLabel14.Text = "LinkLabel14"
        Me.LinkLabel14.TabIndex = 2
        '
        'LinkLabel15
        '
        Me.LinkLabel15.AutoSize = True
        Me.LinkLabel15.Location = New System.Drawing.Point(206, 262)
        Me.LinkLabel15.Name = "LinkLabel15"
        Me.LinkLabel15.Text = "LinkLabel15"
        Me.LinkLabel15.TabIndex = 3
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.LinkLabel18)
        Me.TabPage5.Controls.Add(Me.LinkLabel17)
        Me.TabPage5.Controls.Add(Me.LinkLabel16)
        Me.TabPage5.Controls.Add(Me.ListView5)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Text = "TabPage5"
        Me.TabPage5.TabIndex = 4
        '
        'ListView5
        '
        Me.ListView5.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader41, Me.ColumnHeader42, Me.ColumnHeader43, Me.ColumnHeader44, Me.ColumnHeader45, Me.ColumnHeader46, Me.ColumnHeader47, Me.ColumnHeader48, Me.ColumnHeader49, Me.ColumnHeader50})
        Me.ListView5.Location = New System.Drawing.Point(3, 3)
        Me.ListView5.Size = New System.Drawing.Size(498, 250)
        Me.ListView5.SmallImageList = Me.ImageList5
        Me.ListView5.View = System.Windows.Forms.View.Details
        Me.ListView5.Name = "ListView5"
        Me.ListView5.TabIndex = 0
        '
        'LinkLabel16
        '
        Me.LinkLabel16.AutoSize = True
        Me.LinkLabel16.Location = New System.Drawing.Point(6, 262)
        Me.LinkLabel16.Name = "LinkLabel16"
        Me.LinkLabel16.Text = "LinkLabel16"
        Me.LinkLabel16.TabIndex = 1
        '
        'LinkLabel17
        '
        Me.LinkLabel17.AutoSize = True
        Me.LinkLabel17.Location = New System.Drawing.Point(106, 262)
        Me.LinkLabel17.Name = "LinkLabel17"
        Me.LinkLabel17.Text = "LinkLabel17"
        Me.LinkLabel17.TabIndex = 2
        '
        'LinkLabel18
        '
        Me.LinkLabel18.AutoSize = True
        Me.LinkLabel18.Location = New System.Drawing.Point(206, 262)
        Me.LinkLabel18.Name = "LinkLabel18"
        Me.LinkLabel18.Text = "LinkLabel18"
        Me.LinkLabel18.TabIndex = 3
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        '
        'ImageList3
        '
        Me.ImageList3.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList3.ImageSize = New System.Drawing.Size(16, 16)
        '
        'ImageList4
        '
        Me.ImageList4.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList4.ImageSize = New System.Drawing.Size(16, 16)
        '
        'ImageList5
        '
        Me.ImageList5.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList5.ImageSize = New System.Drawing.Size(16, 16)
        '
        'ListingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 345)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "ListingForm"
        Me.Text = "ListingForm"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Private TabControl1 As System.Windows.Forms.TabControl
    Private TabPage1 As System.Windows.Forms.TabPage
    Private LinkLabel1 As System.Windows.Forms.LinkLabel
    Private LinkLabel2 As System.Windows.Forms.LinkLabel
    Private LinkLabel3 As System.Windows.Forms.LinkLabel
    Private LinkLabel4 As System.Windows.Forms.LinkLabel
    Private ListView1 As System.Windows.Forms.ListView
    Private TabPage2 As System.Windows.Forms.TabPage
    Private TabPage3 As System.Windows.Forms.TabPage
    Private TabPage4 As System.Windows.Forms.TabPage
    Private TabPage5 As System.Windows.Forms.TabPage
    Private Label1 As System.Windows.Forms.Label
    Private Button1 As System.Windows.Forms.Button
    Private ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Private ImageList1 As System.Windows.Forms.ImageList
    Private ListView2 As System.Windows.Forms.ListView
    Private ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Private ListView3 As System.Windows.Forms.ListView
    Private ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Private ListView4 As System.Windows.Forms.ListView
    Private ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader32 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader34 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader35 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader36 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader37 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader38 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader39 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader40 As System.Windows.Forms.ColumnHeader
    Private ListView5 As System.Windows.Forms.ListView
    Private ColumnHeader41 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader42 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader43 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader44 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader45 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader46 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader47 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader48 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader49 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader50 As System.Windows.Forms.ColumnHeader
    Private ImageList2 As System.Windows.Forms.ImageList
    Private ImageList3 As System.Windows.Forms.ImageList
    Private ImageList4 As System.Windows.Forms.ImageList
    Private ImageList5 As System.Windows.Forms.ImageList
    Private LinkLabel5 As System.Windows.Forms.LinkLabel
    Private LinkLabel6 As System.Windows.Forms.LinkLabel
    Private LinkLabel7 As System.Windows.Forms.LinkLabel
    Private LinkLabel8 As System.Windows.Forms.LinkLabel
    Private LinkLabel9 As System.Windows.Forms.LinkLabel
    Private LinkLabel10 As System.Windows.Forms.LinkLabel
    Private LinkLabel11 As System.Windows.Forms.LinkLabel
    Private LinkLabel12 As System.Windows.Forms.LinkLabel
    Private LinkLabel13 As System.Windows.Forms.LinkLabel
    Private LinkLabel14 As System.Windows.Forms.LinkLabel
    Private LinkLabel15 As System.Windows.Forms.LinkLabel
    Private LinkLabel16 As System.Windows.Forms.LinkLabel
    Private LinkLabel17 As System.Windows.Forms.LinkLabel
    Private LinkLabel18 As System.Windows.Forms.LinkLabel
End Class
