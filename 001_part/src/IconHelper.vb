''' <summary>
''' The icon that the system shows for a file; Nothing when there is none.
''' </summary>
Friend NotInheritable Class IconHelper

    Public Enum IconSize
        Small
        Large
    End Enum

    Public Shared Function GetIcon(ByVal path As String, ByVal size As IconSize, ByVal iconPath As String) As Icon
        Try
            ' The image list scales the icon to its own size.
            Return Icon.ExtractAssociatedIcon(path)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
