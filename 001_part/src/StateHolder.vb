''' <summary>
''' MainForm_Load sets every association value on it before calling Register.
''' </summary>
Public NotInheritable Class StateHolder

    Private _state As StateData = Nothing

    Public Sub New()
        _state.Lists.Keys = New ArrayList()
        _state.Lists.Items = New ArrayList()
    End Sub

End Class
