''' <summary>
''' Holds two private shared settings: a string key and an item count of 12.
''' </summary>
Public NotInheritable Class AppConfig

    Private Shared _settingKey As String = ""
    Private Shared _maxItems As Integer = 12

End Class
