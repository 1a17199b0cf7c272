''' <summary>
''' Orders ListViewItems by one column's text. Compare reads the subitem at SortColumn from both
''' items, compares the two strings case-insensitively and then applies Order: the result stands for
''' Ascending, is negated for Descending, and is 0 for anything else. Order starts as
''' SortOrder.None, so every pair compares equal until a caller sets it.
''' </summary>
Public Class ListViewColumnSorter
    Implements System.Collections.IComparer

    Private ColumnToSort As Integer
    Private OrderOfSort As SortOrder
    Private ObjectCompare As CaseInsensitiveComparer
    Public Sub New()

        ' 初始化 CaseInsensitiveComparer
        ObjectCompare = New CaseInsensitiveComparer()
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
    Implements IComparer.Compare
        Dim CompareResult As Integer
        Dim ListViewX As ListViewItem
        Dim ListViewY As ListViewItem

        ListViewX = CType(x, ListViewItem)
        ListViewY = CType(y, ListViewItem)
        ' Index 0 is the item's own text, and both items need a subitem at SortColumn. "abc"
        ' against "ABC" gives 0 in either order.
        CompareResult = ObjectCompare.Compare(ListViewX.SubItems(ColumnToSort).Text, ListViewY.SubItems(ColumnToSort).Text)
        If OrderOfSort = SortOrder.Ascending Then
            ' 升冪排序
            Return CompareResult
        ElseIf OrderOfSort = SortOrder.Descending Then
            ' 降冪排序
            Return (-CompareResult)
        Else
            ' 不排序
            Return 0
        End If
    End Function

    Public Property SortColumn() As Integer
        Set(ByVal Value As Integer)
            ColumnToSort = Value
        End Set
        Get
            Return ColumnToSort
        End Get
    End Property

    Public Property Order() As SortOrder
        Set(ByVal Value As SortOrder)
            OrderOfSort = Value
        End Set
        Get
            Return OrderOfSort
        End Get
    End Property

End Class
