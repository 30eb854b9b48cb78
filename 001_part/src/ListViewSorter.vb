Imports System.Globalization

' Implementa la classe che ordina le colonne di ListView
' Può ordinare i dati delle colonne come testi, numeri a doppia precisione e date.

Partial Public NotInheritable Class ListViewSorter

    Implements IComparer

    ' Ordinamento naturale del testo
    Protected _useNaturalOrder As Boolean = True
    ' Specifica la colonna da ordinare
    Protected _columnIndex As Integer = -1
    ' Tipo di ordine da utilizzare
    Protected _sortType As SortList = SortList.Text
    ' Ordinamento ascendente o discendente
    Protected _sortDirection As Integer = 1
    ' culture info
    Protected _culture As CultureInfo = CultureInfo.CurrentCulture

    ''' Questo metodo viene ereditato dall'interfaccia IComparer. Confronta i due
    ''' oggetti passati come elementi della ListView.

    Public Function Compare(ByVal x As [Object], ByVal y As [Object]) As Integer Implements IComparer.Compare

        Dim compareResult As Integer
        Dim ListviewX As ListViewItem
        Dim ListviewY As ListViewItem

        ' Converte l'oggetto in oggetto ListViewItem
        Try
            ' Anything that is not a ListViewItem makes the cast throw, and the pair then compares
            ' as equal.
            ListviewX = CType(x, ListViewItem)
            ListviewY = CType(y, ListViewItem)
        Catch
            compareResult = 0
            Return compareResult
        End Try

        ' Confronta gli oggetti 
        If (_columnIndex >= 0) Then

            Dim stValueX As String = String.Empty
            Dim stValueY As String = String.Empty

            ' A row with fewer subitems than the sorted column counts as an empty cell.
            If (_columnIndex < ListviewX.SubItems.Count) Then stValueX = ListviewX.SubItems(_columnIndex).Text
            If (_columnIndex < ListviewY.SubItems.Count) Then stValueY = ListviewY.SubItems(_columnIndex).Text

            ' Empty cells rank below every filled cell, so they follow the data when the direction
            ' flips.
            If (stValueX.Length = 0) Then
                If (stValueY.Length = 0) Then
                    Return 0
                Else
                    Return _sortDirection
                End If
            ElseIf (stValueY.Length = 0) Then
                Return -_sortDirection
            End If

            Select Case _sortType

                'case to sort values like a text
                Case SortList.Text

                    ' The sign is inverted: with _sortDirection = 1, "a" against "b" returns 1, so
                    ' 1 gives descending order.
                    If Not (_useNaturalOrder) Then
                        Return (-_sortDirection * String.Compare(stValueX, stValueY, True, _culture))
                    Else
                        Return (-_sortDirection * CInt(NaturalCompare(stValueX, stValueY, _culture)))
                    End If

                    'case to sort values like numbers
                Case SortList.Numeric

                    Dim itemValueX As Double
                    Dim itemValueY As Double

                    ' A cell that does not parse as a number compares as equal to the other cell.
                    Try
                        itemValueX = Double.Parse(stValueX)
                        itemValueX = Double.Parse(stValueX, _culture.NumberFormat)
                    Catch
                        'can't obtain a valid number format
                        compareResult = 0
                        Return compareResult
                    End Try
                    Try
                        itemValueY = Double.Parse(stValueY, _culture.NumberFormat)
                    Catch
                        'can't obtain a valid number format
                        compareResult = 0
                        Return compareResult
                    End Try

                    'Compare the values and return the result
                    If (itemValueX < itemValueY) Then
                        Return _sortDirection
                    End If
                    If (itemValueX > itemValueY) Then
                        Return -_sortDirection
                    End If
                    Return 0

                    ' Case to sort values like a Date
                Case SortList.Date

                    Dim itemValueX As DateTime
                    Dim itemValueY As DateTime

                    'Parse the items to a date and compare their real value
                    Try
                        ' Day and month order come from the date format of _culture.
                        itemValueX = DateTime.Parse(stValueX, _culture.DateTimeFormat)
                    Catch
                        'can't obtain a valid date format
                        compareResult = 0
                        Return compareResult
                    End Try
                    Try
                        itemValueY = DateTime.Parse(stValueY, _culture.DateTimeFormat)
                    Catch
                        'can't obtain a valid date format
                        compareResult = 0
                        Return compareResult
                    End Try

                    Return (-_sortDirection * DateTime.Compare(itemValueX, itemValueY))

            End Select
        End If
        ' A negative _columnIndex means no column is chosen, and every pair compares as equal.
        Return 0
    End Function

End Class
