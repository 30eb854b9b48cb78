Imports System.Security.Cryptography

''' <summary>
''' BtnAnnulla_Click shows a new one of these before disposing MainForm.
''' </summary>
Public NotInheritable Class FolderSelectForm

    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
