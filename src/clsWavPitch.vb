''' <summary>
''' Collects pitch estimates, each a frequency over a sample range, then smooths them and paints
''' them as a curve on a logarithmic frequency scale. Initialize must be called before Add, which
''' keeps only frequencies inside the entry limits and stores them from index 1 in the order added;
''' Count, FreqMin and FreqMax read that list. FreqMid finds the frequency at a chosen share of the
''' total sample count after sorting indices by frequency. SmoothenPeaks uses FreqMid to replace
''' elements that differ too much from touching neighbours, while SmoothenCurve averages log
''' frequencies along touching runs. Paint maps the elements to pixels through a clsWavPaintArgs.
''' </summary>
Friend Class clsWavPitch

  Private mdblEnterFreqMin As Double
  Private mdblEnterFreqMax As Double
  ''' <summary>
  ''' Elements live at indices 1 to mintNFreq; index 0 stays unused.
  ''' </summary>
  Private mFreq() As clsWavPitchFreq
  ''' <summary>
  ''' Index array passed to the sort in FreqMid and read there as element indices ordered by
  ''' frequency.
  ''' </summary>
  Private mintFreqInd() As Integer
  Private mintNFreq As Integer
  ''' <summary>
  ''' Allocated top index of both arrays, grown in steps that leave 100 spare slots.
  ''' </summary>
  Private mintMFreq As Integer

  Private mintNSample As Integer
  Private mintSamplesPerSec As Integer

  Private mblnInitialized As Boolean

  '==========================================================================
  Friend Sub New()
  End Sub

  ''' <summary>
  ''' Deep copy: each element is cloned, so smoothing the copy leaves the source's frequencies
  ''' unchanged.
  ''' </summary>
  Friend Sub New(vSource As clsWavPitch)

    mdblEnterFreqMin = vSource.mdblEnterFreqMin
    mdblEnterFreqMax = vSource.mdblEnterFreqMax

    If Not vSource.mFreq Is Nothing Then
      Dim i As Integer
      ReDim mFreq(vSource.mFreq.Length - 1)
      For i = 0 To vSource.mFreq.Length - 1
        If Not vSource.mFreq(i) Is Nothing Then mFreq(i) = New clsWavPitchFreq(vSource.mFreq(i))
      Next i
    End If

    If Not vSource.mintFreqInd Is Nothing Then
      Dim i As Integer
      ReDim mintFreqInd(vSource.mintFreqInd.Length - 1)
      For i = 0 To vSource.mintFreqInd.Length - 1
        mintFreqInd(i) = vSource.mintFreqInd(i)
      Next i
    End If

    mintNFreq = vSource.mintNFreq
    mintMFreq = vSource.mintMFreq

    mintNSample = vSource.mintNSample
    mintSamplesPerSec = vSource.mintSamplesPerSec

    mblnInitialized = vSource.mblnInitialized

  End Sub

  '=========================================================================
  Friend Sub Initialize(vintNSample As Integer, vintSamplesPerSec As Integer, Optional ByVal vdblEnterFreqMin As Double = 55, Optional ByVal vdblEnterFreqMax As Double = 880)

    ' Resets the count but keeps the allocated arrays, which Add then overwrites from index 1.
    mintNFreq = 0
    mintNSample = vintNSample
    mintSamplesPerSec = vintSamplesPerSec

    ' Limits are clamped to at least 1 Hz, so every stored frequency is at least 1. Its logarithm,
    ' used throughout, stays defined and non-negative, and smoothing keeps it so because smoothing
    ' averages logarithms.
    mdblEnterFreqMin = MaxDbl(vdblEnterFreqMin, 1)
    mdblEnterFreqMax = MaxDbl(vdblEnterFreqMax, 1)

    mblnInitialized = True

  End Sub

  Friend ReadOnly Property Count As Integer
    Get
      Return mintNFreq
    End Get
  End Property

  Friend Sub Add(vintSampleMin As Integer, vintSampleMax As Integer, vsngFreq As Single)

    ' Entries made before Initialize are dropped silently, and so are frequencies outside the
    ' limits; both limits are inclusive.
    If Not mblnInitialized Then Exit Sub

    If vsngFreq >= mdblEnterFreqMin And vsngFreq <= mdblEnterFreqMax Then

      mintNFreq += 1

      ' Growth example: the first add finds capacity 0, so both arrays get top index 101 and the
      ' next 100 adds need no reallocation.
      If mintNFreq > mintMFreq Then
        mintMFreq = mintNFreq + 100
        ReDim Preserve mFreq(mintMFreq), mintFreqInd(mintMFreq)
      End If

      mFreq(mintNFreq) = New clsWavPitchFreq(vintSampleMin, vintSampleMax, vsngFreq)

    End If

  End Sub

  Friend Sub Dispose()

    mFreq = Nothing
    mintFreqInd = Nothing

  End Sub

  Friend ReadOnly Property FreqMin As Single
    Get

      ' An empty list reports 0; Paint lifts this to 1 before taking logarithms.
      If mintNFreq = 0 Then Return 0
      Dim i As Integer
      Dim sngMin As Single = Single.MaxValue
      For i = 1 To mintNFreq
        sngMin = MinSng(sngMin, mFreq(i).msngFreq)
      Next i
      Return sngMin

    End Get
  End Property

  Friend ReadOnly Property FreqMax As Single
    Get

      If mintNFreq = 0 Then Return 0
      Dim i As Integer
      Dim sngMax As Single = Single.MinValue
      For i = 1 To mintNFreq
        sngMax = MaxSng(sngMax, mFreq(i).msngFreq)
      Next i
      Return sngMax

    End Get
  End Property

  ''' <summary>
  ''' Returns the frequency at share vsngPos of the sample-weighted frequency distribution over
  ''' elements vintElemMin to vintElemMax. It interpolates geometrically between the two sorted
  ''' elements whose centres surround the target.
  ''' </summary>
  Friend Function FreqMid(Optional ByVal vsngPos As Single = 0.5, Optional ByVal vintElemMin As Integer = 0, Optional ByVal vintElemMax As Integer = 0) As Single

    Dim i As Integer, dblMid As Double, dblCum As Double
    Dim dblCurWidth As Double, dblLast1Width As Double, dblLast2Width As Double
    Dim intCum As Integer
    Dim intElem As Integer, intElem1 As Integer, intElem2 As Integer
    Dim intN As Integer
    Dim dblFreqFac1 As Double, dblFreqFac2 As Double, dblFreqFac12 As Double

    If Not mblnInitialized Then Return 0
    If mintNFreq = 0 Then Return 0

    ' Bounds of 0 or out of range are clamped, so windows from SmoothenPeaks that run past either
    ' end shrink to fit the list.
    If vintElemMin <= 0 Then vintElemMin = 1
    If vintElemMax <= 0 Or vintElemMax > mintNFreq Then vintElemMax = mintNFreq
    intN = vintElemMax - vintElemMin + 1

    ' The loops below read mintFreqInd(1) to mintFreqInd(intN) as element indices in the
    ' comparer's ascending frequency order.
    clsSort(Of clsWavPitchFreq).Sort(mintFreqInd, 1, mFreq, vintElemMin, intN, New clsCompareByFreq(), True, Nothing, 0, 100)

    dblMid = 0

    For intElem = vintElemMin To vintElemMax
      dblCurWidth = mFreq(intElem).SampleCount
      dblMid += dblCurWidth
    Next intElem

    ' Target position in samples along the sorted elements; e.g. two elements of 100 samples each
    ' at 0.5 give 100.
    intCum = CInt(vsngPos * dblMid)

    intElem1 = 1
    intElem2 = 0

    intElem = mintFreqInd(1)
    dblCurWidth = mFreq(intElem).SampleCount
    ' Each element is treated as centred at half its width; dblCum walks from one centre to the
    ' next, so each step adds half of two neighbouring widths.
    dblCum = dblCurWidth / 2

    For i = 1 To intN

      ' Example: 100 Hz and 200 Hz, 100 samples each, target 100. The walk starts at 50, reaches
      ' 150 after the first step, and so stops with the target between sorted elements 1 and 2.
      If dblCum > intCum Then

        intElem1 = i - 1
        intElem2 = i

        Exit For

      End If

      intElem = mintFreqInd(i)
      dblLast1Width = mFreq(intElem).SampleCount
      dblCurWidth = dblLast1Width / 2

      If i < intN Then
        intElem = mintFreqInd(i + 1)
        dblLast2Width = mFreq(intElem).SampleCount
        dblCurWidth += dblLast2Width / 2
      End If

      dblCum += dblCurWidth

    Next i

    ' A target before the first centre returns the lowest frequency; one past the last centre
    ' returns the highest.
    If intElem1 = 0 Then

      intElem = mintFreqInd(1)
      Return mFreq(intElem).msngFreq

    ElseIf intElem2 = 0 Then

      intElem = mintFreqInd(intN)
      Return mFreq(intElem).msngFreq

    Else

      dblFreqFac1 = Math.Log(mFreq(mintFreqInd(intElem1)).msngFreq)
      dblFreqFac2 = Math.Log(mFreq(mintFreqInd(intElem2)).msngFreq)
      ' Share of the last step that the target covers: (100 - 50) / 100 = 0.5 in the example,
      ' giving exp(ln 100 + 0.5 * ln 2), about 141 Hz.
      dblFreqFac12 = (intCum - (dblCum - dblCurWidth)) / dblCurWidth
      Return CSng(Math.Exp(dblFreqFac1 + dblFreqFac12 * (dblFreqFac2 - dblFreqFac1)))

    End If

  End Function

  ''' <summary>
  ''' Touching means this element's first sample equals the previous element's last sample; index 1
  ''' and out-of-range indices have no left neighbour.
  ''' </summary>
  Private Function FreqHasLeftNeighbour(vintIFreq As Integer) As Boolean

    If vintIFreq <= 1 OrElse vintIFreq > mintNFreq OrElse _
      Not mFreq(vintIFreq).mintSampleMin = mFreq(vintIFreq - 1).mintSampleMax Then

      Return False

    Else

      Return True

    End If

  End Function


  ''' <summary>
  ''' Mirror of the left check; the last element has no right neighbour.
  ''' </summary>
  Private Function FreqHasRightNeighbour(vintIFreq As Integer) As Boolean

    If vintIFreq < 1 OrElse vintIFreq >= mintNFreq OrElse _
      Not mFreq(vintIFreq).mintSampleMax = mFreq(vintIFreq + 1).mintSampleMin Then

      Return False

    Else

      Return True

    End If

  End Function

  ''' <summary>
  ''' Replaces each frequency with a weighted geometric mean over up to vintRange touching elements
  ''' on each side. Only unsmoothed values are read, so the result does not depend on the loop
  ''' order.
  ''' </summary>
  Friend Sub SmoothenCurve(Optional vdblBridgeQuotMin As Double = 0.7, Optional ByVal vintRange As Integer = 7, Optional ByVal vblnUseWeight As Boolean = True)

    Dim i As Integer, dblWeight As Double, dblFreq As Double, dblW As Double, m As Integer
    Dim mSmoothFreq() As Single, intF As Integer, intFF As Integer

    ReDim mSmoothFreq(mintNFreq)

    For i = 1 To mintNFreq

      mSmoothFreq(i) = mFreq(i).msngFreq
      dblFreq = Math.Log(mFreq(i).msngFreq)
      dblW = 1

      For m = 1 To vintRange

        intF = i - m
        intFF = intF + 1

        ' The walk stops at the first gap in samples, or at a jump whose ratio is below
        ' vdblBridgeQuotMin, so averages never cross a break in the curve.
        If intF >= 1 AndAlso FreqHasLeftNeighbour(intFF) AndAlso FreqQuot(mFreq(intFF).msngFreq, mFreq(intF).msngFreq) >= vdblBridgeQuotMin Then

          If vblnUseWeight Then
            ' Weights fall linearly with distance: with range 7, the neighbour at distance 1
            ' weighs 0.875 and the one at distance 7 weighs 0.125, against 1 for the element
            ' itself.
            dblWeight = 1 - (i - intF) / (vintRange + 1)
          Else
            dblWeight = 1
          End If

          dblFreq += dblWeight * Math.Log(mFreq(intF).msngFreq)
          dblW += dblWeight

        Else

          Exit For

        End If

      Next m

      For m = 1 To vintRange

        intF = i + m
        intFF = intF - 1

        If intF <= mintNFreq AndAlso FreqHasRightNeighbour(intFF) AndAlso FreqQuot(mFreq(intFF).msngFreq, mFreq(intF).msngFreq) >= vdblBridgeQuotMin Then

          If vblnUseWeight Then
            dblWeight = 1 - (intF - i) / (vintRange + 1)
          Else
            dblWeight = 1
          End If

          dblFreq += dblWeight * Math.Log(mFreq(intF).msngFreq)
          dblW += dblWeight

        Else

          Exit For

        End If

      Next m

      ' An element with no qualifying neighbour keeps its own value.
      If Not dblW = 1 Then

        dblFreq /= dblW
        mSmoothFreq(i) = CSng(Math.Exp(dblFreq))

      End If

    Next i

    For i = 1 To mintNFreq

      mFreq(i).msngFreq = mSmoothFreq(i)

    Next i

  End Sub

  ''' <summary>
  ''' Runs two passes with separate settings, with sensitivity clamped to 0..1. Each pass replaces
  ''' an element whose ratio to a touching neighbour falls below the sensitivity with the median
  ''' frequency of the elements within intRange of it.
  ''' </summary>
  Friend Sub SmoothenPeaks(Optional ByVal vdblSensitivity1 As Double = 0.85, Optional ByVal vintRange1 As Integer = 8, _
      Optional ByVal vdblSensitivity2 As Double = 0.85, Optional ByVal vintRange2 As Integer = 8)

    Dim dblSensitivity As Double, dblQuotCrit As Double, intRange As Integer
    Dim i As Integer, j As Integer

    Dim mSmoothFreq() As Single
    ReDim mSmoothFreq(mintNFreq)

    For j = 1 To 2

      Select Case j
      Case 1
        dblSensitivity = MinMaxDbl(vdblSensitivity1, 0, 1)
        intRange = vintRange1
      Case 2
        dblSensitivity = MinMaxDbl(vdblSensitivity2, 0, 1)
        intRange = vintRange2
      End Select

      dblQuotCrit = 1 - (1 - dblSensitivity) / 2
      ' A sensitivity of 0 or a range of 0 skips that pass.
      If dblSensitivity > 0 And intRange > 0 Then

        For i = 1 To mintNFreq

          mSmoothFreq(i) = mFreq(i).msngFreq

          ' Example at 0.85: a 160 Hz element touching a 200 Hz one has ratio 0.8 and is replaced.
          ' Results go to a buffer first, so FreqMid sees unchanged values throughout the pass.
          If FreqQuotWorse(i) < dblSensitivity Then
            mSmoothFreq(i) = FreqMid(0.5, i - intRange, i + intRange)
          End If

        Next i

        For i = 1 To mintNFreq
          mFreq(i).msngFreq = mSmoothFreq(i)
        Next i

      End If

    Next j


  End Sub

  ''' <summary>
  ''' Smallest ratio to a touching neighbour, or 1 when there is none, so isolated elements never
  ''' count as peaks; the factor scales this element's frequency before comparing.
  ''' </summary>
  Private Function FreqQuotWorse(vintFreqInd As Integer, Optional vsngCurFreqFac As Single = 1) As Double

    Dim dblQuotLeft As Double = 1
    Dim dblQuotRight As Double = 1
    Dim dblQuot As Double

    If FreqHasLeftNeighbour(vintFreqInd) Then dblQuotLeft = FreqQuot(mFreq(vintFreqInd).msngFreq * vsngCurFreqFac, mFreq(vintFreqInd - 1).msngFreq)
    If FreqHasRightNeighbour(vintFreqInd) Then dblQuotRight = FreqQuot(mFreq(vintFreqInd).msngFreq * vsngCurFreqFac, mFreq(vintFreqInd + 1).msngFreq)

    dblQuot = MinDbl(dblQuotLeft, dblQuotRight)

    Return dblQuot

  End Function


  ''' <summary>
  ''' Ratio of the smaller to the larger frequency, at most 1 for positive inputs; 200 and 140 give
  ''' 0.7.
  ''' </summary>
  Private Function FreqQuot(vsngFreq1 As Single, vsngFreq2 As Single) As Double

    If vsngFreq1 < vsngFreq2 Then

      Return vsngFreq1 / vsngFreq2

    Else

      Return vsngFreq2 / vsngFreq1

    End If

  End Function

  ''' <summary>
  ''' Needs at least one element. Past the last element's end the last frequency holds, and before
  ''' the first element the first frequency holds. Inside an element its own frequency is returned,
  ''' and in a gap the value runs linearly from the previous element to the next.
  ''' </summary>
  Friend Function FreqAtSample(vintSample As Integer) As Single

    If vintSample > mFreq(mintNFreq).mintSampleMax Then Return mFreq(mintNFreq).msngFreq

    Dim i As Integer, dblF As Double, fa As clsWavPitchFreq, f As clsWavPitchFreq

    For i = 1 To mintNFreq

      fa = mFreq(i)
      If fa.mintSampleMax >= vintSample Then

        If fa.mintSampleMin <= vintSample Then

          Return fa.msngFreq

        ElseIf i = 1 Then

          Return fa.msngFreq

        Else

          f = mFreq(i - 1)

          If fa.mintSampleMin > f.mintSampleMax Then
            ' Example: the previous element ends at sample 1000 with 100 Hz and the next starts at
            ' 1100 with 200 Hz; sample 1050 gives 0.5 and returns 150 Hz.
            dblF = (vintSample - f.mintSampleMax) / (fa.mintSampleMin - f.mintSampleMax)
          End If

          Return f.msngFreq + CSng(dblF * (fa.msngFreq - f.msngFreq))

        End If

      End If

    Next i

  End Function


  Friend Sub Paint(g As Graphics, vArgs As clsWavPaintArgs, Optional vblnDrawTerraces As Boolean = False, _
    Optional vblnShowMidFreq As Boolean = False, Optional vSpeechMatch As clsSpeechMatch = Nothing, _
    Optional vdblBridgeQuotMin As Double = 0.7, Optional vdblBridgeLenMax_sec As Double = 0.3)

    Dim dblPaintFreqMin As Double, dblPaintFreqMax As Double, i As Integer, dblMinLogRng As Double
    Dim dblPaintFreqMinLog As Double, dblPaintFreqMaxLog As Double
    Dim intX1 As Integer, intX2 As Integer, intY As Integer, intLastX2 As Integer, intLastY As Integer
    Dim intMaxBridgeSamples As Integer

    If Not mblnInitialized Then Exit Sub

    ' An empty list, or values below 1, are lifted to 1 so the logarithms are defined.
    dblPaintFreqMin = MaxDbl(FreqMin, 1)
    dblPaintFreqMax = MaxDbl(FreqMax, 1)

    dblPaintFreqMinLog = Math.Log(dblPaintFreqMin)
    dblPaintFreqMaxLog = Math.Log(dblPaintFreqMax)

    Dim cdblMinLogRng As Double = Math.Log(3)
    ' Makes the scale span at least a factor of 3 by padding both ends equally in log terms; 100
    ' to 150 Hz becomes about 70.7 to 212.1 Hz.
    If dblPaintFreqMaxLog - dblPaintFreqMinLog < cdblMinLogRng Then
      dblMinLogRng = cdblMinLogRng - (dblPaintFreqMaxLog - dblPaintFreqMinLog)
      dblPaintFreqMinLog -= dblMinLogRng / 2
      dblPaintFreqMaxLog += dblMinLogRng / 2
    End If

    Dim pen As New Pen(Color.GreenYellow, 5)
    Dim penT As New Pen(Color.GreenYellow, 3)
    Dim penMid As New Pen(Color.Blue, 1)

    ' Longest gap bridged with the narrower pen, in samples: 0.3 s at 44100 per second is 13230.
    intMaxBridgeSamples = CInt(vdblBridgeLenMax_sec * mintSamplesPerSec)

    For i = 1 To mintNFreq

      With mFreq(i)

        intX1 = vArgs.PaintXOfSample(.mintSampleMin, vSpeechMatch, mintSamplesPerSec)
        intX2 = vArgs.PaintXOfSample(.mintSampleMax, vSpeechMatch, mintSamplesPerSec)
        ' RelativeFreq is 0 at the top frequency and 1 at the bottom, so high pitches are drawn
        ' near PaintYMin_px.
        intY = vArgs.PaintYMin_px + CInt(.RelativeFreq(dblPaintFreqMinLog, dblPaintFreqMaxLog) * vArgs.PaintHeight_px)

        If vblnDrawTerraces Then
          g.DrawLine(pen, intX1, intY, intX2, intY)
        Else

          ' Curve mode draws only links between element midpoints; an element without a qualifying
          ' predecessor draws nothing itself, but becomes the start of the next link.
          Dim intBridgeX As Integer = (intX1 + intX2) \ 2

          If i > 1 AndAlso FreqQuot(mFreq(i - 1).msngFreq, .msngFreq) >= vdblBridgeQuotMin Then

            ' Touching elements are linked with the wide pen; separated ones get the narrower pen,
            ' and only when the gap is within the bridge length.
            If FreqHasLeftNeighbour(i) Then

              g.DrawLine(pen, intLastX2, intLastY, intBridgeX, intY)
              intX1 = intBridgeX

            Else

              If (.mintSampleMin - mFreq(i - 1).mintSampleMax) <= intMaxBridgeSamples Then

                g.DrawLine(penT, intLastX2, intLastY, intBridgeX, intY)
                intX1 = intBridgeX

              End If

            End If

          End If

          intLastX2 = intBridgeX
          intLastY = intY

        End If

      End With

    Next i

    If vblnShowMidFreq Then

      ' Horizontal line at the frequency one third of the way through the sample-weighted
      ' distribution, in ascending order.
      intY = vArgs.PaintYMin_px + CInt(clsWavPitchFreq.RelativeFreq(FreqMid(0.333), dblPaintFreqMinLog, dblPaintFreqMaxLog) * vArgs.PaintHeight_px)
      g.DrawLine(penMid, vArgs.PaintXMin_px, intY, vArgs.PaintXMax_px, intY)

    End If

    pen.Dispose()
    penT.Dispose()
    penMid.Dispose()

  End Sub

  '==========================================================================
  Private Class clsCompareByFreq
    Implements IComparer(Of clsWavPitchFreq)

    ''' <summary>
    ''' Orders by ascending frequency; equal frequencies compare as 0.
    ''' </summary>
    Public Function Compare(x As clsWavPitchFreq, y As clsWavPitchFreq) As Integer Implements IComparer(Of clsWavPitchFreq).Compare

      If x.msngFreq < y.msngFreq Then
        Return -1
      ElseIf x.msngFreq > y.msngFreq Then
        Return 1
      Else
        Return 0
      End If

    End Function

  End Class

End Class
