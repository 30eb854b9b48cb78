''' <summary>
''' A value-type bundle of all the data FileTypeRegistrar writes: names, icon settings and the verb
''' lists.
''' </summary>
Friend Structure RegistrationData
    Public Shell As VerbCollection
    Public Extension As String
    Public ProgId As String
    Public Description As String
    Public ContentType As String
    Public IconPath As String
    Public IconIndex As Short
End Structure
