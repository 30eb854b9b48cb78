<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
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

    Private Lbl_Version As System.Windows.Forms.Label
    Private Lbl_RevisionInfo As System.Windows.Forms.Label
    Private Lbl_Developer As System.Windows.Forms.Label
    Private GroupBox1 As System.Windows.Forms.GroupBox
    Private Lbl_Copyright As System.Windows.Forms.Label
    Private GroupBox2 As System.Windows.Forms.GroupBox
    Private Link_Web As System.Windows.Forms.LinkLabel
    Private Link_Email As System.Windows.Forms.LinkLabel
    Private Lbl_WebPage As System.Windows.Forms.Label
    Private Lbl_Email As System.Windows.Forms.Label
    Private Btn_okay As System.Windows.Forms.Button
    Private Txt_Comments As System.Windows.Forms.RichTextBox
    Private Pic As System.Windows.Forms.PictureBox
End Class
