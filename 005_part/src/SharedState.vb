''' <summary>
''' Holds settings shared by the viewer and its helpers, and the two helper classes that feed the
''' viewer. ItemLoader fills the list from the favorites folder tree. Each ItemWorker runs on its
''' own thread, requests one row's URL and reports back through the owning viewer's UpdateItem.
''' MaxThreads caps how many workers the viewer keeps outstanding, WaitTimeoutMs bounds each request
''' in milliseconds, and RunMode chooses between delete and move in the viewer's delete button.
''' </summary>
Friend Module SharedState
    Public IsReady As Boolean
    Public MaxThreads As Byte = 5
    Public RunMode As String = "Yes"
    Public WaitTimeoutMs As Integer = 5000

    ''' <summary>
    ''' Mono answers "" for the Favorites folder, so a folder under the user's home stands in.
    ''' </summary>
    Public Function FavoritesFolder() As String
        Dim folder As String = Environment.GetFolderPath(Environment.SpecialFolder.Favorites)
        If folder = String.Empty Then folder = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Favorites")
        Return folder
    End Function

    Public NotInheritable Class ItemWorker
        Private owner As FavoritesViewer
        Private itemIndex As Integer
        Private itemUrl As String

        ''' <summary>
        ''' frm must be a FavoritesViewer or the cast fails; index is the row that the report will
        ''' update.
        ''' </summary>
        Public Sub New(ByVal index As Integer, ByRef frm As System.Windows.Forms.Form, ByVal url As String)
            Me.owner = CType(frm, FavoritesViewer)
            Me.itemUrl = url
            Me.itemIndex = index
        End Sub

        ''' <summary>
        ''' Requests the item's URL and reports it dead or alive through owner.UpdateItem, once,
        ''' also when the request throws.
        ''' </summary>
        Public Sub CheckLink()
            ' These defaults are the dead result. Any exception therefore reports Dead with the
            ' original URL: an HTTP error status raised by GetResponse, a timeout, or a non-HTTP
            ' URL whose request cannot be cast to HttpWebRequest.
            Dim isdead As Boolean = True
            Dim statustext As String = "Dead"
            Dim url As String = Me.itemUrl
            Try
                Dim request As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(Me.itemUrl), System.Net.HttpWebRequest)
                request.Timeout = WaitTimeoutMs
                Using response As System.Net.HttpWebResponse = CType(request.GetResponse(), System.Net.HttpWebResponse)
                    ' ResponseUri is the address after any redirects, so an alive row shows where
                    ' the link ended up.
                    url = response.ResponseUri.ToString()
                    statustext = response.StatusDescription
                    isdead = False
                End Using
            Catch ex As Exception
            End Try
            Me.owner.UpdateItem(CShort(Me.itemIndex), url, isdead, statustext)
        End Sub
    End Class

    Public NotInheritable Class ItemLoader
        Private itemCount As Integer
        Private currentItem As System.Windows.Forms.ListViewItem
        ''' <summary>
        ''' Reused row buffer of six slots; each file overwrites slots 0 to 4 before a new
        ''' ListViewItem is built from it.
        ''' </summary>
        Private parts(5) As String
        Private favoritesPath As String = FavoritesFolder()

        ''' <summary>
        ''' Lists every .url file under the favorites folder (subFolder and below): name, URL,
        ''' ext. info, status, file path.
        ''' </summary>
        Public Sub Favorites_Einlesen(ByVal list As System.Windows.Forms.ListView, ByVal images As System.Windows.Forms.ImageList, ByVal subFolder As String, ByVal label As System.Windows.Forms.ToolStripStatusLabel)
            ' Image 1 marks dead items and 2 alive ones (UpdateItem); blank placeholders.
            Do While images.Images.Count < 3
                images.Images.Add(New System.Drawing.Bitmap(16, 16))
            Loop
            list.SmallImageList = images
            Dim folder As String = System.IO.Path.Combine(Me.favoritesPath, subFolder)
            If Not System.IO.Directory.Exists(folder) Then Return
            For Each file As String In System.IO.Directory.GetFiles(folder, "*.url")
                Me.parts(0) = System.IO.Path.GetFileNameWithoutExtension(file)
                Me.parts(1) = String.Empty
                ' When several URL= lines appear, the last one wins; the prefix test ignores case.
                For Each line As String In System.IO.File.ReadAllLines(file)
                    If line.StartsWith("URL=", StringComparison.OrdinalIgnoreCase) Then Me.parts(1) = line.Substring(4).Trim()
                Next
                Me.parts(2) = String.Empty
                Me.parts(3) = String.Empty
                Me.parts(4) = file
                Me.currentItem = New System.Windows.Forms.ListViewItem(Me.parts)
                list.Items.Add(Me.currentItem)
                ' Keeps counting across recursive calls on the same loader, so the label shows a
                ' running total for the whole tree.
                Me.itemCount += 1
                label.Text = "Loading " & CStr(Me.itemCount) & "..."
            Next
            ' Recurses depth first with the path relative to the favorites folder, so each
            ' folder's files are added before its subfolders; a missing folder returns quietly
            ' above.
            For Each dir As String In System.IO.Directory.GetDirectories(folder)
                Favorites_Einlesen(list, images, System.IO.Path.Combine(subFolder, System.IO.Path.GetFileName(dir)), label)
            Next
        End Sub
    End Class
End Module
