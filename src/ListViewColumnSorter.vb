''' <summary>
''' Orders ListView items by the text of one column, ignoring case.
''' </summary>
Public Class ListViewColumnSorter
    Implements IComparer

    Private ColumnToSort As Integer
    Private OrderOfSort As SortOrder
    Private ObjectCompare As CaseInsensitiveComparer

    Public Sub New()

        ' Initialize the column to '0'.
        ColumnToSort = 0

        ' Initialize the sort order to 'none'.
        OrderOfSort = SortOrder.None

        ' Initialize the CaseInsensitiveComparer object.
        ObjectCompare = New CaseInsensitiveComparer()

    End Sub


    ''' <summary>
    ''' Both arguments must be ListViewItems with a subitem at SortColumn, otherwise the cast or the
    ''' index throws. Descending negates the result, so 3 becomes -3; with Order None every pair
    ''' compares equal.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
      Implements IComparer.Compare

        Dim compareResult As Integer

        ' Cast the objects to be compared to ListViewItem objects
        Dim listviewX As ListViewItem
        Dim listviewY As ListViewItem

        listviewX = CType(x, ListViewItem)
        listviewY = CType(y, ListViewItem)

        ' Compare the two items.
        compareResult = ObjectCompare.Compare( _
          listviewX.SubItems(ColumnToSort).Text, _
          listviewY.SubItems(ColumnToSort).Text)

        ' Calculate the correct return value based on the object() comparison.
        If (OrderOfSort = SortOrder.Ascending) Then
            ' Ascending sort is selected; return normal result of compare operation
            Return compareResult

        ElseIf (OrderOfSort = SortOrder.Descending) Then
            ' Descending sort is selected; return negative result of
            ' ascending compare operation.
            Return (-compareResult)
        Else
            ' Return '0' to indicate they are equal.
            Return 0

        End If

    End Function

    ''' <summary>
    ''' Zero-based subitem index; 0 is the item's own text.
    ''' </summary>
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
