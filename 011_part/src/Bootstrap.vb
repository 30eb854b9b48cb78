Public NotInheritable Class Bootstrap
    ''' <summary>
    ''' Starts the main window unless another copy already runs.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        If AppInfo.IsSingleInstance() Then Return
        Application.EnableVisualStyles()
        Application.Run(New MainForm())
    End Sub
End Class
