Option Strict Off
Option Explicit On 

' This class is an implementation of the 'IComparer' interface.
Imports System.Collections

''' <summary>
''' Sorts ListView items by the text of one column, ignoring case. With SortOrder.None, every pair
''' compares equal.
''' </summary>
Public Class ListViewColumnSorter
    Implements IComparer

    ' Specifies the column to be sorted
    Private ColumnToSort As Integer
    ' Specifies the order in which to sort (i.e. 'Ascending').
    Private OrderOfSort As SortOrder
    ' Case insensitive comparer object
    Private ObjectCompare As CaseInsensitiveComparer

    ' Class constructor.  Initializes various elements
    Public Sub New()
        ' Initialize the column to '0'.
        ColumnToSort = 0

        ' Initialize the sort order to 'none'.
        OrderOfSort = SortOrder.None

        ' Initialize the CaseInsensitiveComparer object.
        ObjectCompare = New CaseInsensitiveComparer
    End Sub

    ' This method is inherited from the IComparer interface.  It compares the two objects passed using a case insensitive comparison.
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        ' Column 0 is the item's own text. An item with no subitem at ColumnToSort makes Compare
        ' throw ArgumentOutOfRangeException.
        Dim compareResult As Integer
        Dim ListViewX As ListViewItem
        Dim ListViewY As ListViewItem
        ' Cast the objects to be compared to ListViewItem objects
        ListViewX = CType(x, ListViewItem)
        ' CType throws InvalidCastException if either item is not a ListViewItem.
        ListViewY = CType(y, ListViewItem)

        ' Compare the two items
        compareResult = ObjectCompare.Compare(ListViewX.SubItems(ColumnToSort).Text, ListViewY.SubItems(ColumnToSort).Text)

        ' Calculate correct return value based on object comparison
        If (OrderOfSort = SortOrder.Ascending) Then
            ' Ascending sort is selected, return normal result of compare operation
            Return compareResult
        ElseIf (OrderOfSort = SortOrder.Descending) Then
            ' Descending sort is selected, return negative result of compare operation
            Return (-compareResult)
        Else
            ' Return '0' to indicate that they are equal
            Return 0
        End If
    End Function

    ' Gets or sets the number of the column to which to apply the sorting operation (Defaults to '0').
    Public Property SortColumn() As Integer
        Get
            Return ColumnToSort
        End Get
        Set(ByVal Value As Integer)
            ' There is no range check here. A bad column index only fails when Compare runs.
            ColumnToSort = Value
        End Set
    End Property

    ' Gets or sets the order of sorting to apply (for example, 'Ascending' or 'Descending').
    Public Property Order() As SortOrder
        Get
            Return OrderOfSort
        End Get
        Set(ByVal Value As SortOrder)
            ' Descending negates the ascending result, and None makes every comparison return 0.
            OrderOfSort = Value
        End Set
    End Property

End Class
