''' <summary>
''' Holds the state shared by every level of one chain: the top level, the value and item comparers,
''' and the unsorted and unflushed flags. It starts as sorted.
''' </summary>
Friend Class clsSortedArrayCommons(Of clsSortType, clsItem As {Class, ISortedArrayItem(Of clsSortType), New})

    Friend mTopItems As clsSortedArray(Of clsSortType, clsItem)
    Friend mSortTypeComparer As IComparer(Of clsSortType)
    Friend mItemComparer As IComparer(Of clsItem)
    Friend mblnHasUnflushedItems As Boolean
    Friend mblnIsSorted As Boolean

    Friend Sub New(ByVal vTopItems As clsSortedArray(Of clsSortType, clsItem))
        Me.mTopItems = vTopItems
        Me.mblnIsSorted = True
    End Sub

End Class
