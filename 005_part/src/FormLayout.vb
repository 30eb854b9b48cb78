Imports System.Reflection
Imports System.Text.RegularExpressions

''' <summary>
''' Lays out the designer shells (BrowserSettingsForm, OptionsForm, InputForm, ReportForm, ResultForm):
''' names each declared control after its field, gives captions from those names, stacks the
''' controls of each group box or tab page and lets the pages flow.
''' </summary>
Friend Module FormLayout

    Public Sub Arrange(ByVal frm As Form)
        For Each field As FieldInfo In frm.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
            Dim ctl As Control = TryCast(field.GetValue(frm), Control)
            If ctl Is Nothing Then Continue For
            ctl.Name = field.Name
            If ctl.Text = String.Empty AndAlso (TypeOf ctl Is ButtonBase OrElse TypeOf ctl Is Label OrElse TypeOf ctl Is GroupBox OrElse TypeOf ctl Is TabPage) Then
                ctl.Text = Regex.Replace(Regex.Replace(field.Name, "^[a-z]+", ""), "(\B[A-Z](?=[a-z]))", " $1")
            End If
            If TypeOf ctl Is CheckBox OrElse TypeOf ctl Is RadioButton OrElse TypeOf ctl Is Label Then ctl.AutoSize = True
        Next
        Stack(frm)
    End Sub

    ''' <summary>
    ''' Places the children top to bottom (buttons that follow each other share a row), starting a
    ''' new column when a group box or tab page is full; group boxes are laid out first and sized
    ''' to their content.
    ''' </summary>
    Private Sub Stack(ByVal parent As Control)
        Dim x As Integer = 8, y As Integer = 18, columnWidth As Integer = 0
        Dim previous As Control = Nothing
        For Each ctl As Control In parent.Controls
            If TypeOf ctl Is TabControl Then
                ctl.Size = New Size(parent.ClientSize.Width - 16, parent.ClientSize.Height - 60)
                For Each page As Control In ctl.Controls
                    Stack(page)
                Next
            ElseIf TypeOf ctl Is GroupBox Then
                Stack(ctl)
            End If
            If TypeOf ctl Is Button AndAlso TypeOf previous Is Button Then
                ctl.Location = New Point(previous.Right + 6, previous.Top)
                columnWidth = Math.Max(columnWidth, ctl.Right - x)
            Else
                If y > 18 AndAlso y + ctl.Height > Math.Max(parent.ClientSize.Height, 300) - 8 AndAlso Not TypeOf parent Is Form Then
                    x += columnWidth + 8
                    y = 18
                    columnWidth = 0
                End If
                ctl.Location = New Point(x, y)
                y += ctl.Height + 4
                columnWidth = Math.Max(columnWidth, ctl.Width)
            End If
            previous = ctl
        Next
        If TypeOf parent Is GroupBox Then parent.Size = New Size(x + columnWidth + 8, y + 4)
    End Sub
End Module
