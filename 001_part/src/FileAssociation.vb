''' <summary>
''' The file association of encrypted files, each verb paired with its command line. MainForm_Load
''' registers the association through FileTypeRegistrar.
''' </summary>
Public NotInheritable Class FileAssociation

    Private _association As FileAssociationData = Nothing

    Public Sub New()
        _association.Lists.Verbs = New ArrayList()
        _association.Lists.CommandLines = New ArrayList()
    End Sub

End Class
