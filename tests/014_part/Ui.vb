Imports System.Reflection

' Forms made on two threads at once are not safe under Mono: the test classes run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives forms as a user would: clicks their (private) controls, and answers a modal dialog from a timer.
''' </summary>
Friend Module Ui

    Function Field(ByVal form As Form, ByVal name As String) As Object
        Return form.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(form)
    End Function

    Sub ClickOn(ByVal form As Form, ByVal name As String)
        Dim control As Object = Field(form, name)
        If TypeOf control Is ToolStripItem Then CType(control, ToolStripItem).PerformClick() Else CType(control, Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Once a form of the given type is open, clicks its button whose text holds buttonText.
    ''' </summary>
    Sub ClickLater(ByVal formType As String, ByVal buttonText As String)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms
                                       If open.GetType().Name = formType Then
                                           Dim button As Button = Buttons(open).FirstOrDefault(Function(b) b.Text.Replace("&", "").Contains(buttonText))
                                           If button IsNot Nothing Then
                                               timer.Stop()
                                               button.PerformClick()
                                               Return
                                           End If
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    Private Function Buttons(ByVal parent As Control) As IEnumerable(Of Button)
        Return parent.Controls.OfType(Of Button)().Concat(parent.Controls.Cast(Of Control)().SelectMany(AddressOf Buttons))
    End Function

End Module
