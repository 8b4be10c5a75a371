Imports System.Collections

' Implements the manual sorting of items by columns.
Public Class ListViewColumnSorter
    Implements IComparer

    ''' <summary>
    ''' Starts at column 0 with SortOrder.None, so Compare returns 0 for every pair until Order is
    ''' set.
    ''' </summary>
    Private ColumnToSort As Integer
    Private OrderOfSort As System.Windows.Forms.SortOrder
    Private ObjectCompare As CaseInsensitiveComparer

    ' Class constructor.  Initializes various elements
    Public Sub New()
        ' Initialize the column to '0'.
        ColumnToSort = 0

        ' Initialize the sort order to 'none'.
        OrderOfSort = System.Windows.Forms.SortOrder.None

        ' Initialize the CaseInsensitiveComparer object.
        ObjectCompare = New CaseInsensitiveComparer()
    End Sub

    ' This method is inherited from the IComparer interface.  It compares the two objects passed using a case-insensitive comparison.
    '
    ' x: First object to be compared.
    ' y: Second object to be compared.
    ' The result of the comparison. "0" if equal, negative if 'x' is less than 'y' and positive if 'x' is greater than 'y'.
    Public Function Compare(x As Object, y As Object) As Int32 Implements IComparer.Compare
        Dim compareResult As Integer
        Dim listviewX As System.Windows.Forms.ListViewItem
        Dim listviewY As System.Windows.Forms.ListViewItem

        ' Cast the objects to be compared to ListViewItem objects.
        listviewX = CType(x, System.Windows.Forms.ListViewItem)
        listviewY = CType(y, System.Windows.Forms.ListViewItem)

        ' Column 0 compares the item Text. Other columns compare the sub-item Tag, not its text,
        ' so Tag must hold a comparable value, e.g. a number so 9 sorts before 10. Nothing sorts
        ' before any value, and SubItems throws ArgumentOutOfRangeException for an item with fewer
        ' columns.
        If ColumnToSort = 0 Then
            ' Compare the two items.
            compareResult = ObjectCompare.Compare(listviewX.Text, listviewY.Text)
        Else
            ' Compare the two items.
            compareResult = ObjectCompare.Compare(listviewX.SubItems(ColumnToSort).Tag, listviewY.SubItems(ColumnToSort).Tag)
        End If

        ' Calculate the correct return value based on the object comparison.
        If (OrderOfSort = System.Windows.Forms.SortOrder.Ascending) Then
            Return compareResult
        ElseIf (OrderOfSort = System.Windows.Forms.SortOrder.Descending) Then
            ' Descending only negates the ascending result.
            Return -compareResult
        Else
            ' Return '0' to indicate that 'x' equals 'y'.
            Return 0
        End If
    End Function

    ' Gets or sets the number of the column to which to apply the sorting operation (Defaults to '0').
    Public Property SortColumn() As Integer
        Set(Value As Integer)
            ColumnToSort = Value
        End Set
        Get
            Return ColumnToSort
        End Get
    End Property

    ' Gets or sets the order of sorting to apply (for example, 'Ascending' or 'Descending').
    Public Property Order() As System.Windows.Forms.SortOrder
        Set(Value As System.Windows.Forms.SortOrder)
            OrderOfSort = Value
        End Set
        Get
            Return OrderOfSort
        End Get
    End Property

End Class
