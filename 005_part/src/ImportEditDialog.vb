''' <summary>
''' Dialog explaining how data is imported into objects.
''' </summary>
Public NotInheritable Class ImportEditDialog
    ''' <summary>
    ''' InitializeComponent runs first so that txtDescription exists before the load handler writes
    ''' to it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Closing the form is the handler's only action, and nothing is saved.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        Close()
    End Sub

    ''' <summary>
    ''' Assembles the help text from separate pieces and shows it in txtDescription with a single
    ''' assignment.
    ''' </summary>
    Private Sub ImportEditDialog_Load(sender As Object, e As EventArgs)
        Dim txt As TextBox = txtDescription
        ' msg(21) gives 22 slots, indexes 0 to 21. Paragraphs sit at every third index, and the
        ' two NewLine entries after each leave a blank line between them, with none after the
        ' last.
        Dim msg(21) As String
        msg(0) = "The elements are imported the exact same way they are exported."
        msg(1) = Environment.NewLine
        msg(2) = Environment.NewLine
        msg(3) = "Just be careful not to modify the target elements when the importation is completed or you won't be able to import they again. (See 'Permissions' below)"
        msg(4) = Environment.NewLine
        msg(5) = Environment.NewLine
        msg(6) = "You can import the elements at RUNTIME! this is done with CC's Attraction & Points system and many other things as well."
        msg(7) = Environment.NewLine
        msg(8) = Environment.NewLine
        msg(9) = "The import is an important feature of this manager."
        msg(10) = Environment.NewLine
        msg(11) = Environment.NewLine
        msg(12) = "Permissions have a special setting called 'Editable?' all the items that have this property disabled will be kept untouched, there is no way to import any changes to them (the 'Value' and 'Text' columns)."
        msg(13) = Environment.NewLine
        msg(14) = Environment.NewLine
        msg(15) = "This was created to 'protect' system elements to be modified in the configuration file."
        msg(16) = Environment.NewLine
        msg(17) = Environment.NewLine
        msg(18) = "It is highly recommended to only import the elements you ACTUALLY NEED. otherwise you could end adding permissions (points, XP, attractions...) to accounts that are not supposed to have them."
        msg(19) = Environment.NewLine
        msg(20) = Environment.NewLine
        msg(21) = "You can import AS MANY ELEMENTS AS YOU WANT to the config file, since the list is unlimited. (but that would decrease performance, beware!)"
        ' String.Concat joins the slots in index order, so a new paragraph needs a larger array
        ' and the same three-slot pattern.
        txt.Text = String.Concat(msg)
    End Sub
End Class
