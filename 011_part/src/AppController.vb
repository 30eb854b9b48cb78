''' <summary>
''' The controller type the forms declare. No code here lists or controls services, so it holds
''' nothing yet.
''' </summary>
Public NotInheritable Class AppController
End Class

''' <summary>
''' The shared state type ProgressForm declares; nothing sets it yet.
''' </summary>
Public NotInheritable Class AppState
End Class
