Public NotInheritable Class ListViewHelper
    Public Shared Sub RemoveSelectedItems(ByVal listView As ListView)
        If listView.SelectedItems.Count > 0 Then
            ' Taken before removal, because removing items renumbers the rest.
            Dim index As Short = CShort(listView.SelectedItems(0).Index)

            For Each item As ListViewItem In listView.SelectedItems
                item.Remove()
            Next

            If listView.Items.Count > 0 Then
                ' When the removed item was last, selection wraps to the top, e.g. 5 items, remove
                ' index 4, select item 0.
                If index <> listView.Items.Count Then
                    listView.Items(index).EnsureVisible()
                    listView.Items(index).Selected = True
                Else
                    listView.Items(0).EnsureVisible()
                    listView.Items(0).Selected = True
                End If
            End If

            listView.Focus()
        End If
    End Sub
End Class
