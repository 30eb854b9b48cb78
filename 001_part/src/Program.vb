''' <summary>
''' Starts with the choice of files or a folder; FolderSelectForm opens MainForm from there.
''' </summary>
Module Program

    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New FolderSelectForm())
    End Sub

End Module
