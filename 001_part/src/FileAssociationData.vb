''' <summary>
''' FileAssociation's record: a structure, so its New fills the lists in place.
''' </summary>
Friend Structure FileAssociationData
    Public Lists As VerbLists
End Structure

Friend Structure VerbLists
    Public Verbs As ArrayList
    Public CommandLines As ArrayList
End Structure
