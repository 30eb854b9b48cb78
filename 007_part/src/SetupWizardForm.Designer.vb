Partial NotInheritable Class SetupWizardForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private AdvancedWizard1 As ScbSoftware.Windows.Forms.AdvancedWizard
    Private WizardPage1 As ScbSoftware.Windows.Forms.WizardPage
    Private WizardPage2 As ScbSoftware.Windows.Forms.WizardPage
    Private WizardPage3 As ScbSoftware.Windows.Forms.WizardPage
    Private WizardPage4 As ScbSoftware.Windows.Forms.WizardPage
    Private WizardPage5 As ScbSoftware.Windows.Forms.WizardPage
    Private WizardPage6 As ScbSoftware.Windows.Forms.WizardPage
    Private WizardPage7 As ScbSoftware.Windows.Forms.WizardPage
    Private WizardPage8 As ScbSoftware.Windows.Forms.WizardPage
    Private WizardPage9 As ScbSoftware.Windows.Forms.WizardPage
    Private WizardPage10 As ScbSoftware.Windows.Forms.WizardPage
    Private WizardPage11 As ScbSoftware.Windows.Forms.WizardPage
    Private Label112 As System.Windows.Forms.Label
    Private PictureBox14 As System.Windows.Forms.PictureBox
    Private GroupBox6 As System.Windows.Forms.GroupBox
    Private Label115 As System.Windows.Forms.Label
    Private PictureBox17 As System.Windows.Forms.PictureBox
    Private Label116 As System.Windows.Forms.Label
    Private Label121 As System.Windows.Forms.Label
    Private RadioButton30 As System.Windows.Forms.RadioButton
    Private RadioButton28 As System.Windows.Forms.RadioButton
    Private PictureBox10 As System.Windows.Forms.PictureBox
    Private PictureBox19 As System.Windows.Forms.PictureBox
    Private Panel79 As System.Windows.Forms.Panel
    Private CheckBox13 As System.Windows.Forms.CheckBox
    Private CheckBox16 As System.Windows.Forms.CheckBox
    Private CheckBox17 As System.Windows.Forms.CheckBox
    Private CheckBox18 As System.Windows.Forms.CheckBox
    Private CheckBox20 As System.Windows.Forms.CheckBox
    Private CheckBox21 As System.Windows.Forms.CheckBox
    Private CheckBox22 As System.Windows.Forms.CheckBox
    Private Label122 As System.Windows.Forms.Label
    Private PictureBox20 As System.Windows.Forms.PictureBox
    Private PictureBox21 As System.Windows.Forms.PictureBox
    Private Label125 As System.Windows.Forms.Label
    Private Label126 As System.Windows.Forms.Label
    Private PictureBox22 As System.Windows.Forms.PictureBox
    Private Label130 As System.Windows.Forms.Label
    Private Label131 As System.Windows.Forms.Label
    Private PictureBox23 As System.Windows.Forms.PictureBox
    Private PictureBox24 As System.Windows.Forms.PictureBox
    Private Label151 As System.Windows.Forms.Label
    Private Label152 As System.Windows.Forms.Label
    Private Label153 As System.Windows.Forms.Label
    Private PictureBox25 As System.Windows.Forms.PictureBox
    Private Label154 As System.Windows.Forms.Label
    Private PictureBox26 As System.Windows.Forms.PictureBox
    Private AdvTooltip As System.Windows.Forms.ToolTip
    Private Label160 As System.Windows.Forms.Label
    Private CheckBox23 As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.AdvancedWizard1 = New ScbSoftware.Windows.Forms.AdvancedWizard()
        Me.WizardPage1 = New ScbSoftware.Windows.Forms.WizardPage()
        Me.WizardPage2 = New ScbSoftware.Windows.Forms.WizardPage()
        Me.WizardPage3 = New ScbSoftware.Windows.Forms.WizardPage()
        Me.WizardPage4 = New ScbSoftware.Windows.Forms.WizardPage()
        Me.WizardPage5 = New ScbSoftware.Windows.Forms.WizardPage()
        Me.WizardPage6 = New ScbSoftware.Windows.Forms.WizardPage()
        Me.WizardPage7 = New ScbSoftware.Windows.Forms.WizardPage()
        Me.WizardPage8 = New ScbSoftware.Windows.Forms.WizardPage()
        Me.WizardPage9 = New ScbSoftware.Windows.Forms.WizardPage()
        Me.WizardPage10 = New ScbSoftware.Windows.Forms.WizardPage()
        Me.WizardPage11 = New ScbSoftware.Windows.Forms.WizardPage()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RadioButton28 = New System.Windows.Forms.RadioButton()
        Me.RadioButton30 = New System.Windows.Forms.RadioButton()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Panel79 = New System.Windows.Forms.Panel()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.PictureBox21 = New System.Windows.Forms.PictureBox()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.PictureBox22 = New System.Windows.Forms.PictureBox()
        Me.PictureBox23 = New System.Windows.Forms.PictureBox()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.PictureBox24 = New System.Windows.Forms.PictureBox()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.PictureBox25 = New System.Windows.Forms.PictureBox()
        Me.PictureBox26 = New System.Windows.Forms.PictureBox()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.AdvTooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.AdvancedWizard1.SuspendLayout()
        Me.SuspendLayout()
        Me.AdvancedWizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvancedWizard1.Name = "AdvancedWizard1"
        Me.AdvancedWizard1.WizardPages.Add(Me.WizardPage1)
        Me.AdvancedWizard1.WizardPages.Add(Me.WizardPage2)
        Me.AdvancedWizard1.WizardPages.Add(Me.WizardPage3)
        Me.AdvancedWizard1.WizardPages.Add(Me.WizardPage4)
        Me.AdvancedWizard1.WizardPages.Add(Me.WizardPage5)
        Me.AdvancedWizard1.WizardPages.Add(Me.WizardPage6)
        Me.AdvancedWizard1.WizardPages.Add(Me.WizardPage7)
        Me.AdvancedWizard1.WizardPages.Add(Me.WizardPage8)
        Me.AdvancedWizard1.WizardPages.Add(Me.WizardPage9)
        Me.AdvancedWizard1.WizardPages.Add(Me.WizardPage10)
        Me.AdvancedWizard1.WizardPages.Add(Me.WizardPage11)
        Me.WizardPage1.Controls.Add(Me.Label112)
        Me.WizardPage1.Controls.Add(Me.PictureBox14)
        Me.WizardPage1.Name = "WizardPage1"
        Me.Label112.Location = New System.Drawing.Point(88, 16)
        Me.Label112.AutoSize = True
        Me.Label112.Name = "Label112"
        Me.PictureBox14.Location = New System.Drawing.Point(12, 16)
        Me.PictureBox14.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox14.Name = "PictureBox14"
        Me.WizardPage2.Controls.Add(Me.Label115)
        Me.WizardPage2.Controls.Add(Me.PictureBox17)
        Me.WizardPage2.Name = "WizardPage2"
        Me.Label115.Location = New System.Drawing.Point(88, 16)
        Me.Label115.AutoSize = True
        Me.Label115.Name = "Label115"
        Me.PictureBox17.Location = New System.Drawing.Point(12, 16)
        Me.PictureBox17.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox17.Name = "PictureBox17"
        Me.WizardPage3.Controls.Add(Me.Label116)
        Me.WizardPage3.Controls.Add(Me.GroupBox6)
        Me.WizardPage3.Name = "WizardPage3"
        Me.Label116.Location = New System.Drawing.Point(88, 16)
        Me.Label116.AutoSize = True
        Me.Label116.Name = "Label116"
        Me.GroupBox6.Location = New System.Drawing.Point(88, 64)
        Me.GroupBox6.Size = New System.Drawing.Size(440, 80)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Controls.Add(Me.RadioButton28)
        Me.GroupBox6.Controls.Add(Me.RadioButton30)
        Me.RadioButton28.Location = New System.Drawing.Point(12, 20)
        Me.RadioButton28.Size = New System.Drawing.Size(400, 24)
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton30.Location = New System.Drawing.Point(12, 50)
        Me.RadioButton30.Size = New System.Drawing.Size(400, 24)
        Me.RadioButton30.Name = "RadioButton30"
        Me.WizardPage4.Controls.Add(Me.Label121)
        Me.WizardPage4.Controls.Add(Me.PictureBox10)
        Me.WizardPage4.Name = "WizardPage4"
        Me.Label121.Location = New System.Drawing.Point(88, 16)
        Me.Label121.AutoSize = True
        Me.Label121.Name = "Label121"
        Me.PictureBox10.Location = New System.Drawing.Point(12, 16)
        Me.PictureBox10.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox10.Name = "PictureBox10"
        Me.WizardPage5.Controls.Add(Me.Label122)
        Me.WizardPage5.Controls.Add(Me.Panel79)
        Me.WizardPage5.Name = "WizardPage5"
        Me.Label122.Location = New System.Drawing.Point(88, 16)
        Me.Label122.AutoSize = True
        Me.Label122.Name = "Label122"
        Me.Panel79.Location = New System.Drawing.Point(88, 64)
        Me.Panel79.Size = New System.Drawing.Size(440, 140)
        Me.Panel79.Name = "Panel79"
        Me.Panel79.Controls.Add(Me.CheckBox13)
        Me.Panel79.Controls.Add(Me.CheckBox16)
        Me.Panel79.Controls.Add(Me.CheckBox17)
        Me.Panel79.Controls.Add(Me.CheckBox18)
        Me.CheckBox13.Location = New System.Drawing.Point(12, 20)
        Me.CheckBox13.Size = New System.Drawing.Size(400, 24)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox16.Location = New System.Drawing.Point(12, 50)
        Me.CheckBox16.Size = New System.Drawing.Size(400, 24)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox17.Location = New System.Drawing.Point(12, 80)
        Me.CheckBox17.Size = New System.Drawing.Size(400, 24)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox18.Location = New System.Drawing.Point(12, 110)
        Me.CheckBox18.Size = New System.Drawing.Size(400, 24)
        Me.CheckBox18.Name = "CheckBox18"
        Me.WizardPage6.Controls.Add(Me.Label125)
        Me.WizardPage6.Controls.Add(Me.PictureBox19)
        Me.WizardPage6.Controls.Add(Me.CheckBox20)
        Me.WizardPage6.Controls.Add(Me.CheckBox21)
        Me.WizardPage6.Name = "WizardPage6"
        Me.Label125.Location = New System.Drawing.Point(88, 16)
        Me.Label125.AutoSize = True
        Me.Label125.Name = "Label125"
        Me.PictureBox19.Location = New System.Drawing.Point(12, 16)
        Me.PictureBox19.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox19.Name = "PictureBox19"
        Me.CheckBox20.Location = New System.Drawing.Point(88, 64)
        Me.CheckBox20.Size = New System.Drawing.Size(400, 24)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox21.Location = New System.Drawing.Point(88, 94)
        Me.CheckBox21.Size = New System.Drawing.Size(400, 24)
        Me.CheckBox21.Name = "CheckBox21"
        Me.WizardPage7.Controls.Add(Me.Label126)
        Me.WizardPage7.Controls.Add(Me.PictureBox20)
        Me.WizardPage7.Controls.Add(Me.CheckBox22)
        Me.WizardPage7.Controls.Add(Me.CheckBox23)
        Me.WizardPage7.Name = "WizardPage7"
        Me.Label126.Location = New System.Drawing.Point(88, 16)
        Me.Label126.AutoSize = True
        Me.Label126.Name = "Label126"
        Me.PictureBox20.Location = New System.Drawing.Point(12, 16)
        Me.PictureBox20.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox20.Name = "PictureBox20"
        Me.CheckBox22.Location = New System.Drawing.Point(88, 64)
        Me.CheckBox22.Size = New System.Drawing.Size(400, 24)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox23.Location = New System.Drawing.Point(88, 94)
        Me.CheckBox23.Size = New System.Drawing.Size(400, 24)
        Me.CheckBox23.Name = "CheckBox23"
        Me.WizardPage8.Controls.Add(Me.Label130)
        Me.WizardPage8.Controls.Add(Me.PictureBox21)
        Me.WizardPage8.Controls.Add(Me.Label131)
        Me.WizardPage8.Name = "WizardPage8"
        Me.Label130.Location = New System.Drawing.Point(88, 16)
        Me.Label130.AutoSize = True
        Me.Label130.Name = "Label130"
        Me.PictureBox21.Location = New System.Drawing.Point(12, 16)
        Me.PictureBox21.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox21.Name = "PictureBox21"
        Me.Label131.Location = New System.Drawing.Point(88, 64)
        Me.Label131.AutoSize = True
        Me.Label131.Name = "Label131"
        Me.WizardPage9.Controls.Add(Me.Label151)
        Me.WizardPage9.Controls.Add(Me.PictureBox22)
        Me.WizardPage9.Controls.Add(Me.PictureBox23)
        Me.WizardPage9.Name = "WizardPage9"
        Me.Label151.Location = New System.Drawing.Point(88, 16)
        Me.Label151.AutoSize = True
        Me.Label151.Name = "Label151"
        Me.PictureBox22.Location = New System.Drawing.Point(12, 16)
        Me.PictureBox22.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox23.Location = New System.Drawing.Point(12, 92)
        Me.PictureBox23.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox23.Name = "PictureBox23"
        Me.WizardPage10.Controls.Add(Me.Label152)
        Me.WizardPage10.Controls.Add(Me.PictureBox24)
        Me.WizardPage10.Controls.Add(Me.Label153)
        Me.WizardPage10.Name = "WizardPage10"
        Me.Label152.Location = New System.Drawing.Point(88, 16)
        Me.Label152.AutoSize = True
        Me.Label152.Name = "Label152"
        Me.PictureBox24.Location = New System.Drawing.Point(12, 16)
        Me.PictureBox24.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox24.Name = "PictureBox24"
        Me.Label153.Location = New System.Drawing.Point(88, 64)
        Me.Label153.AutoSize = True
        Me.Label153.Name = "Label153"
        Me.WizardPage11.Controls.Add(Me.Label154)
        Me.WizardPage11.Controls.Add(Me.PictureBox25)
        Me.WizardPage11.Controls.Add(Me.PictureBox26)
        Me.WizardPage11.Controls.Add(Me.Label160)
        Me.WizardPage11.Name = "WizardPage11"
        Me.Label154.Location = New System.Drawing.Point(88, 16)
        Me.Label154.AutoSize = True
        Me.Label154.Name = "Label154"
        Me.PictureBox25.Location = New System.Drawing.Point(12, 16)
        Me.PictureBox25.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox26.Location = New System.Drawing.Point(12, 92)
        Me.PictureBox26.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox26.Name = "PictureBox26"
        Me.Label160.Location = New System.Drawing.Point(88, 64)
        Me.Label160.AutoSize = True
        Me.Label160.Name = "Label160"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 400)
        Me.Controls.Add(Me.AdvancedWizard1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "SetupWizardForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.AdvancedWizard1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
