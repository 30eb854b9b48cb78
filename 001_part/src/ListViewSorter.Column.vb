Imports System.Globalization
Imports System.Text.RegularExpressions

Partial Public NotInheritable Class ListViewSorter

    Public Enum SortList
        Text
        Numeric
        [Date]
    End Enum

    ''' <summary>
    ''' A click on the sorted column flips the direction; a click on another column sorts by it.
    ''' </summary>
    Public Shared Sub SortByColumn(ByVal list As ListView, ByVal e As ColumnClickEventArgs)
        Dim sorter As ListViewSorter = TryCast(list.ListViewItemSorter, ListViewSorter)
        If sorter Is Nothing Then
            sorter = New ListViewSorter()
            list.ListViewItemSorter = sorter
        End If
        If sorter._columnIndex = e.Column Then
            sorter._sortDirection = -sorter._sortDirection
        Else
            sorter._columnIndex = e.Column
        End If
        list.Sort()
    End Sub

    ''' <summary>
    ''' Compares runs of digits by their value and the text between them by the culture, so
    ''' "file9" comes before "file10".
    ''' </summary>
    Public Shared Function NaturalCompare(ByVal x As String, ByVal y As String, ByVal culture As CultureInfo) As Integer
        Dim partsX As String() = Regex.Split(x, "(\d+)")
        Dim partsY As String() = Regex.Split(y, "(\d+)")
        For index As Integer = 0 To Math.Min(partsX.Length, partsY.Length) - 1
            Dim result As Integer
            If index Mod 2 = 1 Then
                ' Odd parts are the digit runs: without leading zeros, the longer number is larger.
                Dim numberX As String = partsX(index).TrimStart("0"c)
                Dim numberY As String = partsY(index).TrimStart("0"c)
                result = numberX.Length.CompareTo(numberY.Length)
                If result = 0 Then result = String.CompareOrdinal(numberX, numberY)
            Else
                result = String.Compare(partsX(index), partsY(index), True, culture)
            End If
            If result <> 0 Then Return Math.Sign(result)
        Next
        Return partsX.Length.CompareTo(partsY.Length)
    End Function

End Class
