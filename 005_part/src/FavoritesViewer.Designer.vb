Partial Class FavoritesViewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cleanup any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso (Not components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Windows Form Designer generated code"

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Check_Btn = New System.Windows.Forms.Button()
        Me.FavoritesList = New System.Windows.Forms.ListView()
        Me.HeaderName = New System.Windows.Forms.ColumnHeader()
        Me.HeaderURL = New System.Windows.Forms.ColumnHeader()
        Me.HeaderExtInfo = New System.Windows.Forms.ColumnHeader()
        Me.HeaderTitle = New System.Windows.Forms.ColumnHeader()
        Me.HeaderStatus = New System.Windows.Forms.ColumnHeader()
        Me.DeleteField = New System.Windows.Forms.Button()
        Me.Select_Btn = New System.Windows.Forms.Button()
        Me.LoadTimer = New System.Windows.Forms.Timer(Me.components)
        Me.IEM_ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'Check_Btn
        '
        Me.Check_Btn.Location = New System.Drawing.Point(41, 456)
        Me.Check_Btn.Name = "Check_Btn"
        Me.Check_Btn.Size = New System.Drawing.Size(75, 23)
        Me.Check_Btn.TabIndex = 0
        Me.Check_Btn.Text = "Find Dead"
        Me.Check_Btn.UseVisualStyleBackColor = True
        AddHandler Me.Check_Btn.Click, AddressOf Me.Check_Btn_Click
        '
        'FavoritesList
        '
        Me.FavoritesList.CheckBoxes = True
        Me.FavoritesList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.HeaderName, Me.HeaderURL, Me.HeaderExtInfo, Me.HeaderTitle, Me.HeaderStatus})
        Me.FavoritesList.FullRowSelect = True
        Me.FavoritesList.GridLines = True
        Me.FavoritesList.Location = New System.Drawing.Point(13, 13)
        Me.FavoritesList.Name = "FavoritesList"
        Me.FavoritesList.Size = New System.Drawing.Size(620, 437)
        Me.FavoritesList.TabIndex = 1
        Me.FavoritesList.UseCompatibleStateImageBehavior = False
        Me.FavoritesList.View = System.Windows.Forms.View.Details
        '
        'HeaderName
        '
        Me.HeaderName.Text = "Name"
        Me.HeaderName.Width = 221
        '
        'HeaderURL
        '
        Me.HeaderURL.Text = "URL"
        Me.HeaderURL.Width = 126
        '
        'HeaderExtInfo
        '
        Me.HeaderExtInfo.Text = "Ext. Info"
        Me.HeaderExtInfo.Width = 95
        '
        'HeaderTitle
        '
        Me.HeaderTitle.Text = "Document Title"
        Me.HeaderTitle.Width = 150
        '
        'HeaderStatus
        '
        Me.HeaderStatus.Width = 0
        '
        'DeleteField
        '
        Me.DeleteField.Location = New System.Drawing.Point(466, 456)
        Me.DeleteField.Name = "DeleteField"
        Me.DeleteField.Size = New System.Drawing.Size(75, 23)
        Me.DeleteField.TabIndex = 0
        Me.DeleteField.Text = "Delete checked"
        Me.DeleteField.UseVisualStyleBackColor = True
        AddHandler Me.DeleteField.Click, AddressOf Me.DeleteField_Click
        '
        'Select_Btn
        '
        Me.Select_Btn.Location = New System.Drawing.Point(558, 456)
        Me.Select_Btn.Name = "Select_Btn"
        Me.Select_Btn.Size = New System.Drawing.Size(75, 23)
        Me.Select_Btn.TabIndex = 0
        Me.Select_Btn.Text = "Select all"
        Me.Select_Btn.UseVisualStyleBackColor = True
        AddHandler Me.Select_Btn.Click, AddressOf Me.Select_Btn_Click
        '
        'LoadTimer
        '
        AddHandler Me.LoadTimer.Tick, AddressOf Me.LoadTimer_Tick
        '
        'IEM_ImageList
        '
        Me.IEM_ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.IEM_ImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.IEM_ImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'Favorite_Viewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(645, 491)
        Me.Controls.Add(Me.FavoritesList)
        Me.Controls.Add(Me.Select_Btn)
        Me.Controls.Add(Me.DeleteField)
        Me.Controls.Add(Me.Check_Btn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Favorite_Viewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Favorite_Viewer"
        AddHandler Load, AddressOf Me.FavoritesViewer_Load
        AddHandler FormClosed, AddressOf Me.FavoritesViewer_FormClosed
        Me.ResumeLayout(False)

    End Sub

#End Region

    Private components As System.ComponentModel.IContainer
    Private Check_Btn As System.Windows.Forms.Button
    Private FavoritesList As System.Windows.Forms.ListView
    Private DeleteField As System.Windows.Forms.Button
    Private Select_Btn As System.Windows.Forms.Button
    Private LoadTimer As System.Windows.Forms.Timer
    Private HeaderName As System.Windows.Forms.ColumnHeader
    Private HeaderURL As System.Windows.Forms.ColumnHeader
    Private HeaderExtInfo As System.Windows.Forms.ColumnHeader
    Private HeaderTitle As System.Windows.Forms.ColumnHeader
    Private HeaderStatus As System.Windows.Forms.ColumnHeader
    Private IEM_ImageList As System.Windows.Forms.ImageList
End Class
