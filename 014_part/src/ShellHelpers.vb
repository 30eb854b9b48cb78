''' <summary>
''' The task list form calls RemoveSelected here right after a task is deleted.
''' </summary>
Public NotInheritable Class ShellHelpers

End Class
