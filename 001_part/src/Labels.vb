''' <summary>
''' Wraps one private shared text field in a nested Messages class.
''' </summary>
Friend Module Labels

    Public NotInheritable Class Messages

        Private Shared _text As String = ""

    End Class

End Module
