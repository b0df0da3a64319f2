''' <summary>
''' Scans a span of a wave file for clicks. The constructor does two passes in a fixed order. The
''' first pass calls CreateClickTest at evenly spaced positions, and each test measures RMS, the
''' span of the sharpened signal and the number of marked crossovers over a short window. The second
''' pass compares each test with its non-overlapping neighbours to set its surrounding values and
''' compute its filter, so it relies on every test of the first pass existing. The paint methods,
''' ClicksToCut and ClickTestOfPosition all index the same mClickTest array by time, and Dispose
''' sets the flag that the paint and create methods check. The other classes hold groups of clicks
''' and a saved history of cut decisions, which is used to estimate a cut probability.
''' </summary>
Friend Class clsWavClickGraph
    Private Shared mTextRenderer As New clsTextRenderer(1.0F, 1.0F)

    Private mdblFileTimeMin_sec As Double 'Kopie aus WavPainterArgs
    Private mdblFileTimeMax_sec As Double 'Kopie aus WavPainterArgs

    ''' <summary>
    ''' Spacing in seconds between the starts of consecutive tests, so test i starts at
    ''' mdblFileTimeMin_sec + i * mdblTestInterval_s; tests may overlap when this is smaller than
    ''' the width.
    ''' </summary>
    Private mdblTestInterval_s As Double
    Private mdblTestWidth_s As Double
    ''' <summary>
    ''' Window length in samples, rounded on assignment to Integer, e.g. 48000 Hz × 0.001 s = 48;
    ''' CreateClickTest and the paint methods use this rounded count rather than mdblTestWidth_s.
    ''' </summary>
    Private mintTestWidth_smp As Integer

    ''' <summary>
    ''' Margins in seconds added before the first and after the last click of a confirmed group when
    ''' PaintHighlight fills the cut area.
    ''' </summary>
    Friend mdblCutBefore_s As Double
    Friend mdblCutAfter_s As Double

    Private mdblSurroundBefore_s As Double 'Sekunden vor der zu testenden Stelle, die für die Vergleichsbildung herangezogen werden
    Private mdblSurroundAfter_s As Double 'Sekunden nach der zu testenden Stelle, die für die Vergleichsbildung herangezogen werden

    ''' <summary>
    ''' Reference RMS of the whole file; neighbour bit RMS values are stored as factors of it and
    ''' are rescaled with it in the constructor.
    ''' </summary>
    Private mdblTotalRMS As Double

    Private mClickTest() As clsWavClick
    ''' <summary>
    ''' Number of valid entries in mClickTest, fixed once the constructor has run.
    ''' </summary>
    Private mintNClickTest As Integer = 0

    Private mblnDisposed As Boolean

    Shared Sub New()
        mTextRenderer.Font = NewSecureFont("Arial", 8.0F, FontStyle.Regular, GraphicsUnit.Point, 0)
    End Sub

    ''' <summary>
    ''' The surround-after argument is a Single and is divided by a Single constant, so it carries
    ''' Single precision, unlike the Double surround-before value.
    ''' </summary>
    Friend Sub New(ByVal vWavFile As clsWavFile, ByVal vArgs As clsWavPaintArgs, ByVal vWavFileSharpened As clsWavFile, _
                    Optional ByVal vdblTestInterval_s As Double = 0.0003628118, _
                    Optional ByVal vdblTestWidth_s As Double = 0.0007256236, _
                    Optional ByVal vdblSURROUND_BEFORE_ms As Double = 10, _
                    Optional ByVal vdblSURROUND_AFTER_ms As Single = 10, _
                    Optional ByVal vdblCutBefore_ms As Double = 1.0, _
                    Optional ByVal vdblCutAfter_ms As Double = 5.0, _
                    Optional ByVal vProgress As clsProgress = Nothing)
        Dim dblClickTestPosition_sec As Double
        Dim dblBitRMS As Double
        Dim dblBitRMSSum As Double
        Dim dblSampleSpanSum As Double

        Dim dtmLastUpdate As Date

        Dim i As Integer

        Dim intBitCount As Integer

        Dim intIx As Integer

        Dim iBefore As Integer, iAfter As Integer

        Dim clkMain As clsWavClick

        Dim clkBin As clsWavClick

        mdblFileTimeMin_sec = vArgs.FileTimeMin_sec
        mdblFileTimeMax_sec = vArgs.FileTimeMax_sec
        mdblTestInterval_s = vdblTestInterval_s 'Immer in Samples umrechnen, die Intervallgrösse ist bitweise!! Variiert!
        mdblTestWidth_s = vdblTestWidth_s
        mintTestWidth_smp = vWavFile.mintSamplesPerSec * vdblTestWidth_s
        mdblSurroundBefore_s = vdblSURROUND_BEFORE_ms / 1000.0#
        mdblSurroundAfter_s = vdblSURROUND_AFTER_ms / 1000.0F
        mdblCutBefore_s = vdblCutBefore_ms / 1000.0#
        mdblCutAfter_s = vdblCutAfter_ms / 1000.0#

        mdblTotalRMS = vWavFile.RMS

        ' Int floors the span and +1 includes the start position, e.g. a span of 0.001 s with an
        ' interval of 0.0004 s gives Int(2.5)+1 = 3 tests, at 0, 0.0004 and 0.0008 s.
        mintNClickTest = Int((mdblFileTimeMax_sec - mdblFileTimeMin_sec) / mdblTestInterval_s) + 1

        dtmLastUpdate = Now
        ReDim mClickTest(mintNClickTest - 1)

        For i = 0 To mintNClickTest - 1
            dblClickTestPosition_sec = mdblFileTimeMin_sec + i * mdblTestInterval_s
            mClickTest(i) = CreateClickTest(vWavFile, dblClickTestPosition_sec, vWavFileSharpened)

            ' Progress is reported as a percentage at most about once every 100 ms, which keeps UI
            ' updates from dominating the loop.
            If vProgress IsNot Nothing Then
                If Now.Subtract(dtmLastUpdate).TotalMilliseconds > 100.0# Then
                    vProgress.Value = (i / mintNClickTest) * 100.0#
                    dtmLastUpdate = Now
                End If
            End If
        Next i

        'NOW CALCULATE THE 'SURROUNDING' VALUES FOR EACH CLICK
        For i = 0 To mintNClickTest - 1
            clkMain = mClickTest(i)

            ' The neighbour counts are rounded to Integer, e.g. 10 ms / 0.5 ms gives 20 tests on
            ' each side; they are the same for every i.
            iBefore = mdblSurroundBefore_s / mdblTestInterval_s
            iAfter = mdblSurroundAfter_s / mdblTestInterval_s

            dblBitRMSSum = 0.0#
            dblSampleSpanSum = 0.0#
            intBitCount = 0
            ' The neighbour window is clamped to valid indices, so tests near either end use fewer
            ' neighbours on the clipped side.
            For intIx = MaxInt(i - iBefore, 0) To MinInt(i + iAfter, mintNClickTest - 1)
                clkBin = mClickTest(intIx)
                ' Neighbours whose windows overlap the main test, including the test itself, are
                ' skipped so the click's own energy does not raise its baseline.
                If clkMain.Overlaps(clkBin, mdblTestWidth_s) = False Then
                    dblBitRMS = clkBin.mdblBitRMSFac * mdblTotalRMS
                    ' Squares are summed so that the result below is a root mean square of the
                    ' neighbour RMS values.
                    dblBitRMSSum += (dblBitRMS * dblBitRMS)
                    dblSampleSpanSum += clkBin.mdblSampleSpan_1
                    intBitCount += 1
                End If
            Next intIx

            ' The surrounding RMS is turned back into a factor of the total RMS, while the sample
            ' span is a plain mean; CalcFilter runs only after both are set.
            clkMain.mdblSurroundingRMSFac = Math.Sqrt(dblBitRMSSum / intBitCount) / mdblTotalRMS
            clkMain.mdblSurroundingSampleSpan = dblSampleSpanSum / intBitCount
            clkMain.CalcFilter()

        Next i
    End Sub

    'Call only none of the member arrays are directly or indirectly referenced by external variables, because Erase
    'just clears all member references but keeps the items in memory if any external variable still holds a reference
    Friend Sub Dispose()
        ' The flag makes the later paint and create calls report an unexpected case, and the
        ' erased array makes ClickTestOfPosition return Nothing.
        mblnDisposed = True
        Erase mClickTest
    End Sub


    Private Function IntervalWidth_px(ByVal vArgs As clsWavPaintArgs) As Integer
        ' Pixel width of one interval, taken as the x distance between time 0 and one interval
        ' plus one, and never less than 1.
        IntervalWidth_px = MaxInt(vArgs.PaintXOfFileTime(mdblTestInterval_s, Nothing) - vArgs.PaintXOfFileTime(0.0#, Nothing) + 1, 1)
    End Function

    ''' <summary>
    ''' Computes the test indices visible in the view. The start offset is floored, and the end gets
    ''' one extra interval so that a partly visible last interval is included. Both are clamped to
    ''' 0..mintNClickTest-1, e.g. a view start of 0.0011 s past the first test with an interval of
    ''' 0.0005 s gives From = 2.
    ''' </summary>
    Private Sub PaintCalcIntervalRange(ByVal vArgs As clsWavPaintArgs, ByRef rintIntervalFrom As Integer, ByRef rintIntervalTo As Integer)
        'INTERVAL-INDEX ERRECHNEN DER NOCH IM BILD IST
        rintIntervalFrom = Int((vArgs.FileTimeMin_sec - mdblFileTimeMin_sec) / mdblTestInterval_s)
        rintIntervalFrom = MinMaxInt(rintIntervalFrom, 0, mintNClickTest - 1)

        rintIntervalTo = Int((vArgs.FileTimeMax_sec - mdblFileTimeMin_sec) / mdblTestInterval_s + 1.0#)
        rintIntervalTo = MinMaxInt(rintIntervalTo, 0, mintNClickTest - 1)
    End Sub

    ''' <summary>
    ''' Paints a group of clicks as full-height bars. A group whose first click is confirmed first
    ''' gets its whole cut area filled, with the cut margins added, and then uses the
    ''' suggested-or-confirmed brush for its bars; any other group uses the declined brush.
    ''' </summary>
    Friend Sub PaintHighlight(ByVal g As Graphics, ByVal vWavFile As clsWavFile, ByVal vArgs As clsWavPaintArgs, _
                              ByVal vHighlightClicks As clsWavClicks)

        Dim k As Integer
        Dim brush As Brush

        Dim m1 As Integer
        Dim m2 As Integer

        Dim clk As clsWavClick
        If mblnDisposed Then
            Call UnexpectedCase("")
            Exit Sub
        End If

        If vHighlightClicks IsNot Nothing AndAlso vHighlightClicks.IsEmpty = False Then
            If vHighlightClicks.FirstItem.CutConfirmed = True Then
                m1 = vArgs.PaintXOfFileTime(vHighlightClicks.FirstItem.mdblStart_s - mdblCutBefore_s, Nothing)
                ' The right edge is the last click's window end (rounded sample count / rate) plus
                ' the after-margin.
                m2 = vArgs.PaintXOfFileTime(vHighlightClicks.LastItem.mdblStart_s + mintTestWidth_smp / vWavFile.mintSamplesPerSec + mdblCutAfter_s, Nothing)
                g.FillRectangle(clsWavClickView.mbruCutSuggestedOrConfirmedArea, m1, vArgs.PaintYMin_px, m2 - m1, vArgs.PaintHeight_px)
                brush = clsWavClickView.mbruCutSuggestedOrConfirmedGroup
            Else
                brush = clsWavClickView.mbruCutDeclinedGroup
            End If
            For k = 0 To vHighlightClicks.mClick.Length - 1
                clk = vHighlightClicks.mClick(k)
                m1 = vArgs.PaintXOfFileTime(clk.mdblStart_s, Nothing)
                m2 = vArgs.PaintXOfFileTime(clk.mdblStart_s + mintTestWidth_smp / vWavFile.mintSamplesPerSec, Nothing)

                g.FillRectangle(brush, m1, vArgs.PaintYMin_px, m2 - m1, vArgs.PaintHeight_px)
            Next k
        End If
    End Sub

    Friend Sub PaintFilterStatus(ByVal g As Graphics, ByVal vWavFile As clsWavFile, ByVal vArgs As clsWavPaintArgs, _
                                  ByVal vHighlightClicks As clsWavClicks)
        Dim intIntervalFrom As Integer
        Dim intIntervalTo As Integer
        Dim i As Integer
        Dim intIntervalWidth_px As Integer
        If mblnDisposed Then
            Call UnexpectedCase("")
            Exit Sub
        End If

        Call PaintCalcIntervalRange(vArgs, intIntervalFrom, intIntervalTo)

        'SCHMALE INTERVALLE ZUSAMMENFASSEN, NÜTZT NICHTS, FARBEN WERDEN DANN NUR GEZEICHNET!!
        intIntervalWidth_px = IntervalWidth_px(vArgs)

        For i = intIntervalFrom To intIntervalTo
            ' Each visible test paints itself, all with the same interval width, so adjacent bars
            ' meet without gaps.
            mClickTest(i).PaintFilterStatus(g, vArgs, intIntervalWidth_px)
        Next i
    End Sub

    ''' <summary>
    ''' Measures one window starting at vdblStart_sec. The original samples give the RMS, and the
    ''' sharpened file's samples at the same positions give the span and the crossovers. Both are
    ''' normalized by the original file's maximum possible amplitude, so values are fractions of
    ''' full scale.
    ''' </summary>
    Friend Function CreateClickTest(ByVal vWavFile As clsWavFile, ByVal vdblStart_sec As Double, _
                                     ByVal vWavFileSharpened As clsWavFile) As clsWavClick
        Dim i As Integer
        Dim dblValue As Double
        Dim intValueMaxAmp As Integer
        Dim intCrossOvers As Integer
        Dim dblSampleRMS As Double

        Dim dblSharpenedMin As Double
        Dim dblSharpenedMax As Double
        Dim dblSharpenedSpan As Double

        Dim dblValueSharpened As Double
        Dim dblPreviousSharpened As Double

        Dim intStartSmp As Integer
        Dim intLastSmp As Integer
        Dim dblRange As Double

        Dim dblValues() As Double
        Dim dblSharpened() As Double

        Dim stZ1 As TriState
        Dim dblY1 As Double, dblX1 As Double

        If mblnDisposed Then
            Call UnexpectedCase("")
            Return Nothing
        End If

        ' The start sample is rounded to Integer, and the window is read from that sample on.
        intStartSmp = vdblStart_sec * vWavFile.mintSamplesPerSec
        ' It is clipped so reading stops at mintSampleMax.
        intLastSmp = MinInt(mintTestWidth_smp - 1, vWavFile.mintSampleMax - intStartSmp)

        intValueMaxAmp = vWavFile.MaxPossibleAmp

        ReDim dblValues(intLastSmp)
        ReDim dblSharpened(intLastSmp)

        For i = 0 To intLastSmp
            dblValues(i) = vWavFile.GetSample(intStartSmp + i) / intValueMaxAmp
            dblSharpened(i) = vWavFileSharpened.GetSample(intStartSmp + i) / intValueMaxAmp
        Next i

        ' The min and max start at the extremes, so the first sample replaces both.
        dblSharpenedMin = Double.MaxValue
        dblSharpenedMax = Double.MinValue

        'NOW CALCULATE RMS AND SPAN OF THE SHARPENED SIGNAL
        For i = 0 To intLastSmp
            dblValue = dblValues(i)
            dblSampleRMS += dblValue * dblValue

            dblValueSharpened = dblSharpened(i)
            dblSharpenedMin = MinDbl(dblSharpenedMin, dblValueSharpened)
            dblSharpenedMax = MaxDbl(dblSharpenedMax, dblValueSharpened)
        Next i

        ' The span is set only when at least one sample was read; otherwise it stays 0.
        If dblSharpenedMin < Double.MaxValue Then
            dblSharpenedSpan = dblSharpenedMax - dblSharpenedMin
        End If

        ' The sum is divided by the full window width rather than by the number of samples read,
        ' so a window clipped at the file end gives a lower RMS. A zero mean stays 0 without
        ' calling Sqrt.
        dblSampleRMS /= mintTestWidth_smp
        If dblSampleRMS > 0.0# Then
            dblSampleRMS = Math.Sqrt(dblSampleRMS)
        End If


        'NOW COUNT NUMBER OF CROSSOVERS WITH A MARKED INTERSECTION
        dblRange = 0.0008
        stZ1 = TriState.UseDefault
        For i = 0 To intLastSmp
            dblValueSharpened = dblSharpened(i)

            If i > 0 Then
                Select Case stZ1
                Case TriState.UseDefault
                    If dblValueSharpened > dblPreviousSharpened Then
                        dblY1 = dblPreviousSharpened
                        stZ1 = TriState.True
                    ElseIf dblValueSharpened < dblPreviousSharpened Then
                        dblX1 = dblPreviousSharpened
                        stZ1 = TriState.False
                    End If
                Case TriState.True
                    If dblValueSharpened < dblPreviousSharpened Then
                        ' Example: values 0, 0.001, 0 set dblY1 = 0 on the rise, then at the fall
                        ' 0.001 - 0 > 0.0008, so the count becomes 1 and dblX1 = 0.001.
                        If dblPreviousSharpened - dblY1 > dblRange Then
                            dblX1 = dblPreviousSharpened
                            intCrossOvers += 1
                        ElseIf intCrossOvers > 0 Then
                            intCrossOvers -= 1
                        End If
                        stZ1 = TriState.False
                    End If
                Case TriState.False
                    If dblValueSharpened > dblPreviousSharpened Then
                        If dblX1 - dblPreviousSharpened > dblRange Then
                            dblY1 = dblPreviousSharpened
                            intCrossOvers += 1
                        ElseIf intCrossOvers > 0 Then
                            intCrossOvers -= 1
                        End If
                        stZ1 = TriState.True
                    End If
                End Select
            End If

            dblPreviousSharpened = dblValueSharpened
        Next i

        CreateClickTest = New clsWavClick(vdblStart_sec, dblSampleRMS, mdblTotalRMS, dblSharpenedSpan, intCrossOvers)
    End Function

    ''' <summary>
    ''' Maps a time to a test by flooring its offset from the first test's start, e.g. a first start
    ''' of 1.0 s, an interval of 0.0005 s and a position of 1.0012 s give index Int(2.4) = 2.
    ''' Out-of-range times give Nothing.
    ''' </summary>
    Friend Function ClickTestOfPosition(ByVal vdblPosition_s As Double) As clsWavClick
        Dim intIx As Integer

        If mClickTest Is Nothing Then Return Nothing
        intIx = Int((vdblPosition_s - mClickTest(0).mdblStart_s) / mdblTestInterval_s)

        If intIx < 0 Or intIx >= mClickTest.Length Then Return Nothing
        Return mClickTest(intIx)
    End Function

    ''' <summary>
    ''' Groups tests with CutSuggested into runs in array order. A new run starts when a click
    ''' begins more than 5.1 test widths after the last click of the current run. Returns Nothing
    ''' when no test is suggested, and otherwise an array trimmed to the run count.
    ''' </summary>
    Friend Function ClicksToCut() As clsWavClicks()
        Dim dblMaxGapBetweenClicks_s As Double
        Dim i As Integer
        Dim clk As clsWavClick
        Dim intCut As Integer
        Dim cuts() As clsWavClicks

        dblMaxGapBetweenClicks_s = 5.1 * mdblTestWidth_s
        ReDim cuts(0)

        For i = 0 To mClickTest.Length - 1
            clk = mClickTest(i)
            If clk.CutSuggested Then
                If intCut = 0 OrElse clk.mdblStart_s - cuts(intCut - 1).LastItem.mdblStart_s > dblMaxGapBetweenClicks_s Then
                    If intCut >= cuts.Length Then
                        ' Grows the array by half again, e.g. intCut = 1 gives upper bound
                        ' CInt(3.0) = 3, i.e. four slots.
                        ReDim Preserve cuts(CInt((intCut + 1) * 1.5))
                    End If
                    cuts(intCut) = New clsWavClicks
                    intCut += 1
                End If
                cuts(intCut - 1).Add(clk)
            End If
        Next i

        If intCut = 0 Then Return Nothing
        ReDim Preserve cuts(intCut - 1)
        Return cuts
    End Function

    Friend ReadOnly Property TestWidth_s() As Double
        Get
            TestWidth_s = mdblTestWidth_s
        End Get
    End Property

    Friend ReadOnly Property TotalRMS() As Double
        Get
            TotalRMS = mdblTotalRMS
        End Get
    End Property
End Class

''' <summary>
''' An ordered group of clicks in an array that grows by one per Add and stays Nothing until the
''' first Add. The position getters return -1 and the item getters return Nothing while no click has
''' been added.
''' </summary>
Friend Class clsWavClicks
    Friend mClick() As clsWavClick

    Friend ReadOnly Property IsEmpty() As Boolean
        Get
            Return mClick Is Nothing OrElse mClick.Length = 0
        End Get
    End Property

    Friend Sub Add(ByVal vClick As clsWavClick)
        ' Nothing is ignored, so a group never holds a Nothing entry.
        If vClick Is Nothing Then Exit Sub
        If mClick Is Nothing Then
            ReDim mClick(0)
        Else
            ReDim Preserve mClick(mClick.Length)
        End If
        mClick(mClick.Length - 1) = vClick
    End Sub

    Friend ReadOnly Property FirstItem() As clsWavClick
        Get
            If mClick Is Nothing Then Return Nothing
            Return mClick(0)
        End Get
    End Property

    Friend ReadOnly Property LastItem() As clsWavClick
        Get
            If mClick Is Nothing Then Return Nothing
            Return mClick(mClick.Length - 1)
        End Get
    End Property

    ''' <summary>
    ''' Compares by reference, so an equal but separate click object is not found.
    ''' </summary>
    Friend Function Contains(ByVal vClick As clsWavClick) As Boolean
        Dim i As Integer

        If mClick Is Nothing Then Return False
        For i = 0 To mClick.Length - 1
            If mClick(i) Is vClick Then
                Contains = True
                Exit For
            End If
        Next i
    End Function

    ''' <summary>
    ''' Replaces the list rows with one row per click, using its detailed info. Needs a group with
    ''' clicks, since mClick is read here without a Nothing check.
    ''' </summary>
    Friend Sub ShowDetailedInfo(ByVal vlvw As ListView)
        Dim i As Integer

        vlvw.Items.Clear()
        For i = 0 To mClick.Length - 1
            vlvw.Items.Add(New ListViewItem(mClick(i).DetailedInfo))
        Next i
    End Sub

    Friend ReadOnly Property FirstItemPosition_s() As Double
        Get
            If mClick Is Nothing Then Return -1.0#
            Return mClick(0).mdblStart_s
        End Get
    End Property

    Friend ReadOnly Property LastItemPosition_s() As Double
        Get
            If mClick Is Nothing Then Return -1.0#
            Return mClick(mClick.Length - 1).mdblStart_s
        End Get
    End Property
End Class

''' <summary>
''' Keeps the saved cut decisions as items in mItem, counted by mintNItem. The array may have spare
''' slots beyond the count, so every loop uses mintNItem rather than the array length.
''' </summary>
Friend Class clsWavClickCutHistory
    Friend mItem() As clsWavClickCutHistoryItem
    Friend mintNItem As Integer

    ''' <summary>
    ''' Converts every click of every group into a history item for the given wave file. An existing
    ''' item with the same hash and start time is replaced, so the latest decision wins; otherwise
    ''' the item is appended. Groups without clicks are skipped.
    ''' </summary>
    Friend Sub Add(ByVal vstrWavPF As String, ByVal vClicks() As clsWavClicks)
        Dim j As Integer
        Dim cc As clsWavClicks
        Dim blnMatchFound As Boolean
        Dim clk As clsWavClick
        Dim k As Integer
        Dim clkItem As clsWavClickCutHistoryItem
        Dim i As Integer
        If vClicks Is Nothing Then Exit Sub

        For j = 0 To vClicks.Length - 1
            cc = vClicks(j)
            If cc.mClick Is Nothing Then Continue For

            For k = 0 To cc.mClick.Length - 1
                clk = cc.mClick(k)
                clkItem = clk.ToHistoryItem(vstrWavPF)

                blnMatchFound = False
                For i = 0 To mintNItem - 1
                    If mItem(i).MatchesWavFileAndPosition(clkItem) Then
                        mItem(i) = clkItem
                        blnMatchFound = True
                        Exit For
                    End If
                Next i

                If blnMatchFound = False Then Call Add(clkItem)
            Next k
        Next j
    End Sub

    Friend Sub Add(ByVal vNewItem As clsWavClickCutHistoryItem)
        ' The count is raised first, and the array is enlarged when it is too short. E.g. at count
        ' 3 with length 3, the upper bound becomes CInt(4.5) = 4, which VB rounds to even, giving
        ' length 5.
        mintNItem += 1
        If mItem Is Nothing OrElse mItem.Length - 1 < mintNItem Then
            ReDim Preserve mItem(CInt(mintNItem * 1.5))
        End If

        mItem(mintNItem - 1) = vNewItem
    End Sub

    ''' <summary>
    ''' Returns -1 unless every write succeeds, and 0 otherwise. Writes two Int32 header values, the
    ''' item count, then each item in order. Any exception is handed to the clsSecureSave instance,
    ''' and the streams are closed in Finally before FinishAndDispose runs.
    ''' </summary>
    Friend Function Save(ByVal vstrPathFile As String) As Integer
        Save = -1

        Dim fs As System.IO.FileStream = Nothing
        Dim brw As System.IO.BinaryWriter = Nothing

        Dim ss As New clsSecureSave(vstrPathFile)

        Try
            Dim i As Integer

            fs = New System.IO.FileStream(ss.SavePathFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
            brw = New System.IO.BinaryWriter(fs, gencIO)

            brw.Write(10000)
            brw.Write(40050)

            brw.Write(mintNItem)
            For i = 0 To mintNItem - 1
                Call mItem(i).Save(brw)
            Next i

            Save = 0
        Catch ex As Exception
            ss.Exception(ex)
        Finally
            SecureClose(brw, fs)
        End Try

        ss.FinishAndDispose(False)
    End Function

    ''' <summary>
    ''' Reads the two header values in the order Save wrote them. The first must not exceed 40050 or
    ''' the load fails through VersionError, and the second is passed to each item so its layout can
    ''' depend on it. Returns 0 on success and -1 on failure. A stored count of 0 leaves the old
    ''' mItem array in place but sets the count to 0.
    ''' </summary>
    Friend Function Load(ByVal vstrPathFile As String) As Integer
        Dim fs As System.IO.FileStream = Nothing
        Dim brd As System.IO.BinaryReader = Nothing
        Dim intVersion As Integer
        Dim intFileVersion As Integer

        Try
            Dim i As Integer

            fs = New System.IO.FileStream(vstrPathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            brd = New System.IO.BinaryReader(fs, gencIO)

            intVersion = brd.ReadInt32
            intFileVersion = brd.ReadInt32

            If 40050 < intVersion Then
                Call VersionError(vstrPathFile, intVersion)
                Load = -1
                GoTo FAILED
            End If

            mintNItem = brd.ReadInt32
            If 0 < mintNItem Then
                ReDim mItem(mintNItem - 1)
                For i = 0 To mintNItem - 1
                    mItem(i) = New clsWavClickCutHistoryItem(brd, intFileVersion)
                Next i
            End If
        Catch ex As Exception
            Load = -1
            GoTo FAILED
        Finally
            SecureClose(brd, fs)
        End Try
        Return 0

FAILED:
        Return Load
    End Function

    ''' <summary>
    ''' Among history items similar to vClick, counts those marked as declined and returns 1 minus
    ''' their share, e.g. 4 matches with 1 declined give 0.75. With no match it returns -1.
    ''' rintMatchCount is added to, not reset, so callers pass 0 to get the count of this call
    ''' alone.
    ''' </summary>
    Friend Function Probability(ByVal vClick As clsWavClick, ByRef rintMatchCount As Integer) As Double
        Dim intCut As Integer
        Dim item As clsWavClickCutHistoryItem
        Dim i As Integer

        For i = 0 To mintNItem - 1
            item = mItem(i)
            If vClick.IsSimilarTo(item) Then
                rintMatchCount += 1
                If item.mtriCutConfirmed = TriState.False Then
                    intCut += 1
                End If
            End If
        Next i

        If rintMatchCount = 0 Then Return -1.0#
        Return 1.0# - intCut / rintMatchCount
    End Function
End Class

''' <summary>
''' A history entry is a click plus an integer hash that identifies its wave file.
''' </summary>
Friend Class clsWavClickCutHistoryItem
    Inherits clsWavClick

    Friend mintWavePFHash As Integer 'Because we do not save the original wav directions. The files only savedin the Software directory tree

    Friend Sub New(ByVal vModel As clsWavClick, ByVal vintWavePFHash As Integer)
        MyBase.New(vModel)
        mintWavePFHash = vintWavePFHash
    End Sub

    Friend Sub New(ByVal brd As System.IO.BinaryReader, ByVal vintFileVersion As Integer)
        ' Base fields are read first and the hash last, mirroring the order Save writes them.
        MyBase.New(brd, vintFileVersion)
        mintWavePFHash = brd.ReadInt32
    End Sub

    Friend Sub Save(ByVal bwr As System.IO.BinaryWriter)
        Call MyBase.Save(bwr)
        bwr.Write(mintWavePFHash)
    End Sub

    Friend Function MatchesWavFileAndPosition(ByVal vItem As clsWavClickCutHistoryItem) As Boolean
        If mintWavePFHash <> vItem.mintWavePFHash Then Return False
        ' Start times must be exactly equal as Doubles, which holds for positions taken from the
        ' same interval grid.
        If mdblStart_s <> vItem.mdblStart_s Then Return False
        Return True
    End Function
End Class
