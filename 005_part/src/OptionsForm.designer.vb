Partial Public NotInheritable Class OptionsForm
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

    Private lblDescription As System.Windows.Forms.Label
    Private rbRadioButtonON As System.Windows.Forms.RadioButton
    Private rbRadioButtonOFF As System.Windows.Forms.RadioButton
    Private cbxCheckBox As System.Windows.Forms.CheckBox
    Private btnSave As System.Windows.Forms.Button
    Private btnClose As System.Windows.Forms.Button

    Public Shared DefaultOptions As OptionSet

    Private targetList As System.Windows.Forms.ListView
    Private optionValue As String
    Private optionKey As String
    Private optionDescription As String
    Private optionTitle As String

    Public Sub New(ByVal list As System.Windows.Forms.ListView, ByVal title As String, ByVal key As String, ByVal value As String, ByVal description As String)
        InitializeComponent()
        targetList = list
        optionTitle = title
        optionKey = key
        optionValue = value
        optionDescription = description
    End Sub
End Class
