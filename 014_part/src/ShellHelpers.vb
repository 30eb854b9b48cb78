''' <summary>
''' Clears a ListView's selection by removing the selected items one at a time.
''' </summary>
Public NotInheritable Class ShellHelpers

    Public Shared Sub RemoveSelected(ByVal list As ListView)
        While list.SelectedItems.Count > 0
            list.SelectedItems(0).Remove()
        End While
    End Sub

End Class
