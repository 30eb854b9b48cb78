''' <summary>
''' Link texts and targets for About. The product's real addresses are not known: these are
''' placeholders on the reserved example domain.
''' </summary>
Friend NotInheritable Class AppLinks
    Public Const ProductWebpage As String = "www.example.com"
    Public Const WebpageUrl As String = "http://www.example.com/"
    Public Const TechSupport As String = "support@example.com"
End Class
