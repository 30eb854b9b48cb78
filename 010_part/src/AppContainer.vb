''' <summary>
''' Empty sealed class with no members, so it has nothing to create or call.
''' </summary>
Public NotInheritable Class AppContainer

End Class
