''' <summary>
''' Seven shared strings, each decoded once at class load by StringDecoder.Decode from its own
''' numeric id, then readable and writable by any code in the assembly.
''' </summary>
Friend NotInheritable Class ResourceStrings
    Public Shared _firstText As String = StringDecoder.Decode(-725745164)
    Public Shared _secondText As String = StringDecoder.Decode(-725745631)
    Public Shared _thirdText As String = StringDecoder.Decode(-725745567)
    Public Shared _fourthText As String = StringDecoder.Decode(-725745495)
    Public Shared _fifthText As String = StringDecoder.Decode(-725745418)
    Public Shared _sixthText As String = StringDecoder.Decode(-725744878)
    Public Shared _seventhText As String = StringDecoder.Decode(-725744855)
End Class
