' Sorts a slice of an array with a stable bottom-up merge sort. The first overload moves the items
' themselves; the second orders an integer array of indexes into the items and leaves the items in
' place. Both merge sorted runs of length 1, 2, 4 and so on between the input buffer and one
' scratch buffer, and swap the two roles after each pass. When the last pass wrote into the
' scratch buffer, the result is copied back at the end. An optional status object receives
' progress after each pass, scaled into the caller's range, and can stop the sort between passes
' when cancellation is pending.
Option Explicit On
Option Strict On

Friend Class clsSort(Of clsType)

    ''' <summary>
    ''' Sorts vintItemCount items starting at vintItemMin in place. Equal items keep their input
    ''' order because ties take the left run first. Progress is vdblStatusOffset plus the finished
    ''' share of passes times vdblStatusRange, so offset 50 with range 50 moves a shared bar from 50
    ''' to 100.
    ''' </summary>
    Friend Shared Sub Sort(ByVal vArray() As clsType, ByVal vintItemMin As Integer, ByVal vintItemCount As Integer, ByVal vComparer As IComparer(Of clsType), _
                          Optional ByVal vStatus As clsBackgroundWorkerStatus = Nothing, Optional ByVal vdblStatusOffset As Double = 0, Optional ByVal vdblStatusRange As Double = 100)

        Dim intSpanStart As Integer
        Dim intSourceA As Integer
        Dim intSourceB As Integer
        Dim intTarget As Integer
        Dim intNPasses As Integer
        Dim pintIPass As Integer
        Dim intItemMaX As Integer
        Dim pintSpanMaxCount As Integer
        Dim pclsSource() As clsType
        Dim pclsArray() As clsType
        Dim pintSpanCount As Integer
        Dim pintIRun As Integer
        Dim pintSourceB As Integer
        Dim pintTarget As Integer
        Dim pobjSourceA As clsType
        Dim pobjSourceB As clsType
        Dim pclsTemp() As clsType

        ' With zero or one item there is nothing to merge, and the status is not touched.
        If vArray Is Nothing Or vintItemCount <= 1 Then Exit Sub
        If vStatus IsNot Nothing Then vStatus.Progress100 = vdblStatusOffset
        pintIPass = 0
        ' The merge loops stop at intItemMaX, the smaller of the slice end and the array's last
        ' index.
        intItemMaX = MinInt(vintItemMin + vintItemCount - 1, vArray.Length - 1)
        pclsSource = vArray
        ' The scratch buffer covers indexes 0 to intItemMaX, so a slice index means the same slot
        ' in both buffers.
        ReDim pclsArray(intItemMaX)

        'calculate number of passes needed
        pintSpanMaxCount = 1
        ' Counts the doublings until one run covers all items; 5 items give spans 2, 4 and 8, so 3
        ' passes. This count is used only for progress.
        Do
            pintSpanMaxCount *= 2
            intNPasses += 1
        Loop While pintSpanMaxCount < vintItemCount

        pintSpanCount = 1
        Do
            ' pintIRun is the length of the runs sorted by the previous pass. pintSpanCount is the
            ' length of the merged run this pass produces.
            pintIRun = pintSpanCount
            pintSpanCount *= 2 '2, 4, 8, ...

            'merge passes
            For intSpanStart = vintItemMin To intItemMaX Step pintSpanCount
                ' Run A is [intSourceA, intSourceB) and run B is [intTarget, pintSourceB), both
                ' clipped to the slice end. intTarget is B's read position and pintTarget the
                ' write position.
                intSourceA = intSpanStart
                intSourceB = MinInt(intSourceA + pintIRun, intItemMaX + 1)
                intTarget = intSourceA + pintIRun
                pintSourceB = MinInt(intTarget + pintIRun, intItemMaX + 1)
                pintTarget = intSourceA
                ' When the slice ends inside or at the end of run A, B is empty and A is copied
                ' unchanged.
                If intTarget >= pintSourceB Then
                    'spans have different length and span of len a is already sorted
                    Array.Copy(pclsSource, intSourceA, pclsArray, pintTarget, intSourceB - intSourceA)
                Else
                    'spans a and b are both not empty and must be sorted
                    pobjSourceA = pclsSource(intSourceA)
                    pobjSourceB = pclsSource(intTarget)
                    Do
                        ' Less-or-equal takes from A, which keeps the merge stable.
                        If vComparer.Compare(pobjSourceA, pobjSourceB) <= 0 Then
                            pclsArray(pintTarget) = pobjSourceA
                            pintTarget += 1
                            intSourceA += 1
                            If intSourceA = intSourceB Then
                                ' A is used up, so the rest of B is already in order behind it.
                                Array.Copy(pclsSource, intTarget, pclsArray, pintTarget, pintSourceB - intTarget)
                                Exit Do
                            Else
                                pobjSourceA = pclsSource(intSourceA)
                            End If
                        Else
                            pclsArray(pintTarget) = pobjSourceB
                            pintTarget += 1
                            intTarget += 1
                            If intTarget = pintSourceB Then
                                ' B is used up, and the rest of A fills the remaining target
                                ' slots.
                                Array.Copy(pclsSource, intSourceA, pclsArray, pintTarget, intSourceB - intSourceA)
                                Exit Do
                            Else
                                pobjSourceB = pclsSource(intTarget)
                            End If
                        End If
                    Loop
                End If
            Next intSpanStart

            'update status
            pintIPass += 1 'never mind IFF sorting ends early
            If vStatus IsNot Nothing Then
                ' With 3 planned passes, offset 0 and range 100, this reports about 33.3, 66.7 and
                ' 100.
                vStatus.Progress100 = vdblStatusOffset + (pintIPass / intNPasses) * vdblStatusRange
                ' Cancelling returns at once and skips the final copy back, so vArray keeps the
                ' order of an intermediate pass.
                If vStatus.CancellationPending Then Exit Sub
            End If

            'next run
            If pintSpanCount >= vintItemCount Then Exit Do
            ' The buffer just written becomes the next source. If the loop exits without this
            ' swap, pclsArray holds the result, and that is vArray after an even number of passes.
            ' For example, 4 items take 2 passes and need no copy back, while 5 items take 3
            ' passes and do.
            pclsTemp = pclsSource
            pclsSource = pclsArray
            pclsArray = pclsTemp
        Loop

        'all runs finished. re-inject result to original array if last run was not made on caller's original array
        If vArray IsNot pclsArray Then Array.Copy(pclsArray, vintItemMin, vArray, vintItemMin, vintItemCount)

    End Sub
    ''' <summary>
    ''' Sorts indexes instead of items: rintRef from vintRefMin on ends up listing positions in
    ''' vArray in ascending item order, and vArray is not modified. rintRef is ByRef because it is
    ''' replaced by a new array when it is Nothing or too short. With vblnInitializeRef False, the
    ''' indexes already in rintRef give the starting order, and since the merge is stable, ties keep
    ''' that order.
    ''' </summary>
    Friend Shared Sub Sort(ByRef rintRef() As Integer, ByVal vintRefMin As Integer, ByVal vArray() As clsType, ByVal vintArrayItemMin As Integer, ByVal vintArrayItemCount As Integer, ByVal vComparer As IComparer(Of clsType), _
                          Optional ByVal vblnInitializeRef As Boolean = True, Optional ByVal vStatus As clsBackgroundWorkerStatus = Nothing, Optional ByVal vdblStatusOffset As Double = 0, Optional ByVal vdblStatusRange As Double = 100)

        Dim pintIPass As Integer
        Dim pintIItem As Integer
        Dim intRefMaX As Integer
        Dim pintNPassPlanned As Integer

        ' A count of 0 or 1 is not rejected here. One pass still runs, and for a single index it
        ' just copies that index through the scratch buffer and back.
        If vArray Is Nothing Then Exit Sub
        If vStatus IsNot Nothing Then vStatus.Progress100 = vdblStatusOffset
        pintIPass = 0
        intRefMaX = MinInt(vintRefMin + vintArrayItemCount - 1, vArray.Length - vintArrayItemMin)
        ' Only a missing or too short array is reallocated; a longer one keeps its entries outside
        ' the sorted range.
        If rintRef Is Nothing OrElse rintRef.Length - 1 < intRefMaX Then ReDim rintRef(intRefMaX)

        Dim pintSpanMaxCount As Integer
        Dim pintSpanCount As Integer
        Dim intSpanStart As Integer
        Dim intSourceA As Integer
        Dim intSourceB As Integer
        Dim intTarget As Integer
        Dim pintIRun As Integer
        Dim pintSourceB As Integer
        Dim pintTarget As Integer
        Dim pintItemA As Integer
        Dim pintItemB As Integer
        Dim pclsTemp() As Integer

        '//////////////////////////////////////////////////////////////////////////////////////////////////////////////
        'init reference to array item indexes
        If vblnInitializeRef Then
            For pintIItem = vintRefMin To intRefMaX
                ' Maps each ref slot to an item position: with vintRefMin 1 and vintArrayItemMin
                ' 0, rintRef(1)=0, rintRef(2)=1 and so on.
                rintRef(pintIItem) = pintIItem - vintRefMin + vintArrayItemMin
            Next
        End If

        ' The first pass reads the caller's own array and writes into pintTemp.
        Dim pintSource() As Integer = rintRef

        '//////////////////////////////////////////////////////////////////////////////////////////////////////////////
        'temp reference to array indexes
        Dim pintTemp(intRefMaX) As Integer

        'calculate number of passes needed
        pintSpanMaxCount = 1
        Do
            pintSpanMaxCount *= 2
            pintNPassPlanned += 1
        Loop While pintSpanMaxCount < vintArrayItemCount

        '//////////////////////////////////////////////////////////////////////////////////////////////////////////////
        'sorting
        pintSpanCount = 1
        Do
            pintIRun = pintSpanCount
            pintSpanCount *= 2 '2, 4, 8, ...

            'merge passes
            For intSpanStart = vintRefMin To intRefMaX Step pintSpanCount

                'merge spans
                intSourceA = intSpanStart
                intSourceB = MinInt(intSourceA + pintIRun, intRefMaX + 1)
                intTarget = intSourceA + pintIRun
                pintSourceB = MinInt(intTarget + pintIRun, intRefMaX + 1)
                pintTarget = intSourceA
                If intTarget >= pintSourceB Then
                    'spans have different length and span of len a is already sorted
                    Array.Copy(pintSource, intSourceA, pintTemp, pintTarget, intSourceB - intSourceA)
                Else
                    'spans a and b are both not empty and must be sorted
                    pintItemA = pintSource(intSourceA)
                    pintItemB = pintSource(intTarget)
                    Do
                        ' Items are compared through their indexes; only the integers are moved.
                        If vComparer.Compare(vArray(pintItemA), vArray(pintItemB)) <= 0 Then
                            pintTemp(pintTarget) = pintItemA
                            pintTarget += 1
                            intSourceA += 1
                            If intSourceA = intSourceB Then
                                'reached last item only found in spanB --> copy to temp and end loop
                                Array.Copy(pintSource, intTarget, pintTemp, pintTarget, pintSourceB - intTarget)
                                Exit Do
                            Else
                                pintItemA = pintSource(intSourceA)
                            End If
                        Else
                            pintTemp(pintTarget) = pintItemB
                            pintTarget += 1
                            intTarget += 1
                            If intTarget = pintSourceB Then
                                'reached last item only found in spanA --> copy to temp and end loop
                                Array.Copy(pintSource, intSourceA, pintTemp, pintTarget, intSourceB - intSourceA)
                                Exit Do
                            Else
                                pintItemB = pintSource(intTarget)
                            End If
                        End If
                    Loop
                End If

            Next intSpanStart

            'update status
            pintIPass += 1 'never mind IFF sorting ends early
            If vStatus IsNot Nothing Then
                vStatus.Progress100 = vdblStatusOffset + (pintIPass / pintNPassPlanned) * vdblStatusRange
                If vStatus.CancellationPending Then Exit Sub
            End If

            'next run
            If pintSpanCount >= vintArrayItemCount Then Exit Do
            ' The buffers swap roles as in the item overload, so the final copy back depends on
            ' the number of passes in the same way.
            pclsTemp = pintSource
            pintSource = pintTemp
            pintTemp = pclsTemp
        Loop

        'all runs finished. re-inject result to original array if last run was not made on caller's original array
        If rintRef IsNot pintTemp Then Array.Copy(pintTemp, vintRefMin, rintRef, vintRefMin, vintArrayItemCount)

    End Sub

End Class
