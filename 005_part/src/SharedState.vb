Friend Module SharedState
    Public IsReady As Boolean
    ''' <summary>
    ''' Caps how many link checks CheckLinks runs at once.
    ''' </summary>
    Public MaxThreads As Byte = 5
    Public RunMode As String = "Yes"
    Public WaitTimeoutMs As Integer = 5000

    Public NotInheritable Class ItemWorker
        Private owner As MainForm2
        Private itemIndex As Integer
        Private itemUrl As String

        Public Sub New(ByVal index As Integer, ByRef frm As System.Windows.Forms.Form, ByVal url As String)
            Me.owner = CType(frm, MainForm2)
            Me.itemUrl = url
            Me.itemIndex = index
        End Sub
    End Class

    Public NotInheritable Class ItemLoader
        Private itemCount As Integer
        Private currentItem As System.Windows.Forms.ListViewItem
        ''' <summary>
        ''' An upper bound of 5 gives six elements, indices 0 to 5.
        ''' </summary>
        Private parts(5) As String
        Private favoritesPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Favorites)
    End Class
End Module
