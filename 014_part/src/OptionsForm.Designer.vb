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
End Class
