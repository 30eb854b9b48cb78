''' <summary>
''' Declares the ANSI shell32 SHFileOperation function together with the structure it takes by
''' reference, and keeps one shared instance of that structure for the call.
''' </summary>
Public NotInheritable Class FileOperator

    Private Shared _fileOperation As FileOperationInfo

    Private Declare Function SHFileOperation Lib "shell32.dll" Alias "SHFileOperationA" (ByRef lpFileOp As FileOperationInfo) As Integer

    Private Structure FileOperationInfo
        Public _windowHandle As Integer
        Public _operation As Integer
        Public _sourcePath As String
        Public _destinationPath As String
        Public _flags As Short
        Public _operationsAborted As Boolean
        Public _nameMappings As Integer
        Public _progressTitle As String
    End Structure

End Class
