''' <summary>
''' Pairs shell verbs with their command lines in two lists matched by index.
''' </summary>
Friend Structure VerbCollection
    Public Verbs As ArrayList
    Public CommandLines As ArrayList
End Structure
