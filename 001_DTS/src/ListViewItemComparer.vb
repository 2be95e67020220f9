' Orders ListView rows by one column, chosen when the comparer is made. Columns 2 and 3 compare as
' whole numbers, column 1 by the digits at the start of its text, and every other column as plain
' text.
Imports System.Windows.Forms
Imports System.Text.RegularExpressions

Friend Class ListViewItemComparer
    Implements IComparer

    ''' <summary>
    ''' Index of the sub-item compared; 0 is the item's own text.
    ''' </summary>
    Private col As Integer
    Private sort As SortOrder

    Public Sub New()
        col = 0
        sort = SortOrder.Ascending
    End Sub

    Public Sub New(ByVal column As Integer, ByVal sortOrd As SortOrder)
        col = column
        sort = sortOrd
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim numX, numY As Integer
        If col = 2 Or col = 3 Then
            ' Compared by value, so "10" sorts next to "9" rather than next to "1". A count that is
            ' empty or no number counts as 0.
            Dim cellX As String = CType(x, ListViewItem).SubItems(col).Text
            Dim cellY As String = CType(y, ListViewItem).SubItems(col).Text
            If IsNumeric(cellX) Then numX = CInt(cellX)
            If IsNumeric(cellY) Then numY = CInt(cellY)
            If sort = SortOrder.Ascending Then
                ' With Ascending, larger numbers come first here and in column 1, the reverse of
                ' the direction the text columns use.
                Return numY.CompareTo(numX)
            End If
            Return numX.CompareTo(numY)
        End If
        Dim digitsX, digitsY As String
        If col = 1 Then
            digitsX = CType(x, ListViewItem).SubItems(col).Text
            digitsY = CType(y, ListViewItem).SubItems(col).Text
            ' "\d*" takes only the digits at the very start, so "700 MB" gives 700 and "1.5 GB"
            ' gives 1.
            digitsX = Regex.Match(digitsX, "\d*").Value
            digitsY = Regex.Match(digitsY, "\d*").Value
            If sort = SortOrder.Ascending Then
                Return CInt(digitsY).CompareTo(CInt(digitsX))
            End If
            Return CInt(digitsX).CompareTo(CInt(digitsY))
        End If
        Dim textX As String = CType(x, ListViewItem).SubItems(col).Text
        Dim textY As String = CType(y, ListViewItem).SubItems(col).Text
        If sort = SortOrder.Ascending Then
            Return textX.CompareTo(textY)
        End If
        Return textY.CompareTo(textX)
    End Function
End Class
