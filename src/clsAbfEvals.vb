''' <summary>
''' Totals of the learned records of one item, for statistics.
''' </summary>
Friend Class clsAbfEval

  Friend mintVocID As Integer ' to avoid translation to VocIndex
  Friend mblnLearned As Boolean
  Friend mintTry As Integer
  Friend mintMis As Integer
  Friend mintTime As Integer
  Friend mintNAbf As Integer
  Friend mshoResult As Short
  Friend mshoNewTutBox As Short

  Friend Sub New(ByVal vintVocID As Integer)
    MyBase.New()
    mintVocID = vintVocID
  End Sub

End Class

''' <summary>
''' Both arrays are 1-based, and slot 0 is not counted.
''' </summary>
Friend Class clsAbfEvals
  Friend Const mintABF_BOX_LEARNED_IF_NO_SYS_GROUP As Integer = 4
  Friend mAbfEval() As clsAbfEval
  Friend mintNAbfEval As Integer
  ''' <summary>
  ''' -1 means no array yet. The first Add, with count 1, allocates up to index 101.
  ''' </summary>
  Private mintMAbfEval As Integer = -1
  Friend Sub Add(ByVal vintVocID As Integer)
    mintNAbfEval += 1
    If mintNAbfEval >= mintMAbfEval Then ReDimAbfSum(mintNAbfEval + 100)
    mAbfEval(mintNAbfEval) = New clsAbfEval(vintVocID)
  End Sub
  ''' <summary>
  ''' Records with the same mintISum share one slot and are summed. The slot keeps the VocID of
  ''' the first record seen. Only learned records add to the totals.
  ''' </summary>
  Friend Sub GetFromAbf(ByVal vAbfs As clsAbfs, ByVal vSysGroup As clsSysGroup)
    Dim intAbf As Integer
    Dim intAbfEval As Integer
    Dim intIPtr As Integer
    Dim blnLearned As Boolean
    Dim Abf As clsAbf
    mintNAbfEval = 0
    For intAbf = 1 To vAbfs.Count
      If vAbfs.mAbf(intAbf).mintISum > mintNAbfEval Then mintNAbfEval = vAbfs.mAbf(intAbf).mintISum
    Next intAbf
    ' Capacity only grows. Reused slots still hold older entries, which is why they are cleared
    ' below.
    If mintNAbfEval > mintMAbfEval Then ReDimAbfSum(mintNAbfEval)
    For intAbfEval = 1 To mintNAbfEval
      mAbfEval(intAbfEval) = Nothing
    Next intAbfEval
    ' loop through all Abfs
    For intAbf = 1 To vAbfs.Count
      Abf = vAbfs.mAbf(intAbf)
      intIPtr = Abf.mintISum
      ' add a new evaluation record if it doesn't exist yet
      If mAbfEval(intIPtr) Is Nothing Then
        mAbfEval(intIPtr) = New clsAbfEval(Abf.mintVocID)
      End If
      ' evaluate record
      If vSysGroup Is Nothing Then ' no system provided
        ' Learned only when the box equals 4 exactly.
        blnLearned = (Abf.mintBox = mintABF_BOX_LEARNED_IF_NO_SYS_GROUP)
      Else
        ' Learned once the box is past the last box of the group.
        blnLearned = (Abf.mintBox > vSysGroup.BoxCount)
      End If
      If blnLearned Then
        With mAbfEval(intIPtr)
          .mblnLearned = True
          .mintMis += Abf.mintMis
          .mintTry += Abf.mintTry
          .mintTime += Abf.mintTime
          .mintNAbf += 1
        End With
      End If
    Next intAbf
    ' delete entries that cannot be used
    ' (in most cases unknown vocables
    ' for which also was tested from the other direction)
    ' If in this case none of the two directions is learned,
    ' the above algorithm added up two records !!!!
    ' they must be cleared, because otherwise the sort will fail.
    intIPtr = 0
    ' Closes the gaps and keeps ISum order. For example, slots 1, empty, 3 become 1, 3 with a
    ' count of 2.
    For intAbfEval = 1 To mintNAbfEval
      If Not mAbfEval(intAbfEval) Is Nothing Then
        intIPtr += 1
        mAbfEval(intIPtr) = mAbfEval(intAbfEval)
      End If
    Next intAbfEval
    mintNAbfEval = intIPtr
  End Sub
  Private Sub ReDimAbfSum(ByVal vintNewDim As Integer)
    If vintNewDim > mintMAbfEval Then
      mintMAbfEval = vintNewDim
      ReDim Preserve mAbfEval(vintNewDim)
    End If
  End Sub
End Class
