''' <summary>
''' Private shared values: an integer set to 12 and one string decoded from a numeric id.
''' </summary>
Public NotInheritable Class AppConstants

    Private Shared MyGameType As Integer = 12

    Private Shared Card_Card1 As String = StringDecoder.Decode( _
     -725745201)

End Class
