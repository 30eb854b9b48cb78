Imports System.Drawing.PieChart

''' <summary>
''' The window that Sub Main starts: the used and free space of the fixed drives (and of an item,
''' none here) as three labels and a pie, filled on load.
''' </summary>
Public NotInheritable Class MainForm
    Inherits Form

    Friend ReadOnly UsedLabel As New Label With {.Location = New Point(12, 12), .AutoSize = True, .ForeColor = Color.Red}
    Friend ReadOnly FreeLabel As New Label With {.Location = New Point(12, 36), .AutoSize = True, .ForeColor = Color.Blue}
    Friend ReadOnly ItemLabel As New Label With {.Location = New Point(12, 60), .AutoSize = True, .ForeColor = Color.Green}
    Friend ReadOnly Chart As New PieChartControl With {.Location = New Point(12, 90), .Size = New Size(300, 260)}

    Public Sub New()
        Text = AppInfo.GetProductName()
        ClientSize = New Size(324, 362)
        Controls.AddRange(New Control() {UsedLabel, FreeLabel, ItemLabel, Chart})
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        UpdateDiskUsageChart(0, UsedLabel, FreeLabel, ItemLabel, Chart)
    End Sub

End Class
