''' <summary>
''' Turns a startup command into the file it starts, and checks that it exists.
''' </summary>
Public NotInheritable Class PathUtils

    ''' <summary>
    ''' The program of a command line: environment variables expanded, then the quoted part, or the
    ''' text up to ".exe" (the rest are arguments), or the whole text. "" for an empty command.
    ''' </summary>
    Public Shared Function NormalizeCommand(ByVal command As String) As String
        If String.IsNullOrEmpty(command) Then Return String.Empty
        Dim result As String = Environment.ExpandEnvironmentVariables(command).Trim()
        If result.StartsWith("""") Then
            Dim closing As Integer = result.IndexOf(""""c, 1)
            Return If(closing < 0, result.Substring(1), result.Substring(1, closing - 1))
        End If
        Dim exeEnd As Integer = result.ToLower().IndexOf(".exe")
        If exeEnd >= 0 Then Return result.Substring(0, exeEnd + 4)
        Return result
    End Function

    Public Shared Function PathExists(ByVal path As String) As Boolean
        Return IO.File.Exists(path) OrElse IO.Directory.Exists(path)
    End Function

End Class
