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
End Class
