''' <summary>
''' Main window; the designer fields and layout are split across the partial class files.
''' </summary>
Public NotInheritable Class MainForm
    Private _controller As AppController

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent so the designer controls already exist.
        InitializeForm()
    End Sub

End Class
