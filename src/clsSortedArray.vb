''' <summary>
''' Keeps items ordered by a sort value in a chain of sorted arrays: the top level creates a commons
''' object that every level shares, and each child level has a flush limit 16 times smaller than its
''' parent's. A single add binary-searches each level for a twin and inserts into the deepest level.
''' When a child reaches its limit it merges into its parent; when the top reaches its limit, the
''' limits grow and another child level is created. Bulk builds append unsorted items to the top and
''' finish with BuildFinish. Every sorted read first calls FlushAndSort, after which the top array
''' holds all items at 1-based positions.
''' </summary>
Friend Class clsSortedArray(Of clsSortType, clsItem As {Class, ISortedArrayItem(Of clsSortType), New})

#Region " Declarations "

    ''' <summary>
    ''' Ratio between the flush limits of neighbouring levels, and also the limit of the smallest
    ''' level; for example top 4096, child 256, grandchild 16.
    ''' </summary>
    Private Const mintFLUSH_FAC As Integer = 16
    ''' <summary>
    ''' Growth factor for mItem capacity. With CInt rounding half to even, adding one item at a time
    ''' grows the capacity 0, 2, 4, 8, 14 and so on.
    ''' </summary>
    Private Const mdblREDIM_FAC As Double = 1.5

    ''' <summary>
    ''' Shared by all levels of one chain: both comparers and the sorted and unflushed flags.
    ''' </summary>
    Private mCommons As clsSortedArrayCommons(Of clsSortType, clsItem)
    ''' <summary>
    ''' Nothing only on the top level, which IsTopParentItems tests.
    ''' </summary>
    Private mParentItems As clsSortedArray(Of clsSortType, clsItem)
    ''' <summary>
    ''' 1-based item storage; slot 0 is never used and mintMItem is the upper bound.
    ''' </summary>
    Private mItem() As clsItem
    ''' <summary>
    ''' Items used in mItem at this level only; ItemCount adds those of the deeper levels.
    ''' </summary>
    Private mintNItem As Integer
    ''' <summary>
    ''' Capacity as the upper bound of mItem. It grows by mdblREDIM_FAC or to an exact size in
    ''' RedimItem, and shrinks only in BuildFinish.
    ''' </summary>
    Private mintMItem As Integer
    ''' <summary>
    ''' Count at which CheckFlush acts: a child then merges into its parent, and the top raises its
    ''' limits.
    ''' </summary>
    Private mintFlushAt As Integer
    ''' <summary>
    ''' Next smaller level; new single items are inserted at the deepest one.
    ''' </summary>
    Private mChildItems As clsSortedArray(Of clsSortType, clsItem)

#End Region

#Region " Constructors, Dispose, Clear "

    ''' <summary>
    ''' Creates the commons with this instance as the top. Setting Comparer also builds the item
    ''' comparer, and with no items the sorted flag stays True.
    ''' </summary>
    Friend Sub New(ByVal vComparer As IComparer(Of clsSortType))
        'Variante des Anwenders ohne Parentreference
        Me.mCommons = New clsSortedArrayCommons(Of clsSortType, clsItem)(Me)
        Me.Comparer = vComparer
        Me.mParentItems = Nothing
        Me.mintFlushAt = mintFLUSH_FAC
        Me.mChildItems = Nothing
    End Sub

    ''' <summary>
    ''' Child level built by RefreshFlushLimits; it uses the parent's commons and therefore the same
    ''' comparers and flags.
    ''' </summary>
    Private Sub New(ByVal vCommons As clsSortedArrayCommons(Of clsSortType, clsItem), ByVal vParentItems As clsSortedArray(Of clsSortType, clsItem))
        'nur Variante der intern verwendeten Children mit ParentReference
        Me.mCommons = vCommons
        Me.mParentItems = vParentItems
        Me.mintFlushAt = mintFLUSH_FAC
        Me.mChildItems = Nothing
    End Sub

    ''' <summary>
    ''' Drops this level's items and all deeper levels but keeps the capacity of mItem. It resets
    ''' the shared flags, so on the top it leaves an empty, sorted array with flush limit 16.
    ''' </summary>
    Private Sub Clear()
        Dim pintI As Integer

        If Me.mintNItem > 0 Then
            For pintI = 1 To Me.mintNItem
                Me.mItem(pintI) = Nothing
            Next pintI
            Me.mintNItem = 0
        End If

        ' Disposing the child clears and detaches its own children in turn.
        If Me.mChildItems IsNot Nothing Then
            Me.mChildItems.Dispose()
            Me.mChildItems = Nothing
        End If

        Me.mintFlushAt = mintFLUSH_FAC
        Me.mCommons.mblnHasUnflushedItems = False
        Me.mCommons.mblnIsSorted = True
    End Sub

    ''' <summary>
    ''' Clears, then drops the item array and the links to neighbouring levels.
    ''' </summary>
    Friend Sub Dispose()
        Me.Clear()
        Me.mItem = Nothing
        Me.mChildItems = Nothing
        Me.mParentItems = Nothing
    End Sub

#End Region

#Region " Properties "

    Friend Property Comparer() As IComparer(Of clsSortType)
        Get
            Return Me.mCommons.mSortTypeComparer
        End Get
        Set(ByVal Value As IComparer(Of clsSortType))
            ' Replaces the comparer for every level through the commons and rewraps it for item
            ' comparisons. With items present the order is marked stale: the next FlushAndSort
            ' sorts, while Add and the lookups report an unexpected case and then sort.
            Me.mCommons.mSortTypeComparer = Value
            Me.mCommons.mItemComparer = New clsCompareByItemSortValue(Me.mCommons.mSortTypeComparer)
            If Me.ItemCount > 0 Then Me.mCommons.mblnIsSorted = False
        End Set
    End Property

    ''' <summary>
    ''' Adds up this level and all deeper levels recursively.
    ''' </summary>
    Friend ReadOnly Property ItemCount() As Integer
        Get
            If Me.mChildItems Is Nothing Then
                Return Me.mintNItem
            Else
                Return Me.mintNItem + Me.mChildItems.ItemCount
            End If
        End Get
    End Property

    Private ReadOnly Property IsTopParentItems() As Boolean
        Get
            Return Me.mParentItems Is Nothing
        End Get
    End Property

#End Region 'properties

#Region " Methods for taken out Items "

    ''' <summary>
    ''' Returns the item at a 1-based position in sorted order, or Nothing below 1 or beyond the
    ''' count. FlushAndSort has merged the children into this array first, so the child branch is
    ''' reported as an unexpected case before it delegates.
    ''' </summary>
    Friend Function ItemAtPosSorted(ByVal vintIItem As Integer) As clsItem
        With Me
            Call .FlushAndSort()
            Select Case vintIItem
                Case Is < 1
                    'return null
                Case Is <= Me.mintNItem
                    'return item
                    ItemAtPosSorted = Me.mItem(vintIItem)
                Case Else
                    'returns including child and its children items
                    If Me.mChildItems IsNot Nothing Then
                        Call modMain.UnexpectedCase("")
                        ItemAtPosSorted = Me.mChildItems.ItemAtPosSorted(vintIItem - Me.mintNItem)
                    End If
            End Select
        End With
    End Function
    ''' <summary>
    ''' Gives the position over the chain without flushing or sorting: 1 to mintNItem are this
    ''' level's items, and higher positions continue in the child. With 20 items here, position 23
    ''' is the child's third item. The order is sorted within each level but not across levels.
    ''' </summary>
    Friend Function ItemAtPosUnsorted(ByVal vintIItem As Integer) As clsItem
        With Me
            Select Case vintIItem
                Case Is < 1
                    'return null
                Case Is <= Me.mintNItem
                    'return item
                    ItemAtPosUnsorted = Me.mItem(vintIItem)
                Case Else
                    'returns including child and its children items
                    If Me.mChildItems IsNot Nothing Then
                        ItemAtPosUnsorted = Me.mChildItems.ItemAtPosUnsorted(vintIItem - Me.mintNItem)
                    End If
            End Select
        End With
    End Function

#End Region

#Region " Methods for adding items "

    ''' <summary>
    ''' Adds every item of another chain to this one. The same item objects end up referenced by
    ''' both arrays, and twins of existing sort values are dropped in both paths.
    ''' </summary>
    Friend Sub Add(ByVal vsosaSource As clsSortedArray(Of clsSortType, clsItem))
        Dim pintIItem As Integer

        With Me
            ' Bulk path when the source is large relative to this array. With 100 items here
            ' the limit is 20, so 21 or more source items are appended and sorted once. Like
            ' the item-by-item path below, it drops items whose value already exists.
            If .ItemCount = 0 OrElse vsosaSource.ItemCount > 2 * Math.Sqrt(.ItemCount) Then
                ' BuildFinish(True) removes twins across the whole result, including any that were
                ' already here.
                .BuildAddUnsorted(vsosaSource)
                .BuildFinish(True)
            Else
                ' Walks the source levels from top to bottom. Add returns False for each dropped
                ' twin, and that result is ignored here.
                Do
                    If vsosaSource.mintNItem > 0 Then
                        For pintIItem = 1 To vsosaSource.mintNItem
                            .Add(vsosaSource.mItem(pintIItem), False)
                        Next pintIItem
                    End If
                    vsosaSource = vsosaSource.mChildItems
                Loop Until vsosaSource Is Nothing
            End If
        End With
    End Sub
    ''' <summary>
    ''' Keeps each level sorted while inserting one item. Without vblnEvenIfSortValueExists every
    ''' level is searched for the value on the way down, so a twin in any level makes it return
    ''' False.
    ''' </summary>
    Friend Function Add(ByVal vNewItem As clsItem, Optional ByVal vblnEvenIfSortValueExists As Boolean = False) As Boolean
        'returns True on add, False on aborted because Sort value already exists
        'Note: stronger version then .ItemOfSortValue(.SortValue, True) because ItemOfSortValue doesn't care about exact compare when it succeeds.

        Dim pintICompare As Integer
        Dim pintIFrom As Integer
        Dim pintITo As Integer
        Dim pintIMiddle As Integer
        Dim pcmpSortType As IComparer(Of clsSortType)
        Dim ptypSortType As clsSortType
        Dim pintInsertPoint As Integer

        With Me
            'sorting is the major problem otherwise - exit check sorting
            If Not .mCommons.mblnIsSorted Then
                Call modMain.UnexpectedCase("")
                Call .Sort()
            End If

            'check caller's request to drop a twin item or children's children already happen to have the Sort value
            If vblnEvenIfSortValueExists AndAlso .mChildItems IsNot Nothing Then
                ' With twins allowed there is nothing to check at this level, so the item goes
                ' straight down to the deepest level.
                Return .mChildItems.Add(vNewItem, vblnEvenIfSortValueExists)
            End If

            'find utem or position for new item
            ptypSortType = vNewItem.SortValue
            pcmpSortType = .mCommons.mSortTypeComparer
            ' Binary search with sentinels 0 and mintNItem+1: items at or left of pintIFrom sort
            ' before the value, items at or right of pintITo sort after it. The loop ends with
            ' pintITo = pintIFrom+1, the insert slot. For values 10, 20, 30 and new 25, middle 2
            ' sets From=2 and middle 3 sets To=3, so 25 goes to slot 3.
            pintIFrom = 0
            pintITo = .mintNItem + 1
            Do Until pintIFrom + 1 >= pintITo 'stop here IFF iAt = iTo - 1 (device with remainders <> 0; binary subview)
                pintIMiddle = (pintIFrom + pintITo) \ 2 'device with remainders donate to From partition
                pintICompare = pcmpSortType.Compare(.mItem(pintIMiddle).SortValue, ptypSortType)
                Select Case pintICompare
                    Case Is < 0
                        pintIFrom = pintIMiddle
                    Case Is > 0
                        pintITo = pintIMiddle
                    Case 0
                        'exact match found and twin dropping requested -> abort
                        If vblnEvenIfSortValueExists Then
                            ' For an allowed twin, From=middle and To=middle+1 end the loop, and
                            ' the item is inserted right after the matching one.
                            pintIFrom = pintIMiddle
                            pintITo = pintIMiddle + 1 'implies VB6 - Do-loop leaving test with EXIT DO
                        Else
                            ' A twin at this level means nothing is inserted.
                            Return False
                        End If
                End Select
            Loop

            'forward including potential twin to grandchildren
            If .mChildItems IsNot Nothing Then Return .mChildItems.Add(vNewItem, vblnEvenIfSortValueExists)

            'insert item here
            pintInsertPoint = pintITo 'better have inserted bevor compare before if inserted when equal
            ' Reached only on the level without children, the deepest one; InsertItem may then
            ' start a flush.
            .InsertItem(vNewItem, pintInsertPoint)
            Return True

        End With

    End Function
    ''' <summary>
    ''' Finds an item with an equal sort value in this level, then in each deeper level; with twins,
    ''' any one of them may be returned. With vblnCreateIfNotExists, a new item with only its sort
    ''' value set is inserted at the deepest level and returned.
    ''' </summary>
    Friend Function ItemOfSortValue(ByVal vtypSortValue As clsSortType, Optional ByVal vblnCreateIfNotExists As Boolean = False) As clsItem
        'returns found item or Nothing
        Dim pintICompare As Integer
        Dim pintIFrom As Integer
        Dim pintITo As Integer
        Dim pintIMiddle As Integer
        Dim pcmpSortType As IComparer(Of clsSortType)
        Dim pclsItem As clsItem 'object, sortvalue knows all about type
        With Me
            'sorting is the major problem otherwise - exit check sorting
            If Not .mCommons.mblnIsSorted Then
                Call modMain.UnexpectedCase("")
                Call .Sort()
            End If
            'find utem or position for new item
            pcmpSortType = .mCommons.mSortTypeComparer
            pintIFrom = 0
            pintITo = .mintNItem + 1
            Do Until pintIFrom + 1 >= pintITo 'stop here IFF iAt = iTo - 1 (device with remainders <> 0; binary subview)
                pintIMiddle = (pintIFrom + pintITo) \ 2 'device with remainders donate to From partition
                pintICompare = pcmpSortType.Compare(.mItem(pintIMiddle).SortValue, vtypSortValue)
                Select Case pintICompare
                    Case Is < 0
                        pintIFrom = pintIMiddle
                    Case Is > 0
                        pintITo = pintIMiddle
                    Case 0
                        ' Returns the first equal item the search meets, which is not necessarily
                        ' the leftmost twin.
                        Return .mItem(pintIMiddle)
                End Select
            Loop
            'search in children if not found here
            If .mChildItems IsNot Nothing Then Return .mChildItems.ItemOfSortValue(vtypSortValue, vblnCreateIfNotExists)
            'create item if requested
            If Not vblnCreateIfNotExists Then Return Nothing 'early exit
            ' Reached only on the deepest level, where pintITo is the insert slot found above.
            pclsItem = New clsItem
            pclsItem.SortValue = vtypSortValue
            Call .InsertItem(pclsItem, pintITo)
            Return pclsItem
        End With
    End Function

    ''' <summary>
    ''' Inserts at a 1-based slot of this level and shifts later items up one place. vintInsertAt
    ''' may be mintNItem+1 to append.
    ''' </summary>
    Private Sub InsertItem(ByVal vNewItem As clsItem, ByVal vintInsertAt As Integer)
        Dim pintINext As Integer

        With Me
            ' redim if necessary
            If .mintNItem + 1 > .mintMItem Then
                ' Grows the capacity to 1.5 times the new count; with 4 items in capacity 4, it
                ' becomes CInt(7.5)=8.
                .mintMItem = CInt((.mintNItem + 1) * mdblREDIM_FAC)
                ReDim Preserve Me.mItem(.mintMItem)
            End If
            'shift and insert
            If vintInsertAt <= .mintNItem Then
                For pintINext = .mintNItem To vintInsertAt Step -1
                    .mItem(pintINext + 1) = .mItem(pintINext)
                Next pintINext
            End If
            .mItem(vintInsertAt) = vNewItem
            .mintNItem += 1
            ' Items placed in a child are not yet in the top array. This flag makes FlushAndSort
            ' merge them up before any sorted read.
            If Not .IsTopParentItems Then .mCommons.mblnHasUnflushedItems = True
            ' May push this level into its parent or, on the top, build child levels.
            .CheckFlush()
        End With
    End Sub

#End Region

#Region " Methods for removing known items "

    ''' <summary>
    ''' Same lookup as Contains, with nothing created.
    ''' </summary>
    Friend Function HasItemOfSortValue(ByVal vtypSortValue As clsSortType) As Boolean
        'returns True on found else False
        Return Me.ItemOfSortValue(vtypSortValue, False) IsNot Nothing
    End Function

    ''' <summary>
    ''' Removes one item with the given sort value, searching this level and then deeper ones. With
    ''' twins, only the first one the search meets is removed. Returns False when no level has the
    ''' value, and leaves capacity and flush limits unchanged.
    ''' </summary>
    Friend Function RemoveItemOfSortValue(ByVal vtypSortValue As clsSortType) As Boolean
        Dim pintICompare As Integer
        Dim pintIFrom As Integer
        Dim pintITo As Integer
        Dim pintIMiddle As Integer
        Dim pintINext As Integer
        Dim pcmpSortType As IComparer(Of clsSortType)

        With Me
            'sorting is the major problem otherwise - exit check sorting
            If Not .mCommons.mblnIsSorted Then
                Call modMain.UnexpectedCase("")
                Call .Sort()
            End If
            'find to delete
            pcmpSortType = .mCommons.mSortTypeComparer
            pintIFrom = 0
            pintITo = .mintNItem + 1
            Do Until pintIFrom + 1 >= pintITo 'stop here IFF iAt = iTo - 1 (device with remainders <> 0; binary subview)
                pintIMiddle = (pintIFrom + pintITo) \ 2 'device with remainders donate to From partition
                pintICompare = pcmpSortType.Compare(.mItem(pintIMiddle).SortValue, vtypSortValue)
                Select Case pintICompare
                    Case Is < 0
                        pintIFrom = pintIMiddle
                    Case Is > 0
                        pintITo = pintIMiddle
                    Case 0
                        'exact match found. delete and rearrange.
                        For pintINext = pintIMiddle To .mintNItem - 1
                            .mItem(pintINext) = .mItem(pintINext + 1)
                        Next pintINext
                        .mintNItem -= 1
                        Return True
                End Select
            Loop
            'forward to children if not found here
            If .mChildItems IsNot Nothing Then Return .mChildItems.RemoveItemOfSortValue(vtypSortValue)
        End With
    End Function

#End Region

#Region " Convenience "

    ''' <summary>
    ''' Returns the stored item, or a new item carrying the value that is not added to the array, so
    ''' the result is never Nothing.
    ''' </summary>
    Friend Function ItemOfSortValueOrEmptyItem(ByVal vtypSortValue As clsSortType) As clsItem
        Dim pobjReturn As clsItem
        pobjReturn = Me.ItemOfSortValue(vtypSortValue, False)
        If pobjReturn Is Nothing Then
            pobjReturn = New clsItem
            pobjReturn.SortValue = vtypSortValue
        End If
        Return pobjReturn
    End Function

#End Region

    ''' <summary>
    ''' Sets the capacity to exactly vintNewDim when that is larger; it never shrinks.
    ''' </summary>
    Private Sub RedimItem(ByVal vintNewDim As Integer)
        With Me
            If vintNewDim > .mintMItem Then
                .mintMItem = vintNewDim
                ReDim Preserve Me.mItem(.mintMItem)
            End If
        End With
    End Sub

#Region " Methods for Build... sorted or unsorted "
    ''' <summary>
    ''' Appends at the end of this level without searching and marks the whole chain unsorted. Until
    ''' BuildFinish or another sort runs, Add and the lookups report an unexpected case before
    ''' sorting.
    ''' </summary>
    Friend Sub BuildAddUnsorted(ByVal vItem As clsItem)

        With Me
            .mintNItem += 1
            'redim if necessary
            If .mintNItem > .mintMItem Then
                .mintMItem = CInt(.mintNItem * mdblREDIM_FAC)
                ReDim Preserve Me.mItem(.mintMItem)
            End If
            'insert
            .mItem(.mintNItem) = vItem
            .mCommons.mblnIsSorted = False
        End With

    End Sub
    ''' <summary>
    ''' Appends every item of all levels of another chain, growing the capacity once per source
    ''' level to 1.5 times the needed count.
    ''' </summary>
    Friend Sub BuildAddUnsorted(ByVal vArraySource As clsSortedArray(Of clsSortType, clsItem))
        Dim pintINext As Integer
        Dim pintNext As Integer
        With Me
            Do
                If vArraySource.mintNItem > 0 Then
                    pintNext = .mintNItem + vArraySource.mintNItem
                    If pintNext > .mintMItem Then
                        'redim if necessary
                        .mintMItem = CInt(pintNext * mdblREDIM_FAC)
                        ReDim Preserve Me.mItem(.mintMItem)
                    End If
                    For pintINext = 1 To vArraySource.mintNItem
                        .mintNItem += 1
                        'insert
                        .mItem(.mintNItem) = vArraySource.mItem(pintINext)
                    Next pintINext
                End If
                vArraySource = vArraySource.mChildItems
            Loop Until vArraySource Is Nothing
            .mCommons.mblnIsSorted = False
        End With
    End Sub
    ''' <summary>
    ''' Flushes and sorts all items into the top array. If asked, it keeps only the first item of
    ''' each run of equal sort values, so values 1,1,2,3,3 leave 1,2,3 and mintNItem 3. With
    ''' vblnMinimizeArray the capacity is cut to the count.
    ''' </summary>
    Friend Sub BuildFinish(ByVal vblnRemoveTwins As Boolean, Optional ByVal vblnMinimizeArray As Boolean = True)
        Dim pintI As Integer
        Dim pintIFilled As Integer
        Dim pobjSortValueLast As clsSortType
        Dim pcmpSortType As IComparer(Of clsSortType)

        With Me
            'do twin detection or not
            Call .Sort()
            If vblnRemoveTwins Then
                pcmpSortType = .mCommons.mSortTypeComparer
                pintIFilled = 0
                For pintI = 1 To .mintNItem
                    Dim pobjItem As clsItem = .mItem(pintI)
                    ' The pintIFilled = 0 check covers the first item, before pobjSortValueLast
                    ' holds a value.
                    If pintIFilled = 0 OrElse pcmpSortType.Compare(pobjItem.SortValue, pobjSortValueLast) <> 0 Then
                        'new first Item of value found
                        pintIFilled += 1
                        .mItem(pintIFilled) = pobjItem
                        pobjSortValueLast = pobjItem.SortValue
                    End If
                Next pintI
                .mintNItem = pintIFilled
            End If
            'minimize if desired and there is not minimized already
            If vblnMinimizeArray AndAlso .mintMItem > .mintNItem Then
                .mintMItem = .mintNItem
                ReDim Preserve Me.mItem(.mintMItem)
            End If
        End With
    End Sub

#End Region

#Region " Methods as if sorted "

    ''' <summary>
    ''' Merges every child level into this array, then merge-sorts mItem(1..mintNItem) by the item
    ''' comparer. The sort is stable, so equal values keep their order.
    ''' </summary>
    Private Sub Sort()
        With Me
            Call .FlushAll()
            clsSort(Of clsItem).Sort(.mItem, 1, .mintNItem, .mCommons.mItemComparer)
            .mCommons.mblnIsSorted = True
        End With
    End Sub
    ''' <summary>
    ''' Same lookup as HasItemOfSortValue.
    ''' </summary>
    Friend Function Contains(ByVal vtypSortValue As clsSortType) As Boolean
        Return Me.ItemOfSortValue(vtypSortValue, False) IsNot Nothing
    End Function

#End Region

#Region " Methods to inject to parent as needed (autoflush) "
    ''' <summary>
    ''' Runs after each insert, load or merge. At its limit a child merges into its parent, while
    ''' the top only raises its limits and builds child levels.
    ''' </summary>
    Private Sub CheckFlush()
        With Me
            If .mintNItem >= .mintFlushAt Then
                If .IsTopParentItems Then
                    Call .RefreshFlushLimits()
                Else
                    Call .FlushToParent(False)
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' The top multiplies its limit by 16 until it exceeds the total count. Each child then takes
    ''' its parent's limit divided by 16, and a missing child is created while that limit is above
    ''' 16. When the top reaches 16 items, its limit becomes 256 with one child at 16; at 256 items
    ''' the limits become 4096, 256 and 16.
    ''' </summary>
    Private Sub RefreshFlushLimits()
        With Me
            'first adjust my flush limit if I am the root children
            If .IsTopParentItems Then
                While .mintFlushAt <= .ItemCount
                    .mintFlushAt *= mintFLUSH_FAC
                End While
            Else
                .mintFlushAt = .mParentItems.mintFlushAt \ mintFLUSH_FAC
            End If
            'then ask children or add children or return if child is not intended by excactly one flush level lower
            If .mChildItems IsNot Nothing Then
                .mChildItems.RefreshFlushLimits()
            ElseIf .mintFlushAt > mintFLUSH_FAC Then
                .mChildItems = New clsSortedArray(Of clsSortType, clsItem)(.mCommons, Me)
                .mChildItems.RefreshFlushLimits()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Starts at the deepest level so that each merge carries all newer items into the next level
    ''' up, ending with everything in this array. The child levels stay allocated but empty.
    ''' </summary>
    Private Sub FlushAll()
        'at first to top level Child
        Dim pclsFrom As clsSortedArray(Of clsSortType, clsItem)
        pclsFrom = Me
        Do While pclsFrom.mChildItems IsNot Nothing
            pclsFrom = pclsFrom.mChildItems
        Loop
        pclsFrom.FlushToParent(True)
        Me.mCommons.mblnHasUnflushedItems = False
    End Sub
    ''' <summary>
    ''' Merges this level's sorted items into the parent's sorted items in place, working from the
    ''' back, and leaves this level empty.
    ''' </summary>
    Private Sub FlushToParent(ByVal vblnForceCascade As Boolean)
        'copies Items to parent, removes copies from here.
        'if vblnForceCascade=True then also parent parent gets flushed to parent-parent and recursively until topparent.
        Dim pintIFrom As Integer
        Dim pintITo As Integer
        Dim pcmpItem As IComparer(Of clsItem)
        Dim pintI As Integer

        With Me
            'copy to parent if desired, flushed or not.
            If Me.mParentItems IsNot Nothing Then
                'copy to parent if items in here
                If .mintNItem > 0 Then
                    pcmpItem = .mCommons.mItemComparer
                    ' The parent grows to exactly the combined count before the merge.
                    .mParentItems.RedimItem(.mParentItems.mintNItem + .mintNItem)
                    'merge
                    pintIFrom = .mParentItems.mintNItem
                    pintITo = .mintNItem
                    ' A parent item moves back only when it compares as greater. On equal
                    ' values the child item takes the higher slot.
                    For pintI = .mParentItems.mintNItem + .mintNItem To 1 Step -1
                        ' Once the child is used up, the remaining parent items are already in
                        ' their final slots and are only copied onto themselves.
                        If pintITo = 0 Then
                            .mParentItems.mItem(pintI) = .mParentItems.mItem(pintIFrom)
                            pintIFrom -= 1
                        ElseIf pintIFrom = 0 Then
                            'copy rest of my list to begin of parent's list.
                            .mParentItems.mItem(pintI) = .mItem(pintITo)
                            ' Child slots are cleared as their items move, so this level keeps no
                            ' references afterwards.
                            .mItem(pintITo) = Nothing
                            pintITo -= 1
                        ElseIf pcmpItem.Compare(.mParentItems.mItem(pintIFrom), .mItem(pintITo)) > 0 Then
                            .mParentItems.mItem(pintI) = .mParentItems.mItem(pintIFrom)
                            pintIFrom -= 1
                        Else
                            .mParentItems.mItem(pintI) = .mItem(pintITo)
                            .mItem(pintITo) = Nothing
                            pintITo -= 1
                        End If
                    Next pintI
                    'count up parent and incremental clear here
                    .mParentItems.mintNItem += .mintNItem
                    .mintNItem = 0
                End If
                'let parent determine his flush state
                If vblnForceCascade Then
                    ' The parent, now holding this level's items, merges into its own parent, and
                    ' so on up to the top.
                    Call .mParentItems.FlushToParent(vblnForceCascade)
                Else
                    ' Without the cascade, the parent checks its own limit to decide whether to
                    ' merge further.
                    Call .mParentItems.CheckFlush()
                End If
            End If
        End With
    End Sub

#End Region

#Region " ToX Convertion Methods, ItemArray "
    ''' <summary>
    ''' Fills a ComboBox in sorted order after flushing. The item objects themselves are added, so
    ''' the box shows their ToString text.
    ''' </summary>
    Friend Sub ToCbo(ByVal vcbo As ComboBox, Optional ByVal vblnClearCboItems As Boolean = True)
        Dim pintI As Integer
        With Me
            Call .FlushAndSort()
            If vblnClearCboItems Then vcbo.Items.Clear()
            For pintI = 1 To .mintNItem
                'same code as in ToLst !
                vcbo.Items.Add(.mItem(pintI))
            Next pintI
        End With
    End Sub
    ''' <summary>
    ''' Fills a ListBox the same way as ToCbo.
    ''' </summary>
    Friend Sub ToLst(ByVal vlst As ListBox, Optional ByVal vblnClearLstItems As Boolean = True)
        Dim pintI As Integer
        With Me
            Call .FlushAndSort()
            If vblnClearLstItems Then vlst.Items.Clear()
            For pintI = 1 To .mintNItem
                'same code as in ToCbo !
                vlst.Items.Add(.mItem(pintI))
            Next pintI
        End With
    End Sub
    ''' <summary>
    ''' Joins the items' ToString text in sorted order. Items a, b, c with ", " give "a, b, c", or
    ''' "a, b, c, " when vblnDelimiterAfterLastItem is True.
    ''' </summary>
    Friend Function ToText(ByVal vstrDelimiter As String, ByVal vblnDelimiterAfterLastItem As Boolean) As String
        Dim pintI As Integer
        Dim pstbText As New System.Text.StringBuilder
        With Me
            Call .FlushAndSort()
            For pintI = 1 To .mintNItem
                pstbText.Append(.mItem(pintI).ToString())
                If pintI < .mintNItem Or vblnDelimiterAfterLastItem Then pstbText.Append(vstrDelimiter)
            Next pintI
        End With
        Return pstbText.ToString
    End Function
    ''' <summary>
    ''' An unsorted chain is sorted, which includes flushing; a sorted chain with items in child
    ''' levels is only merged upward. Afterwards positions 1 to mintNItem of the top cover all
    ''' items.
    ''' </summary>
    Private Sub FlushAndSort()
        With Me
            If Not .mCommons.mblnIsSorted Then
                Call .Sort()
            ElseIf .mCommons.mblnHasUnflushedItems Then
                Call .FlushAll()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes the array as text to clsSecureSave's SavePathFile. It returns 0 on success, or -1 on
    ''' an empty path or an exception, which is handed to the clsSecureSave object. Two header lines
    ''' are built by DataStr from 40048 and 40050, then Save writes the items. FinishAndDispose runs
    ''' after the Try block whether or not writing failed.
    ''' </summary>
    Friend Function SaveStream(ByVal vstrPathFile As String) As Integer
        'SaveStream returns 0 if successful or -1 if error!
        Dim pswr As System.IO.StreamWriter = Nothing
        Dim pfilOut As System.IO.FileStream = Nothing
        Dim psec As clsSecureSave
        Dim pex As Exception
        SaveStream = -1
        If String.IsNullOrEmpty(vstrPathFile) Then
            Exit Function
        End If
        psec = New clsSecureSave(vstrPathFile)
        Try
            pfilOut = New System.IO.FileStream(psec.SavePathFile, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
            pswr = New System.IO.StreamWriter(pfilOut, modMain.gencIO)
            pswr.WriteLine(DataStr(40048))
            pswr.WriteLine(DataStr(40050))
            Call Me.Save(pswr)
            SaveStream = 0
        Catch pex
            psec.Exception(pex)
        Finally
            Call SecureClose(pswr, pfilOut)
        End Try
        Call psec.FinishAndDispose(False)
    End Function
    ''' <summary>
    ''' Reads a file in the layout SaveStream writes. If the first header value is above 40050,
    ''' VersionError is called, the array is cleared and -1 returned. The second header value goes
    ''' to Load as the version for each item's Load. Exceptions go to ErrorMsg and also return -1.
    ''' </summary>
    Friend Function LoadStream(ByVal vstrPathFile As String) As Integer
        'LoadStream returns 0 with populated list
        'or -1 on error or if file is newer than current program vesrion
        Dim pfilIn As System.IO.FileStream
        Dim psrd As System.IO.StreamReader = Nothing
        Dim pintFileVersion As Integer
        Dim pintFlusVersion As Integer
        Dim pex As Exception
        With Me
            If Not .IsTopParentItems Then Call modMain.UnexpectedCase("")
            pfilIn = Nothing
            LoadStream = -1
            Try
                pfilIn = New System.IO.FileStream(vstrPathFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                psrd = New System.IO.StreamReader(pfilIn, modMain.gencIO)
                'check pheader
                pintFileVersion = modCommonVar.DataInt(psrd.ReadLine, 0)
                pintFlusVersion = modCommonVar.DataInt(psrd.ReadLine, 0)
                If 40050 < pintFileVersion Then Call modMain.VersionError(vstrPathFile, pintFileVersion) : Call .Clear() : Return LoadStream
                'restore list
                Call .Load(psrd, pintFlusVersion)
                LoadStream = 0
            Catch pex
                Call modMain.ErrorMsg(modMain.genuErrorLevel.High, pex, vstrPathFile, "")
            Finally
                Call SecureClose(psrd, pfilIn)
            End Try
        End With
    End Function

    ''' <summary>
    ''' Writes the item count as one line, then lets each item in sorted order write itself.
    ''' </summary>
    Friend Sub Save(ByVal swr As System.IO.StreamWriter)
        Dim pintIItem As Integer
        With Me
            If Not .IsTopParentItems Then Call modMain.UnexpectedCase("")
            .FlushAndSort()
            swr.WriteLine(modCommonVar.DataStr(.mintNItem))
            For pintIItem = 1 To .mintNItem
                .mItem(pintIItem).Save(swr)
            Next pintIItem
        End With
    End Sub
    ''' <summary>
    ''' Replaces the whole content with the count and items read from srd.
    ''' </summary>
    Friend Sub Load(ByVal srd As System.IO.StreamReader, ByVal vintFileVersion As Integer)
        Dim pintIItem As Integer
        With Me
            If Not .IsTopParentItems Then Call modMain.UnexpectedCase("")
            pintIItem = modCommonVar.DataInt(srd.ReadLine, 0)
            .Clear()
            RedimItem(pintIItem)
            ' The To bound is evaluated once before the loop, so reusing pintIItem as the counter
            ' still reads exactly the stored count.
            For pintIItem = 1 To pintIItem
                .mItem(pintIItem) = New clsItem
                Call .mItem(pintIItem).Load(srd, vintFileVersion)
                ' mintNItem follows each completed item, so a failing item Load leaves only the
                ' items read before it.
                .mintNItem = pintIItem
            Next pintIItem
            ' The file order is not relied on. The next FlushAndSort sorts, while Add and the
            ' lookups report an unexpected case and then sort.
            .mCommons.mblnIsSorted = False
            ' Once the count reaches the flush limit, which is 16 after Clear, this raises the
            ' top's limits and builds the child levels for later adds.
            .CheckFlush()
        End With
    End Sub

    ''' <summary>
    ''' Binary version of SaveStream: 40048 and 40050 are written as 32-bit integers, followed by
    ''' the items.
    ''' </summary>
    Friend Function SaveBinary(ByVal vstrPathFile As String) As Integer
        'SaveStream returns 0 if successful or -1 if error!
        Dim pfilOut As System.IO.FileStream = Nothing
        Dim pbwr As System.IO.BinaryWriter = Nothing
        Dim psec As clsSecureSave
        Dim pex As Exception
        SaveBinary = -1
        If String.IsNullOrEmpty(vstrPathFile) Then
            Exit Function
        End If
        psec = New clsSecureSave(vstrPathFile)
        Try
            pfilOut = New System.IO.FileStream(psec.SavePathFile, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
            pbwr = New System.IO.BinaryWriter(pfilOut)
            pbwr.Write(40048)
            pbwr.Write(40050)
            Call Me.Save(pbwr)
            SaveBinary = 0
        Catch pex
            psec.Exception(pex)
        Finally
            Call SecureClose(pbwr, pfilOut)
        End Try
        Call psec.FinishAndDispose(False)
    End Function
    ''' <summary>
    ''' Binary version of LoadStream, with the same version check and return values.
    ''' </summary>
    Friend Function LoadBinary(ByVal vstrPathFile As String) As Integer
        Dim pfilIn As System.IO.FileStream
        Dim pbrd As System.IO.BinaryReader = Nothing
        Dim pintFileVersion As Integer
        Dim pintFlusVersion As Integer
        Dim pex As Exception
        With Me
            If Not .IsTopParentItems Then Call modMain.UnexpectedCase("")
            LoadBinary = -1
            pfilIn = Nothing
            pbrd = Nothing
            Try
                pfilIn = New System.IO.FileStream(vstrPathFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                pbrd = New System.IO.BinaryReader(pfilIn)
                'check pheader
                pintFileVersion = pbrd.ReadInt32()
                pintFlusVersion = pbrd.ReadInt32
                If 40050 < pintFileVersion Then Call modMain.VersionError(vstrPathFile, pintFileVersion) : Call .Clear() : Return LoadBinary
                'restore list
                Call .Load(pbrd, pintFlusVersion)
                LoadBinary = 0
            Catch pex
                Call modMain.ErrorMsg(modMain.genuErrorLevel.High, pex, vstrPathFile, "")
            Finally
                Call SecureClose(pbrd, pfilIn)
            End Try
        End With
    End Function

    ''' <summary>
    ''' Writes the count as Int32, followed by each item's binary form in sorted order.
    ''' </summary>
    Friend Sub Save(ByVal bwr As System.IO.BinaryWriter)
        Dim pintIItem As Integer
        With Me
            If Not .IsTopParentItems Then Call modMain.UnexpectedCase("")
            .FlushAndSort()
            bwr.Write(.mintNItem)
            For pintIItem = 1 To .mintNItem
                .mItem(pintIItem).Save(bwr)
            Next pintIItem
        End With
    End Sub
    ''' <summary>
    ''' Binary version of the text Load; the same loop and count rules apply.
    ''' </summary>
    Friend Sub Load(ByVal brd As System.IO.BinaryReader, ByVal vintFileVersion As Integer)
        Dim pintIItem As Integer
        With Me
            If Not .IsTopParentItems Then Call modMain.UnexpectedCase("")
            pintIItem = brd.ReadInt32
            .Clear()
            RedimItem(pintIItem)
            For pintIItem = 1 To pintIItem
                .mItem(pintIItem) = New clsItem
                Call .mItem(pintIItem).Load(brd, vintFileVersion)
                .mintNItem = pintIItem
            Next pintIItem
            .mCommons.mblnIsSorted = False
            .CheckFlush()
        End With
    End Sub

    ''' <summary>
    ''' Returns Nothing when empty. Otherwise it returns a new array of length ItemCount+1 that
    ''' holds the sorted items at 1-based positions with slot 0 empty; the items themselves are
    ''' shared, not copied.
    ''' </summary>
    Friend Function CopyOfItemArray() As clsItem()
        Dim pitmResult() As clsItem
        If Me.ItemCount = 0 Then Return Nothing
        Call Me.FlushAndSort()
        ReDim pitmResult(Me.ItemCount)
        Array.Copy(Me.mItem, 1, pitmResult, 1, Me.ItemCount)
        Return pitmResult
    End Function

#End Region

#Region " Helper for interaction with object using data.."

    ''' <summary>
    ''' Finds the sorted position of this exact object by reference, scanning linearly after
    ''' FlushAndSort. An equal but different item is not found, and -1 means absent.
    ''' </summary>
    Friend Function CurrentSortPos(ByVal vItem As clsItem) As Integer
        'returns the index of object if in array or -1 if not found
        Dim pintIItem As Integer
        Dim pintIFND As Integer = -1

        With Me
            .FlushAndSort()
            'linear searchi
            For pintIItem = 1 To .mintNItem
                If .mItem(pintIItem) Is vItem Then pintIFND = pintIItem : Exit For 'always exit for or binary search
            Next pintIItem
        End With
        Return pintIFND
    End Function

    ''' <summary>
    ''' Returns the sorted position of an item with an equal sort value, or -1; with twins, any one
    ''' of their positions may come back. FlushAndSort puts all items in the top array first, so
    ''' this single-level search covers the whole set.
    ''' </summary>
    Friend Function CurrentSortPos(ByVal vtypSortValue As clsSortType) As Integer
        'returns the index of object if in array or -1 if not found
        Dim pintICompare As Integer
        Dim pintIFrom As Integer
        Dim pintITo As Integer
        Dim pintIMiddle As Integer
        Dim pcmpSortType As IComparer(Of clsSortType)
        Dim pintICount As Integer = -1
        With Me
            'sorting is the major problem otherwise - exit check sorting
            .FlushAndSort()
            'find utem or position for new item
            pcmpSortType = .mCommons.mSortTypeComparer
            pintIFrom = 0
            pintITo = .mintNItem + 1
            Do Until pintIFrom + 1 >= pintITo 'stop here IFF iAt = iTo - 1 (device with remainders <> 0; binary subview)
                pintIMiddle = (pintIFrom + pintITo) \ 2 'device with remainders donate to From partition
                pintICompare = pcmpSortType.Compare(.mItem(pintIMiddle).SortValue, vtypSortValue)
                Select Case pintICompare
                    Case Is < 0
                        pintIFrom = pintIMiddle
                    Case Is > 0
                        pintITo = pintIMiddle
                    Case 0
                        Return pintIMiddle
                End Select
            Loop
        End With
        Return pintICount
    End Function

#End Region

#Region " Sort Comparer Classes for Collection members "

    ''' <summary>
    ''' Adapts the sort-value comparer to whole items, for clsSort and for the level merges in
    ''' FlushToParent.
    ''' </summary>
    Private Class clsCompareByItemSortValue
        Implements IComparer(Of clsItem)
        Private mComparer As IComparer(Of clsSortType)
        Friend Sub New(ByVal vComparer As IComparer(Of clsSortType))
            Me.mComparer = vComparer
        End Sub
        Public Function Compare(ByVal x As clsItem, ByVal y As clsItem) As Integer Implements System.Collections.Generic.IComparer(Of clsItem).Compare
            Return Me.mComparer.Compare(x.SortValue, y.SortValue)
        End Function
    End Class

#End Region

End Class
