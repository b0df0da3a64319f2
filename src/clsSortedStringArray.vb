' Keeps a set of strings in sorted order, with cheap inserts, lookups and saving to text or binary
' files. clsSortedArrayComparer hands out comparers, and clsSortedStringArray picks the binary or
' text string comparer and stores items 1-based in a chain of levels: the top level holds most
' items, and each child level holds a smaller sorted batch of recent inserts. New items go into
' the deepest level. When a level reaches its flush limit, its items are merged into its parent,
' and sorted reads, saves and sorting first merge every level into the top. All levels share one
' commons object holding the comparer and the sorted and unflushed flags.
Option Strict On
Option Explicit On

Imports System.IO

''' <summary>
''' Define classes for sorting arrays
''' </summary>
Friend Class clsSortedArrayComparer

    ''' <summary>
    ''' Each comparer here returns exactly -1, 0 or 1. The binary searches and the merge in
    ''' clsSortedStringArray match on those exact values, so any replacement comparer has to stay in
    ''' that range.
    ''' </summary>
    Private Class clsCompareByInt : Implements IComparer(Of Integer)
        Public Function Compare(ByVal x As Integer, ByVal y As Integer) As Integer Implements IComparer(Of Integer).Compare
            If x < y Then Return -1
            If x > y Then Return 1
            Return 0
        End Function
    End Class

    ''' <summary>
    ''' A NaN operand fails both tests, so it compares equal to every value.
    ''' </summary>
    Private Class clsCompareBySng : Implements IComparer(Of Single)
        Public Function Compare(ByVal x As Single, ByVal y As Single) As Integer Implements IComparer(Of Single).Compare
            If x < y Then Return -1
            If x > y Then Return 1
            Return 0
        End Function
    End Class

    ''' <summary>
    ''' As with Single, a NaN operand falls through both tests and yields 0.
    ''' </summary>
    Private Class clsCompareByDbl : Implements IComparer(Of Double)
        Public Function Compare(ByVal x As Double, ByVal y As Double) As Integer Implements IComparer(Of Double).Compare
            If x < y Then Return -1
            If x > y Then Return 1
            Return 0
        End Function
    End Class

    ''' <summary>
    ''' StrComp with vbBinaryCompare orders by character code, so "B" sorts before "a" and case
    ''' differences count.
    ''' </summary>
    Private Class clsCompareByStrBinary : Implements IComparer(Of String)
        Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements IComparer(Of String).Compare
            Return StrComp(x, y, vbBinaryCompare)
        End Function
    End Class

    ''' <summary>
    ''' vbTextCompare ignores case, so "Apple" and "apple" compare equal and are treated as the same
    ''' item by the array.
    ''' </summary>
    Private Class clsCompareByStrText : Implements IComparer(Of String)
        Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements IComparer(Of String).Compare
            Return StrComp(x, y, vbTextCompare)
        End Function
    End Class

    ''' <summary>
    ''' Every factory call returns a new comparer instance; the comparers keep no state, so
    ''' instances are interchangeable.
    ''' </summary>
    Friend Shared Function Int() As IComparer(Of Integer)
        Return New clsCompareByInt
    End Function

    Friend Shared Function Sng() As IComparer(Of Single)
        Return New clsCompareBySng
    End Function

    Friend Shared Function Dbl() As IComparer(Of Double)
        Return New clsCompareByDbl
    End Function

    Friend Shared Function StrBinary() As IComparer(Of String)
        Return New clsCompareByStrBinary
    End Function

    Friend Shared Function StrText() As IComparer(Of String)
        Return New clsCompareByStrText
    End Function

End Class


''' <summary>
''' Sorted string set split into levels linked through mssaParentItems and mssaChildItems. Each
''' level is sorted on its own, and lookups search level by level from the top down.
''' </summary>
Friend Class clsSortedStringArray

    ''' <summary>
    ''' Each child level's flush limit is its parent's limit divided by this factor. For example, a
    ''' top limit of 4096 gives a child limit of 256 and a grandchild limit of 16.
    ''' </summary>
    Private Const mintFLUSH_FAC As Integer = 16
    ''' <summary>
    ''' Growth factor for the item array when it runs out of room.
    ''' </summary>
    Private Const mdblREDIM_FAC As Double = 1.5

    ''' <summary>
    ''' Shared by every level of one chain, so a flag set by any level applies to the whole
    ''' structure.
    ''' </summary>
    Private mCommons As clsSortedStringArrayCommons
    Private mssaParentItems As clsSortedStringArray ' Nothing for top parent

    ''' <summary>
    ''' Slot 0 is unused, items sit in 1 to mintNItem, and mintMItem is the array's upper bound
    ''' (capacity).
    ''' </summary>
    Private mstrItem() As String
    Private mintNItem As Integer
    Private mintMItem As Integer
    ''' <summary>
    ''' When this level's own count reaches this value, CheckFlush either raises the limits (top
    ''' level) or merges the level into its parent.
    ''' </summary>
    Private mintFlushAt As Integer

    Private mssaChildItems As clsSortedStringArray ' Nothing if no child

    ''' <summary>
    ''' Initialize sorted string array
    ''' </summary>
    ''' <remarks>
    ''' Defines void string array with sorting method
    ''' </remarks>
    Friend Sub New(ByVal vcmpMethod As CompareMethod)
        ' The commons object is created with a reference to this top level, and the child levels
        ' built later receive the same instance.
        mCommons = New clsSortedStringArrayCommons(Me)
        Select Case vcmpMethod
            Case vbBinaryCompare
                Comparer = clsSortedArrayComparer.StrBinary
            Case vbTextCompare
                Comparer = clsSortedArrayComparer.StrText
            Case Else
                Call UnexpectedCase("")
        End Select

        mssaParentItems = Nothing
        ' Starts at 16 and is raised by RefreshFlushLimits once the top level fills up.
        mintFlushAt = mintFLUSH_FAC

        mssaChildItems = Nothing
    End Sub

    ''' <summary>
    ''' Child-level constructor: it shares the parent's commons, and its item array stays Nothing
    ''' until the first InsertItem or RedimItem creates it through ReDim Preserve.
    ''' </summary>
    Private Sub New(ByVal vCommons As clsSortedStringArrayCommons, ByVal vParentItems As clsSortedStringArray)
        mCommons = vCommons
        mssaParentItems = vParentItems

        mintFlushAt = mintFLUSH_FAC

        mssaChildItems = Nothing
    End Sub

    Friend Property Comparer() As IComparer(Of String)
        Get
            Return mCommons.mComparer
        End Get
        Set(ByVal value As System.Collections.Generic.IComparer(Of String))
            mCommons.mComparer = value
            ' A new comparer invalidates the existing order, so the next Add, search or sorted
            ' read re-sorts first.
            If ItemCount > 0 Then mCommons.mblnIsSorted = False
        End Set
    End Property

    ''' <summary>
    ''' Clear sorted (sub)array
    ''' </summary>
    ''' <remarks>
    ''' Reduce element count to zero in the array
    ''' </remarks>
    Private Sub Clear()
        ' Releases the string references so they can be collected, but keeps the array capacity
        ' for reuse.
        If mintNItem > 0 Then
            For mj As Integer = 1 To mintNItem
                mstrItem(mj) = Nothing
            Next mj
            mintNItem = 0
        End If

        ' Dispose of the child clears it, which in turn disposes its own child, so the whole chain
        ' below is emptied.
        If mssaChildItems IsNot Nothing Then
            Call mssaChildItems.Dispose()
            mssaChildItems = Nothing
        End If
        mintFlushAt = mintFLUSH_FAC

        ' These flags live in the shared commons, so they are reset for every level, not just this
        ' one.
        mCommons.mblnHasUnflushedItems = False
        mCommons.mblnIsSorted = True
    End Sub

    Friend Sub Dispose()
        Call Clear()
        mstrItem = Nothing
        mssaChildItems = Nothing
        mssaParentItems = Nothing
    End Sub

    ''' <summary>
    ''' Sums this level and all levels below it recursively.
    ''' </summary>
    Friend ReadOnly Property ItemCount() As Integer
        Get
            If mssaChildItems Is Nothing Then
                Return mintNItem
            Else
                Return mintNItem + mssaChildItems.ItemCount
            End If
        End Get
    End Property

    Private ReadOnly Property IsTopParentItems() As Boolean
        Get
            Return (mssaParentItems Is Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Get item string in sorted order
    ''' </summary>
    ''' <remarks>
    ''' 1-based index
    ''' </remarks>
    Friend Function ItemAtPosSorted(ByVal vintIItem As Integer) As String
        ' After FlushAndSort on the top level, every item sits in this level, so the child branch
        ' below is not expected.
        FlushAndSort()

        If vintIItem < 1 Then Return Nothing

        If vintIItem <= mintNItem Then
            Return mstrItem(vintIItem)
        ElseIf mssaChildItems IsNot Nothing Then
            Call UnexpectedCase("")
            Return mssaChildItems.ItemAtPosSorted(vintIItem - mintNItem)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Get item string in array order
    ''' </summary>
    ''' <remarks>
    ''' 1-based index
    ''' </remarks>
    Friend Function ItemAtPosUnsorted(ByVal vintIItem As Integer) As String
        ' Positions run through this level first and then down the chain without sorting or
        ' flushing. For example, with 3 items here and 2 in the child, position 5 returns the
        ' child's second item.
        If vintIItem < 1 Then Return Nothing

        If vintIItem <= mintNItem Then
            Return mstrItem(vintIItem)
        ElseIf mssaChildItems IsNot Nothing Then
            Return mssaChildItems.ItemAtPosUnsorted(vintIItem - mintNItem)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Add items of another sorted array to this one
    ''' </summary>
    ''' <remarks>
    ''' Items in other array may be identical to items in this array
    ''' </remarks>
    Friend Sub Add(ByVal vssaSource As clsSortedStringArray)
        ' Chooses bulk append and re-sort when the source is large compared with this set. For
        ' example, with 100 items the threshold is 2 * 10 = 20, so adding 21 or more items goes
        ' the bulk way.
        If ItemCount = 0 OrElse vssaSource.ItemCount > (2 * CInt(Math.Sqrt(ItemCount))) Then
            'if added item are many: put items quick and sort finally
            Call BuildAddUnsorted(vssaSource)
            ' Sorts and removes twins without shrinking the array, leaving room for later
            ' inserts.
            Call BuildFinish(True, False)
        Else
            'if added items are few: insert items one by one to sorted array
            Do
                ' Walks every level of the source chain, and each item is skipped when already
                ' present.
                If vssaSource.mintNItem > 0 Then
                    For mj As Integer = 1 To vssaSource.mintNItem
                        Call Add(vssaSource.mstrItem(mj), False)
                    Next mj
                End If
                vssaSource = vssaSource.mssaChildItems
            Loop Until vssaSource Is Nothing
        End If
    End Sub

    ''' <summary>
    ''' Add new item in sorted array
    ''' </summary>
    ''' <remarks>
    ''' Preserve sorted sequence
    ''' Optionally add item again if item already exists
    ''' </remarks>
    Friend Function Add(ByVal vstrNewItem As String, Optional ByVal vblnEvenIfExists As Boolean = False) As Boolean
        Dim mi As Integer
        Dim mimax As Integer
        Dim milow As Integer
        Dim micompp As IComparer(Of String)
        Dim mcomp As Integer '-1/0/1

        ' The binary search below needs every level sorted.
        If Not mCommons.mblnIsSorted Then
            'not expected (comfort action)
            Call UnexpectedCase("")
            Call Sort()
        End If

        ' With duplicates allowed and a child present, the search here is skipped and the item
        ' goes straight into the deepest level.
        If vblnEvenIfExists AndAlso mssaChildItems IsNot Nothing Then
            Return mssaChildItems.Add(vstrNewItem, vblnEvenIfExists)
        End If

        micompp = mCommons.mComparer
        ' Indexes 0 and mintNItem + 1 act as sentinels: items at or below milow compare smaller
        ' and items at or above mimax compare larger. When the loop ends, mimax is the insert
        ' position. For example, with items b and d, inserting c moves milow to 1 and then mimax
        ' to 2, so c goes in at 2.
        milow = 0 : mimax = mintNItem + 1
        Do While milow + 1 < mimax
            mi = (milow + mimax) \ 2
            ' Only -1, 0 and 1 are handled by the Select Case.
            mcomp = micompp.Compare(mstrItem(mi), vstrNewItem)
            Select Case mcomp
                Case -1 : milow = mi
                Case 1 : mimax = mi
                Case 0
                    If vblnEvenIfExists Then
                        ' Places the duplicate directly after the equal item, at mi + 1.
                        milow = mi : mimax = mi + 1
                        Exit Do
                    Else
                        Return False
                    End If
            End Select
        Loop

        ' Not found at this level, so the search continues below. Inserts therefore land in the
        ' deepest level, and upper levels only grow through merges.
        If mssaChildItems IsNot Nothing Then
            Return mssaChildItems.Add(vstrNewItem, vblnEvenIfExists)
        End If

        Call InsertItem(vstrNewItem, mimax)
        Return True
    End Function

    ''' <summary>
    ''' Returns the stored string, not the search value. For example, with text compare, a stored
    ''' "Apple" is returned for "apple". With creation requested and no match on any level, the
    ''' search value is inserted into the deepest level and returned.
    ''' </summary>
    Friend Function ItemOfSortValue(ByVal vstrSortValue As String, Optional ByVal vblnCreateIfNotExists As Boolean = False) As String
        Dim mi As Integer
        Dim mimax As Integer
        Dim milow As Integer
        Dim micompp As IComparer(Of String)
        Dim mcomp As Integer '-1/0/1

        If Not mCommons.mblnIsSorted Then
            'not expected (comfort action)
            Call UnexpectedCase("")
            Call Sort()
        End If

        micompp = mCommons.mComparer
        milow = 0 : mimax = mintNItem + 1
        Do While milow + 1 < mimax
            mi = (milow + mimax) \ 2
            mcomp = micompp.Compare(mstrItem(mi), vstrSortValue)
            Select Case mcomp
                Case -1 : milow = mi
                Case 1 : mimax = mi
                Case 0
                    Return mstrItem(mi)
            End Select
        Loop

        ' Each level is searched with its own binary search before moving down the chain.
        If mssaChildItems IsNot Nothing Then
            Return mssaChildItems.ItemOfSortValue(vstrSortValue, vblnCreateIfNotExists)
        End If

        If vblnCreateIfNotExists = False Then Return Nothing
        Call InsertItem(vstrSortValue, mimax)
        Return vstrSortValue
    End Function

    ''' <summary>
    ''' Insert a new item at a given position in sorted sequence
    ''' </summary>
    ''' <remarks>
    ''' No in-/decrement for total item count
    ''' </remarks>
    Private Sub InsertItem(ByVal vNewItem As String, ByVal vintInsertAt As Integer)
        ' Grows to 1.5 times the needed count, rounded by CInt to the nearest even number on
        ' halves. For example, a first insert gives capacity 2, and inserting a third item gives
        ' CInt(4.5) = 4.
        If (mintNItem + 1) > mintMItem Then
            mintMItem = CInt((mintNItem + 1) * mdblREDIM_FAC)
            ReDim Preserve mstrItem(mintMItem)
        End If

        ' Shifts items from the end down to the insert position up by one slot, working backwards
        ' so no item is overwritten.
        If vintInsertAt <= mintNItem Then
            For mj As Integer = mintNItem To vintInsertAt Step -1
                mstrItem(mj + 1) = mstrItem(mj)
            Next mj
        End If
        mstrItem(vintInsertAt) = vNewItem
        mintNItem += 1

        ' An item in a child level is not yet in the top level, which FlushAndSort checks through
        ' this shared flag.
        If Not IsTopParentItems Then mCommons.mblnHasUnflushedItems = True
        ' May merge this level into its parent straight away if it has reached its limit.
        Call CheckFlush()
    End Sub

    Friend Function HasItem(ByVal vstrSortValue As String) As Boolean
        Return (ItemOfSortValue(vstrSortValue, False) IsNot Nothing)
    End Function

    ''' <summary>
    ''' Remove item from sorted array
    ''' </summary>
    Friend Function RemoveItem(ByVal vstrSortValue As String) As Boolean
        ' Removes one matching item from the first level, top down, that holds it. With
        ' duplicates, only one copy is removed per call.
        Dim mi As Integer
        Dim mimax As Integer
        Dim milow As Integer
        Dim micompp As IComparer(Of String)
        Dim mcomp As Integer '-1/0/1

        If Not mCommons.mblnIsSorted Then
            'not expected (comfort action)
            Call UnexpectedCase("")
            Call Sort()
        End If

        micompp = mCommons.mComparer
        milow = 0 : mimax = mintNItem + 1
        Do While milow + 1 < mimax
            mi = (milow + mimax) \ 2
            mcomp = micompp.Compare(mstrItem(mi), vstrSortValue)
            Select Case mcomp
                Case -1 : milow = mi
                Case 1 : mimax = mi
                Case 0
                    ' Closes the gap by moving later items down one slot.
                    For mj As Integer = mi To mintNItem - 1
                        mstrItem(mj) = mstrItem(mj + 1)
                    Next mj
                    mintNItem -= 1
                    Return True
            End Select
        Loop

        If mssaChildItems Is Nothing Then
            Return False
        Else
            Return mssaChildItems.RemoveItem(vstrSortValue)
        End If
    End Function

    ''' <summary>
    ''' Only ever grows the array and never shrinks it.
    ''' </summary>
    Private Sub RedimItem(ByVal vintNewDim As Integer)
        If vintNewDim > mintMItem Then
            mintMItem = vintNewDim
            ReDim Preserve mstrItem(mintMItem)
        End If
    End Sub

    ''' <summary>
    ''' Build the array with a new item (for unsorted array)
    ''' </summary>
    ''' <remarks>
    ''' Items need to be added in complete (no childs)
    ''' </remarks>
    Friend Sub BuildAddUnsorted(ByVal vstrItem As String)
        ' Appends without any order or duplicate check. The cleared sorted flag makes the next
        ' search or BuildFinish sort the array.
        mintNItem += 1
        If mintNItem > mintMItem Then
            mintMItem = CInt(mintNItem * mdblREDIM_FAC)
            ReDim Preserve mstrItem(mintMItem)
        End If
        mstrItem(mintNItem) = vstrItem

        mCommons.mblnIsSorted = False
    End Sub

    ''' <summary>
    ''' Copies the items of every level of the source chain into this level only, growing the
    ''' capacity once per source level.
    ''' </summary>
    Friend Sub BuildAddUnsorted(ByVal vssaArraySource As clsSortedStringArray)
        Dim mintCount As Integer

        Do
            If vssaArraySource.mintNItem > 0 Then
                mintCount = mintNItem + vssaArraySource.mintNItem
                If mintCount > mintMItem Then
                    mintMItem = CInt(mintCount * mdblREDIM_FAC)
                    ReDim Preserve mstrItem(mintMItem)
                End If
                For mj As Integer = 1 To vssaArraySource.mintNItem
                    mintNItem += 1
                    mstrItem(mintNItem) = vssaArraySource.mstrItem(mj)
                Next mj
            End If
            vssaArraySource = vssaArraySource.mssaChildItems
        Loop Until vssaArraySource Is Nothing

        mCommons.mblnIsSorted = False
    End Sub

    ''' <summary>
    ''' Sorts after bulk building, optionally drops duplicates and trims spare capacity. Pass
    ''' vblnMinimizeArray False when more inserts are expected.
    ''' </summary>
    Friend Sub BuildFinish(ByVal vblnRemoveTwins As Boolean, Optional ByVal vblnMinimizeArray As Boolean = True)
        Dim mstrPrev As String
        Dim mstrNext As String
        Dim micomp As IComparer(Of String)
        Dim mnCopy As Integer

        Call Sort()

        If vblnRemoveTwins Then
            mstrPrev = Nothing
            micomp = mCommons.mComparer
            mnCopy = 0
            ' Keeps the first item of each run of comparer-equal neighbours by compacting in
            ' place. For example, a, a, b, b, c becomes a, b, c with mintNItem 3.
            For mj As Integer = 1 To mintNItem
                mstrNext = mstrItem(mj)
                If mnCopy = 0 OrElse micomp.Compare(mstrNext, mstrPrev) _
                    <> 0 Then
                    mnCopy += 1
                    mstrItem(mnCopy) = mstrNext
                    mstrPrev = mstrNext
                End If
            Next mj
            mintNItem = mnCopy
        End If

        If vblnMinimizeArray Then
            If mintMItem > mintNItem Then
                mintMItem = mintNItem
                ReDim Preserve mstrItem(mintMItem)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sort a completed array (not an expensive action)
    ''' </summary>
    ''' <remarks>
    ''' Items need to be added in complete (no childs)
    ''' </remarks>
    Private Sub Sort()
        ' Merges all child levels up first so the sort covers every item; afterwards the child
        ' levels are empty.
        Call FlushAll()

        Call clsSort(Of String).Sort(mstrItem, 1, mintNItem, mCommons.mComparer, Nothing, 0, 100)

        mCommons.mblnIsSorted = True
    End Sub

    Friend Function Contains(ByVal vstrSortValue As String) As Boolean
        Return (ItemOfSortValue(vstrSortValue, False) IsNot Nothing)
    End Function

    ''' <summary>
    ''' Set new limits to flush items to parent strings
    ''' </summary>
    ''' <remarks>
    ''' Automatically flush, if items exceed limit
    ''' </remarks>
    Private Sub CheckFlush()
        ' Compares this level's own count, not the total including children.
        If mintNItem < mintFlushAt Then Exit Sub

        If IsTopParentItems Then
            Call RefreshFlushLimits()
        Else
            Call FlushToParent(False)
        End If
    End Sub

    ''' <summary>
    ''' The top level multiplies its limit by 16 until it exceeds the total count. For example, 16
    ''' items move the limit to 256, and 300 items move it to 4096. Each child then takes its
    ''' parent's limit divided by 16.
    ''' </summary>
    Private Sub RefreshFlushLimits()
        If IsTopParentItems Then
            Do While mintFlushAt <= ItemCount
                mintFlushAt = mintFlushAt * mintFLUSH_FAC
            Loop
        Else
            mintFlushAt = mssaParentItems.mintFlushAt \ mintFLUSH_FAC
        End If

        If mssaChildItems IsNot Nothing Then
            Call mssaChildItems.RefreshFlushLimits()
        ElseIf mintFlushAt > mintFLUSH_FAC Then
            mssaChildItems = New clsSortedStringArray(mCommons, Me)
            Call mssaChildItems.RefreshFlushLimits()
        End If
    End Sub

    ''' <summary>
    ''' Flush all items to the top parent array
    ''' </summary>
    ''' <remarks>
    ''' So sort order will be repaired
    ''' </remarks>
    Private Sub FlushAll()
        Dim mssaDeepestChild As clsSortedStringArray

        ' Walks to the deepest level. The cascading flush then runs up through every parent to the
        ' top, even when called on a child.
        mssaDeepestChild = Me
        Do While mssaDeepestChild.mssaChildItems IsNot Nothing
            mssaDeepestChild = mssaDeepestChild.mssaChildItems
        Loop
        Call mssaDeepestChild.FlushToParent(True)

        mCommons.mblnHasUnflushedItems = False
    End Sub

    ''' <summary>
    ''' Flush a childs strings to the parent string
    ''' </summary>
    ''' <remarks>
    ''' Set new flush limits after flush
    ''' </remarks>
    Private Sub FlushToParent(ByVal vblnForceCascade As Boolean)
        ' Merges this sorted level into its sorted parent in place, filling the parent array from
        ' the back so no parent item is overwritten before it is moved.
        Dim micomp As IComparer(Of String)
        Dim mii As Integer
        Dim mic As Integer
        Dim mij As Integer

        If mssaParentItems Is Nothing Then
            Exit Sub
        End If

        If mintNItem > 0 Then
            micomp = mCommons.mComparer

            ' Makes room for both counts before merging.
            Call mssaParentItems.RedimItem(mssaParentItems.mintNItem + mintNItem)

            mii = mssaParentItems.mintNItem
            mic = mintNItem
            ' Worked example: with parent a, c, e and child b, d, the slots 5 down to 1 receive e,
            ' d, c, b, then a (already in place), giving a, b, c, d, e.
            For mij = mssaParentItems.mintNItem + mintNItem To 1 Step -1
                If mic = 0 Then
                    mssaParentItems.mstrItem(mij) = mssaParentItems.mstrItem(mii)
                    mii -= 1
                ElseIf mii = 0 Then
                    mssaParentItems.mstrItem(mij) = mstrItem(mic)
                    mstrItem(mic) = Nothing
                    mic -= 1
                ElseIf micomp.Compare(mssaParentItems.mstrItem(mii), mstrItem(mic)) = 1 Then
                    mssaParentItems.mstrItem(mij) = mssaParentItems.mstrItem(mii)
                    mii -= 1
                Else
                    mssaParentItems.mstrItem(mij) = mstrItem(mic)
                    mstrItem(mic) = Nothing
                    mic -= 1
                End If
            Next mij
            mssaParentItems.mintNItem += mintNItem

            ' Child slots were set to Nothing during the merge, so the level is now empty.
            mintNItem = 0
        End If

        ' A forced cascade merges every level upward. Otherwise the parent only flushes if it has
        ' now reached its own limit.
        If vblnForceCascade Then
            Call mssaParentItems.FlushToParent(vblnForceCascade)
        Else
            Call mssaParentItems.CheckFlush()
        End If
    End Sub

    ''' <summary>
    ''' Lists only this level's items, which after FlushAndSort is every item only when called on
    ''' the top level.
    ''' </summary>
    Friend Sub ToCbo(ByVal vcbo As ComboBox, Optional ByVal vblnClearCboItems As Boolean = True)
        Call FlushAndSort()

        If vblnClearCboItems Then vcbo.Items.Clear()
        For mj As Integer = 1 To mintNItem
            vcbo.Items.Add(mstrItem(mj))
        Next mj
    End Sub

    Friend Sub ToLst(ByVal vlst As ListBox, Optional ByVal vblnClearLstItems As Boolean = True)
        Call FlushAndSort()

        If vblnClearLstItems Then vlst.Items.Clear()
        For mj As Integer = 1 To mintNItem
            vlst.Items.Add(mstrItem(mj))
        Next mj
    End Sub

    ''' <summary>
    ''' Set sorted items of array into a single string for display
    ''' </summary>
    Friend Function ToText(ByVal vstrDelimiter As String, ByVal vblnDelimiterAfterLastItem As Boolean) As String
        ' For example, items a and b with delimiter ";" give "a;b", or "a;b;" when
        ' vblnDelimiterAfterLastItem is True.
        Dim msb As New Text.StringBuilder
        Dim mi As Integer

        Call FlushAndSort()

        For mi = 1 To mintNItem
            msb.Append(mstrItem(mi))
            If mi < mintNItem Or vblnDelimiterAfterLastItem Then
                msb.Append(vstrDelimiter)
            End If
        Next mi

        Return msb.ToString
    End Function

    ''' <summary>
    ''' Sort already includes the flush, so the flush is only run when the order is intact but child
    ''' levels still hold items.
    ''' </summary>
    Private Sub FlushAndSort()
        If Not mCommons.mblnIsSorted Then
            Call Sort()
            'rather no flush needed, especially with change log
        ElseIf mCommons.mblnHasUnflushedItems Then
            Call FlushAll()
        End If
    End Sub

    ''' <summary>
    ''' Save sorted string array to file
    ''' </summary>
    ''' <remarks>
    ''' Returns 0 after successful saving
    ''' </remarks>
    Friend Function SaveStream(ByVal vstrPathFile As String) As Integer
        ' Returns -1 for an empty path or a failed write, and 0 otherwise. Writing goes to the
        ' path given by clsSecureSave, and exceptions are passed to it. FinishAndDispose runs only
        ' after the Finally block has closed the streams.
        Dim mfs As FileStream = Nothing
        Dim mssv As clsSecureSave
        Dim mswr As StreamWriter = Nothing

        SaveStream = -1
        If String.IsNullOrEmpty(vstrPathFile) Then Exit Function
        mssv = New clsSecureSave(vstrPathFile)

        Try
            mfs = New FileStream(mssv.SavePathFile, FileMode.Create, FileAccess.Write, FileShare.None)
            mswr = New StreamWriter(mfs, gencIO)
            ' Two header lines are written before the items; LoadStream reads them back in the
            ' same order.
            Call mswr.WriteLine(DataStr(40048))
            Call mswr.WriteLine(DataStr(40050))
            Call Save(mswr)
            SaveStream = 0
        Catch mex As Exception
            Call mssv.Exception(mex)
        Finally
            Call SecureClose(mswr, mfs)
        End Try

        Call mssv.FinishAndDispose(False)
    End Function

    ''' <summary>
    ''' Load string array from text file stream
    ''' </summary>
    ''' <remarks>
    ''' Returns 0 after successful loading
    ''' </remarks>
    Friend Function LoadStream(ByVal vstrPathFile As String) As Integer
        ' Returns -1 on any failure. A first header value above 40050 is rejected through
        ' VersionError and leaves the set cleared. The second header value is passed on to Load.
        Dim mfs As FileStream
        Dim mrd As StreamReader
        Dim mintFileCalcedVersion As Integer
        Dim mintFileVersionCalced As Integer

        ' Loading fills the top level only.
        If Not IsTopParentItems() Then Call UnexpectedCase("")

        LoadStream = -1
        mfs = Nothing : mrd = Nothing
        Try
            mfs = New FileStream(vstrPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
            mrd = New StreamReader(mfs, gencIO)
            mintFileCalcedVersion = DataInt(mrd.ReadLine, 0)
            mintFileVersionCalced = DataInt(mrd.ReadLine, 0)
            If mintFileCalcedVersion > 40050 Then
                Call VersionError(vstrPathFile, mintFileCalcedVersion)
                Call Clear()
                Exit Function
            End If
            Call Load(mrd, mintFileVersionCalced)
            LoadStream = 0

        Catch mex As Exception
            ' Exceptions are reported here rather than rethrown, so the caller only sees the -1
            ' result.
            Call ErrorMsg(genuErrorLevel.High, mex, vstrPathFile, "")
        Finally
            Call SecureClose(mrd, mfs)
        End Try

    End Function

    ''' <summary>
    ''' Save string array to stream writer
    ''' </summary>
    ''' <remarks>
    ''' Items are separately saved, not as a complete array
    ''' </remarks>
    Friend Sub Save(ByVal swr As StreamWriter)
        ' Writes a count line followed by one line per item encoded by IOText, which Load reverses
        ' with IOTextRestore.
        If Not IsTopParentItems() Then Call UnexpectedCase("")

        FlushAndSort()
        Call swr.WriteLine(DataStr(mintNItem))
        For mi As Integer = 1 To mintNItem
            Call swr.WriteLine(IOText(mstrItem(mi)))
        Next mi
    End Sub

    ''' <summary>
    ''' Load string array from stream reader
    ''' </summary>
    ''' <remarks>
    ''' Items are separately loaded, not as a complete array
    ''' </remarks>
    Friend Sub Load(ByVal srd As StreamReader, ByVal vintFileVersion As Integer)
        ' This local shadows the field, which is why the loop writes Me.mintNItem explicitly.
        Dim mintNItem As Integer

        If Not IsTopParentItems() Then Call UnexpectedCase("")

        mintNItem = DataInt(srd.ReadLine, 0)

        Call Clear()
        Call RedimItem(mintNItem)
        For mij As Integer = 1 To mintNItem
            mstrItem(mij) = IOTextRestore(srd.ReadLine)
            ' The count follows each read, so if a read fails the field covers only the slots
            ' already filled.
            Me.mintNItem = mij
        Next mij

        ' Loaded items stay unsorted until the next search or sorted read. CheckFlush on the top
        ' level raises the flush limit above the count and builds the child chain. For example,
        ' 100 items set the top limit to 256 and add a child with limit 16.
        mCommons.mblnIsSorted = False
        Call CheckFlush()
    End Sub

    ''' <summary>
    ''' Save sorted string array to file
    ''' </summary>
    ''' <remarks>
    ''' Returns 0 after successful save
    ''' </remarks>
    Friend Function SaveBinary(ByVal vstrPathFile As String) As Integer
        ' Same flow and return values as SaveStream, but the headers and items are written as
        ' binary values.
        Dim mfs As FileStream = Nothing
        Dim mbwr As BinaryWriter = Nothing
        Dim mssv As clsSecureSave

        SaveBinary = -1
        If String.IsNullOrEmpty(vstrPathFile) Then Exit Function
        mssv = New clsSecureSave(vstrPathFile)

        Try
            mfs = New FileStream(mssv.SavePathFile, FileMode.Create, FileAccess.Write, FileShare.None)
            mbwr = New BinaryWriter(mfs)
            ' The header values are written as Int32 values, which LoadBinary reads back with
            ' ReadInt32.
            Call mbwr.Write(40048)
            Call mbwr.Write(40050)
            Call Save(mbwr)
            SaveBinary = 0
        Catch mex As Exception
            Call mssv.Exception(mex)
        Finally
            Call SecureClose(mbwr, mfs)
        End Try

        Call mssv.FinishAndDispose(False)
    End Function

    ''' <summary>
    ''' Load binary string array from file stream
    ''' </summary>
    ''' <remarks>
    ''' Returns 0 after successful loading
    ''' </remarks>
    Friend Function LoadBinary(ByVal vstrPathFile As String) As Integer
        ' Mirrors LoadStream: the same header check, -1 on failure and 0 after loading.
        Dim mfs As FileStream
        Dim mbrd As BinaryReader
        Dim mintFileCalcedVersion As Integer
        Dim mintFileVersionCalced As Integer

        If Not IsTopParentItems() Then Call UnexpectedCase("")

        LoadBinary = -1
        mfs = Nothing : mbrd = Nothing
        Try
            mfs = New FileStream(vstrPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
            mbrd = New BinaryReader(mfs)
            mintFileCalcedVersion = mbrd.ReadInt32
            mintFileVersionCalced = mbrd.ReadInt32
            If mintFileCalcedVersion > 40050 Then
                Call VersionError(vstrPathFile, mintFileCalcedVersion)
                Call Clear()
                Exit Function
            End If
            Call Load(mbrd, mintFileVersionCalced)
            LoadBinary = 0
        Catch mex As Exception
            Call ErrorMsg(genuErrorLevel.High, mex, vstrPathFile, "")
        Finally
            Call SecureClose(mbrd, mfs)
        End Try

    End Function

    ''' <summary>
    ''' Save string array to binary writer
    ''' </summary>
    ''' <remarks>
    ''' Items are separately saved, not as a complete array
    ''' </remarks>
    Friend Sub Save(ByVal bwr As BinaryWriter)
        If Not IsTopParentItems() Then Call UnexpectedCase("")

        FlushAndSort()
        ' BinaryWriter.Write(String) stores each string with a length prefix, which
        ' BinaryReader.ReadString in Load reads back.
        Call bwr.Write(mintNItem)
        For mi As Integer = 1 To mintNItem
            Call bwr.Write(mstrItem(mi))
        Next mi
    End Sub

    ''' <summary>
    ''' Load string array from binary reader
    ''' </summary>
    ''' <remarks>
    ''' Items are separately loaded, not as a complete array
    ''' </remarks>
    Friend Sub Load(ByVal brd As BinaryReader, ByVal vintFileVersion As Integer)
        Dim mintNItem As Integer

        If Not IsTopParentItems() Then Call UnexpectedCase("")

        ' The count comes first, followed by that many strings.
        mintNItem = brd.ReadInt32

        Call Clear()
        Call RedimItem(mintNItem)
        For mij As Integer = 1 To mintNItem
            mstrItem(mij) = brd.ReadString
            Me.mintNItem = mij
        Next mij

        mCommons.mblnIsSorted = False
        Call CheckFlush()
    End Sub

    ''' <summary>
    ''' Save sorted string array to a strings-only file
    ''' </summary>
    ''' <param name="vstrDestPF">Destination path file</param>
    Friend Sub SaveStringsOnlyFile(ByVal vstrDestPF As String)
        ' Writes the items raw, one per line, with no header, count or IOText encoding. There is
        ' no Try block, so exceptions reach the caller.
        Dim mfs As FileStream
        Dim mswr As StreamWriter

        Call FlushAndSort()

        mfs = New FileStream(vstrDestPF, FileMode.Create, FileAccess.Write, FileShare.None)
        mswr = New StreamWriter(mfs, gencIO)
        For mi As Integer = 1 To mintNItem
            Call mswr.WriteLine(mstrItem(mi))
        Next mi
        Call SecureClose(mswr, mfs)

    End Sub

    ''' <summary>
    ''' Load a strings-only file into sorted string array
    ''' </summary>
    ''' <param name="vstrDestPF">Destination path file</param>
    Friend Sub LoadStringsOnlyFile(ByVal vstrDestPF As String)
        Dim mfs As FileStream
        Dim mrd As StreamReader

        ' A missing file leaves the set unchanged.
        If FileExists(vstrDestPF) = False Then Exit Sub

        'preserve the original contents, if file exists
        mfs = New FileStream(vstrDestPF, FileMode.Open, FileAccess.Read, FileShare.Read)
        mrd = New StreamReader(mfs, gencIO)
        Do Until mrd.EndOfStream
            ' Each line goes through Add without duplicates, so existing items stay and repeated
            ' lines are dropped.
            Call Add(mrd.ReadLine, False)
        Loop
        Call SecureClose(mrd, mfs)

    End Sub

    ''' <summary>
    ''' Returns first match of item to words of largest length
    ''' </summary>
    ''' <remarks>
    ''' Beginning with 1st pos (largest length) of word
    ''' </remarks>
    Friend Function MaxMatchPrefixLen(ByVal vstrItem As String, ByVal vblnWholeWord As Boolean,
                                      ByVal vblnIgnoreSepsAtBeginning As Boolean,
                                      ByVal vblnRecursive As Boolean,
                                      Optional ByVal vblnCountBracketMinus As Boolean = False,
                                      Optional ByVal vstbFoundText As System.Text.StringBuilder = Nothing,
                                      Optional ByRef rintFirstPos As Integer = 0) As Integer

        ' Returns how many leading characters of vstrItem are covered by the longest item of this
        ' set found at its start, counting any skipped leading separators. With vblnRecursive, the
        ' remainder after each hit is matched again and the lengths are summed. Matched texts are
        ' appended to vstbFoundText back to back, and rintFirstPos receives the 1-based start of
        ' the first match.
        Dim mintISepEnd As Integer
        Dim mintIParentheEnd As Integer
        Dim mintI As Integer
        Dim mintHit As Integer
        Dim mblnLastCharIsSep As Boolean
        Dim mblnCharIsSep As Boolean

        ' Return Nothing from an Integer function yields 0.
        If String.IsNullOrEmpty(vstrItem) Then Return Nothing

        'reduce maximum count at position 0, by skipping beginning separators
        mintISepEnd = 0
        If vblnIgnoreSepsAtBeginning Then
            Do While mintISepEnd < vstrItem.Length
                If Not MaxMatchLenCharIsSep(vstrItem.Chars(mintISepEnd)) Then
                    Exit Do
                Else
                    mintISepEnd += 1
                End If
            Loop
            ' An item made only of separators counts as fully matched.
            If mintISepEnd = vstrItem.Length Then
                rintFirstPos = mintISepEnd + 1
                Return vstrItem.Length
            End If
        End If
        ' 1-based position of the first character after the skipped separators.
        rintFirstPos = mintISepEnd + 1

        'optionally: accept minus sign and numerical power behind a character in braces
        If vblnCountBracketMinus Then
            ' A "(-" at the match start is taken up to the next ")" as a match of its own, without
            ' looking it up in the set.
            If StrContainsAt(vstrItem, mintISepEnd + 1, "(-", True, 0) Then
                mintIParentheEnd = InStr(mintISepEnd + 1, vstrItem, ")")
                If mintIParentheEnd > 0 Then
                    If vstbFoundText IsNot Nothing Then vstbFoundText.Append(Mid(vstrItem, mintISepEnd + 1, (mintIParentheEnd - mintISepEnd)))
                    If vblnRecursive And mintIParentheEnd < vstrItem.Length Then
                        ' The recursive call gets only the remainder and does not pass
                        ' rintFirstPos, so that value always refers to the first match.
                        Return mintIParentheEnd + MaxMatchPrefixLen(Mid(vstrItem, mintIParentheEnd + 1), vblnWholeWord, True, True,
                                                              vblnCountBracketMinus, vstbFoundText)
                    Else
                        Return mintIParentheEnd
                    End If
                End If
            End If
        End If
        'search match of remaining vstrItem with largest number of matched chars
        mintHit = 0
        If vblnWholeWord Then

            ' Scans from the end backwards. mblnLastCharIsSep describes the character to the
            ' right, and the string end counts as a separator, so a candidate is tested only where
            ' a word ends.
            mblnLastCharIsSep = True
            For mintI = vstrItem.Length - 1 To mintISepEnd Step -1
                mblnCharIsSep = MaxMatchLenCharIsSep(vstrItem.Chars(mintI))
                If mblnLastCharIsSep And Not mblnCharIsSep Then
                    ' Contains runs a binary search per level. Since the scan goes from the
                    ' longest candidate to the shortest, the first hit is the longest.
                    If Contains(Mid(vstrItem, mintISepEnd + 1, mintI - mintISepEnd + 1)) Then
                        If vstbFoundText IsNot Nothing Then vstbFoundText.Append(Mid(vstrItem, mintISepEnd + 1, mintI - mintISepEnd + 1))
                        ' Index plus one gives the count of characters from the string start
                        ' through the matched word end.
                        mintHit = mintI + 1
                        Exit For
                    End If
                End If
                mblnLastCharIsSep = mblnCharIsSep
            Next mintI
        Else
            For mintI = vstrItem.Length - 1 To mintISepEnd Step -1
                If Contains(Mid(vstrItem, mintISepEnd + 1, mintI - mintISepEnd + 1)) Then
                    If vstbFoundText IsNot Nothing Then vstbFoundText.Append(Mid(vstrItem, mintISepEnd + 1, mintI - mintISepEnd + 1))
                    mintHit = mintI + 1
                    Exit For
                End If
            Next mintI
        End If

        ' Worked example: for "new york city" with items "new york" and "city" and whole words,
        ' the first hit is 8. The remainder " city" skips one separator and matches 4 more, giving
        ' 13.
        If vblnRecursive And mintHit > 0 And mintHit < vstrItem.Length Then
            Return mintHit + MaxMatchPrefixLen(Mid(vstrItem, mintHit + 1), vblnWholeWord, True, True,
                                               vblnCountBracketMinus, vstbFoundText)
        Else
            Return mintHit
        End If
    End Function

    ''' <summary>
    ''' Returns first match of item to words of largest length
    ''' </summary>
    ''' <returns>Begin with last pos (largest) of word</returns>
    Friend Function MaxMatchSuffixLen(ByVal vstrItem As String, ByVal vblnWholeWord As Boolean,
                                      ByVal vblnIgnoreSepsAtEnd As Boolean, ByVal vblnRecursive As Boolean) As Integer
        ' Mirror of MaxMatchPrefixLen for the end of vstrItem: it returns the length of the
        ' longest item found as a suffix, including trailing separators. With vblnRecursive, the
        ' text in front of each hit is matched again and the lengths are summed.
        Dim mintI As Integer
        Dim mintISepStart As Integer
        Dim mblnLastCharIsSep As Boolean
        Dim mblnCharIsSep As Boolean

        If String.IsNullOrEmpty(vstrItem) Then Return 0

        'reduce maximum count at the last position, by skipping trailing separators
        mintISepStart = vstrItem.Length - 1
        ' Moves the candidate end left past trailing separators. If all characters are separators,
        ' the full length is returned.
        If vblnIgnoreSepsAtEnd Then
            Do While mintISepStart >= 0
                If Not MaxMatchLenCharIsSep(vstrItem.Chars(mintISepStart)) Then
                    Exit Do
                Else
                    mintISepStart -= 1
                End If
            Loop
            If mintISepStart < 0 Then Return vstrItem.Length
        End If

        Dim mintHit As Integer = 0
        If vblnWholeWord Then

            ' Scans from the left, so the first hit is the longest suffix. The string start counts
            ' as a separator, so candidates begin only at word starts.
            mblnLastCharIsSep = True
            For mintI = 0 To mintISepStart
                mblnCharIsSep = MaxMatchLenCharIsSep(vstrItem.Chars(mintI))
                If mblnLastCharIsSep And Not mblnCharIsSep Then
                    If Contains(Mid(vstrItem, mintI + 1, mintISepStart - mintI + 1)) Then
                        ' Counts from the word start to the string end, so skipped trailing
                        ' separators are included. For example, "big apple pie" with the item
                        ' "apple pie" gives 13 - 4 = 9.
                        mintHit = vstrItem.Length - mintI
                        Exit For
                    End If
                End If
                mblnLastCharIsSep = mblnCharIsSep
            Next mintI
        Else
            For mintI = 0 To mintISepStart
                If Contains(Mid(vstrItem, mintI + 1, mintISepStart - mintI + 1)) Then
                    mintHit = vstrItem.Length - mintI
                    Exit For
                End If
            Next mintI
        End If

        ' Continues on the text in front of the hit. In the example, "big " matches "big" for 4
        ' more characters, giving 13.
        If vblnRecursive And mintHit > 0 And mintHit < vstrItem.Length Then
            mintHit += MaxMatchSuffixLen(Left(vstrItem, vstrItem.Length - mintHit), vblnWholeWord,
                                         True, True)
        End If
        Return mintHit
    End Function

    Private Function MaxMatchLenCharIsSep(ByVal vchrChar As Char) As Boolean
        ' Letters and digits are never separators. The characters listed below also count as word
        ' characters, and every other character separates words.
        If Char.IsLetterOrDigit(vchrChar) Then Return False

        Select Case vchrChar
            Case "'"c, Chr(34),
                "("c, ")"c, "-"c, "+"c, "/"c, "."c
                'non-letters to be counted as valid item characters
                Return False
            Case Else
                Return True
        End Select
    End Function

End Class
