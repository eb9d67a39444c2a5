Imports System.Collections
Imports System.Windows.Forms

''' <summary>
''' This comparer is meant for ListView.ListViewItemSorter. It compares one column's text
''' case-insensitively, so numbers sort as text: "10" comes before "9".
''' </summary>
Public Class ListViewColumnSorter

    Implements System.Collections.IComparer, IDisposable

    ''' <summary>
    ''' Specifies the column to be sorted
    ''' </summary>
    Private ColumnToSort As Integer
    ''' <summary>
    ''' Specifies the order in which to sort (i.e. 'Ascending').
    ''' </summary>
    Private OrderOfSort As SortOrder
    ''' <summary>
    ''' Case insensitive comparer object
    ''' </summary>
    Private ObjectCompare As CaseInsensitiveComparer


    ''' <summary>
    ''' Class constructor.  Initializes various elements
    ''' </summary>
    Public Sub New()
        ' Initialize the column to '0'.
        ColumnToSort = 0

        ' Initialize the sort order to 'none'.
        OrderOfSort = SortOrder.None

        ' Initialize the CaseInsensitiveComparer object.
        ObjectCompare = New CaseInsensitiveComparer
    End Sub

    ''' <summary>
    ''' This method is inherited from the IComparer interface.  It compares the two objects passed using a case insensitive comparison.
    ''' </summary>
    ''' <param name="x"></param>
    ''' <param name="y"></param>
    ''' <returns>Negative if x sorts before y, 0 if they are equal, positive if x sorts after y</returns>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

        ' Both arguments must be ListViewItems. A SortColumn beyond an item's subitem count
        ' throws. After Dispose, ObjectCompare is Nothing, so this throws.
        Dim compareResult As Integer
        Dim listviewitem1, listviewitem2 As ListViewItem
        listviewitem1 = CType(x, ListViewItem)
        listviewitem2 = CType(y, ListViewItem)

        ' Compare the two text subitems
        compareResult = ObjectCompare.Compare(listviewitem1.SubItems(ColumnToSort).Text, listviewitem2.SubItems(ColumnToSort).Text)

        ' Return the comparison value
        If (OrderOfSort = SortOrder.Ascending) Then
            Return compareResult
        ElseIf (OrderOfSort = SortOrder.Descending) Then
            Return -compareResult
        Else
            ' With SortOrder.None every pair is equal, so the resulting order is left to the sort
            ' algorithm.
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Returns the subitem to be sorted
    ''' </summary>
    ''' <remarks>Set to '0' to sort using the ListViewItem text</remarks>
    Public Property SortColumn() As Integer
        Get
            Return ColumnToSort
        End Get
        Set(ByVal Value As Integer)
            ' Column 0 is the item's own text, because SubItems(0) holds it.
            ColumnToSort = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the order of sorting
    ''' </summary>
    Public Property Order() As SortOrder
        Get
            Return OrderOfSort
        End Get
        Set(ByVal Value As SortOrder)
            OrderOfSort = Value
        End Set
    End Property

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            Me.OrderOfSort = SortOrder.None
            Me.ObjectCompare = Nothing
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable unless you provide an Implements clause to obtain
    ' IDisposable.Dispose or you intend to provide an Overrides in a derived class.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change. Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
