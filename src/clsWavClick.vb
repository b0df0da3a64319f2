' Holds one detected click in a WAV/DSP file: its start time, measured loudness, span and turn
' features, and whether a cut there was confirmed or declined. It can be built from fresh
' measurements, copied from another click, or read from a binary stream. Each feature is scored by
' the piecewise-linear Score helper, and the scores are summed in TotalScore, which CalcFilter
' compares with 450 to set the cut suggestion. Evaluating any score also ORs filter bits into
' mintFilter. PaintFilterStatus relies on CalcFilter having run, which Load does itself but the
' measurement constructor does not.
Option Strict On
Option Explicit On 
Class clsWavClick
    ''' <summary>Start of block to be cut out</summary>
    ''' <remarks>in seconds in DSP file time
    ''' to calculate end of block take start of next block</remarks>
    Friend mdblStart_s As Double
    ''' <summary>
    ''' Click RMS as a fraction of the total RMS (set in the measurement constructor), so BitRMS can
    ''' rescale it for any total.
    ''' </summary>
    Friend mdblBitRMSFac As Double
    Friend mdblSampleSpan_1 As Double
    Friend mintTurns As Integer
    ''' <summary>
    ''' Surrounding RMS relative to total RMS. The measurement constructor leaves it at 0 until a
    ''' caller assigns it.
    ''' </summary>
    Friend mdblSurroundingRMSFac As Double
    Friend mdblSurroundingSampleSpan As Double
    ''' <summary>
    ''' Set only by CalcFilter. Save does not write it, so Load recomputes it.
    ''' </summary>
    Friend mblnSuggest As Boolean

    ''' <summary>
    ''' UseDefault means undecided. CutConfirmed treats only False as a decline.
    ''' </summary>
    Friend mtriCutConfirmed As TriState
    ''' <summary>
    ''' Bit set of menuFilterFlag values, filled as a side effect of the Score calls.
    ''' </summary>
    Private mintFilter As Integer


    ''' <summary>
    ''' Copies every field, including the suggestion and filter bits, so the copy needs no
    ''' CalcFilter call.
    ''' </summary>
    Protected Sub New(ByVal vModel As clsWavClick)
        With vModel
            mdblStart_s = .mdblStart_s
            mdblBitRMSFac = .mdblBitRMSFac
            mdblSampleSpan_1 = .mdblSampleSpan_1
            mintTurns = .mintTurns
            mdblSurroundingRMSFac = .mdblSurroundingRMSFac
            mdblSurroundingSampleSpan = .mdblSurroundingSampleSpan
            mblnSuggest = .mblnSuggest
            mtriCutConfirmed = .mtriCutConfirmed
            mintFilter = .mintFilter
        End With
    End Sub

    Friend Sub New(ByVal brd As System.IO.BinaryReader, ByVal vintFileVersion As Integer)
        Call Load(brd, vintFileVersion)
    End Sub

    ''' <summary>
    ''' Example: a bit RMS of 0.03 against a total of 0.5 stores a factor of 0.06. Callers must set
    ''' the surrounding fields and then call CalcFilter before painting.
    ''' </summary>
    Friend Sub New(ByVal vdblStart_s As Double, ByVal vdblBitRMS As Double, ByVal vdblTotalRMS As Double, ByVal vdblSampleSpan_1 As Double, ByVal vintTurns As Integer)
        mdblStart_s = vdblStart_s
        mdblBitRMSFac = vdblBitRMS / vdblTotalRMS
        mdblSampleSpan_1 = vdblSampleSpan_1
        mintTurns = vintTurns
        'Yet Undefined
        mtriCutConfirmed = TriState.UseDefault
    End Sub

    ''' <summary>
    ''' Draws a bar along the bottom edge starting at the click's x position. A suggested cut gets a
    ''' 7 px bar coloured by confirmation. Otherwise the first set flag, in the fixed order below,
    ''' picks a 3 px bar. With no suggestion and no flag nothing is drawn.
    ''' </summary>
    Friend Sub PaintFilterStatus(ByVal g As System.Drawing.Graphics,
                                       ByVal vArgs As clsWavPaintArgs,
                                       ByVal vintIntervalWidth_px As Integer)
        Dim bru As System.Drawing.Brush
        Dim intHeight_px As Integer
        Dim intPx_x As Integer
        intPx_x = vArgs.PaintXOfFileTime(mdblStart_s, Nothing)
        intHeight_px = 3
        If mblnSuggest Then
            If CutConfirmed Then
                bru = clsWavClickView.mbruCutSuggestedOrConfirmed
            Else
                bru = clsWavClickView.mbruCutDeclined
            End If
            intHeight_px = 7
        ElseIf Me(menuFilterFlag.BitRMSFacTooLow) Then
            bru = clsWavClickView.mbruBitRMSTooLow
        ElseIf Me(menuFilterFlag.BitRMSFacTooHigh) Then
            bru = clsWavClickView.mbruBitRMSTooHigh
        ElseIf Me(menuFilterFlag.SurroundingRMSTooHigh) Then
            bru = clsWavClickView.mbruSurroundingRMSTooHigh
        ElseIf Me(menuFilterFlag.SurroundingSampleSpanTooHigh) Then
            bru = clsWavClickView.mbruSurroundingSampleSpanTooHigh
        ElseIf Me(menuFilterFlag.SurroundingQuotaTooLow) Then
            bru = clsWavClickView.mbruSurroundingQuotaTooLow
        ElseIf Me(menuFilterFlag.NotEnoughTurns) Then
            bru = clsWavClickView.mbruNotEnoughTurns
        Else
            Exit Sub
        End If
        ' The y value puts the bar's bottom edge on PaintYMax_px.
        g.FillRectangle(bru,
                        intPx_x,
                        vArgs.PaintYMax_px - intHeight_px,
                        vintIntervalWidth_px,
                        intHeight_px)
    End Sub

    Friend ReadOnly Property CutSuggested As Boolean
        Get
            Return mblnSuggest
        End Get
    End Property

    ''' <summary>
    ''' An undecided (UseDefault) suggestion counts as confirmed. Only an explicit False declines
    ''' it.
    ''' </summary>
    Friend ReadOnly Property CutConfirmed As Boolean
        Get
            If CutSuggested = False _
            OrElse mtriCutConfirmed = TriState.False _
            Then Return False
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Above 0.1 the cut is shown as "sub" in DetailedInfo, not as "cut".
    ''' </summary>
    Friend ReadOnly Property CutBySubtractingSharpenedCurve As Boolean
        Get
            Return mdblSurroundingRMSFac > 0.1
        End Get
    End Property

    Friend ReadOnly Property BitRMS(ByVal vdblTotalRMS As Double) As Double
        Get
            Return mdblBitRMSFac * vdblTotalRMS
        End Get
    End Property

    Friend ReadOnly Property SurroundingRMS(ByVal vdblTotalRMS As Double) As Double
        Get
            Return mdblSurroundingRMSFac * vdblTotalRMS
        End Get
    End Property

    ''' <summary>
    ''' Returns eight display lines: position, RMS factors ×1000, spans ×10000 with their quota,
    ''' turns, then the score breakdown and total. Reading it evaluates every score, so it also sets
    ''' filter bits.
    ''' </summary>
    Friend ReadOnly Property DetailedInfo() As String()
        Get
            Dim strCutActionSuggested As String
            If mblnSuggest = False Then
                strCutActionSuggested = "---"
            ElseIf CutBySubtractingSharpenedCurve Then
                strCutActionSuggested = "sub"
            Else
                strCutActionSuggested = "cut"
            End If
            Return New String() {
            Tx("~1", clsWavClickView.CultStrOfPosition(mdblStart_s)),
            Tx("~1 / ~2", _
               CultStr(1000 * mdblBitRMSFac, 0, True), _
               CultStr(1000 * mdblSurroundingRMSFac, 0, True)),
            Tx("~1 / ~2 = ~3", _
               CultStr(10000 * mdblSampleSpan_1, 0, True), _
               CultStr(10000 * mdblSurroundingSampleSpan, 0, True), _
               CultStr(mdblSampleSpan_1 / mdblSurroundingSampleSpan, 1, True)),
            Tx("~1", CultStr(mintTurns, True)),
            Tx("~1 + ~2", _
               CultStr(ScoreRMSFac, 0, False), _
               CultStr(ScoreSurroundingRMSFac, 0, False)),
            Tx("+ ~1 + ~2", _
               CultStr(ScoreSurroundingSampleSpan, 0, False), _
               CultStr(ScoreSampleSpanQuota, 0, False)),
            Tx("+ ~1", _
               CultStr(ScoreTurns, 0, False)),
            Tx("= ~1 ~2", _
               CultStr(TotalScore, 0, False), _
               strCutActionSuggested)}
        End Get
    End Property

    ''' <summary>
    ''' Left-pads the ×10000 value with two spaces per missing digit, plus one extra below four
    ''' digits. Example: "12" becomes one space, four spaces, then "12"; "1234" gets two spaces.
    ''' </summary>
    Private Function CultStr2(vdblValue As Double) As String
        Dim strReturn As String
        Dim strValue As String
        strReturn = ""
        strValue = CultStr(10000 * vdblValue, 0, True)
        If strValue.Length < 4 Then
            Return " " & New String(" "c, 2 * (4 - strValue.Length)) & strValue
        ElseIf strValue.Length < 5 Then
            Return New String(" "c, 2 * (5 - strValue.Length)) & strValue
        End If

        Return strValue
    End Function

    ''' <summary>
    ''' Field order here must match Load exactly. The filter bits and the suggestion are not stored.
    ''' </summary>
    Friend Sub Save(ByVal bwr As System.IO.BinaryWriter)
        bwr.Write(mdblStart_s)
        bwr.Write(mdblBitRMSFac)
        bwr.Write(mdblSampleSpan_1)
        bwr.Write(mintTurns)
        bwr.Write(mdblSurroundingRMSFac)
        bwr.Write(mdblSurroundingSampleSpan)
        ' The TriState is written as Int16: True is -1, UseDefault is -2 and False is 0.
        bwr.Write(CShort(mtriCutConfirmed))
    End Sub

    Protected Sub Load(ByVal brd As System.IO.BinaryReader, ByVal vintFileVersion As Integer) 'vintFileVersion is currently not relevant, switch maintained
        Dim intCutConfirmed As Integer
        mdblStart_s = brd.ReadDouble
        mdblBitRMSFac = brd.ReadDouble
        mdblSampleSpan_1 = brd.ReadDouble
        mintTurns = brd.ReadInt32
        mdblSurroundingRMSFac = brd.ReadDouble
        mdblSurroundingSampleSpan = brd.ReadDouble
        ' Any stored value other than -1 or -2 loads as False.
        intCutConfirmed = brd.ReadInt16
        Select Case intCutConfirmed
            Case -1 : mtriCutConfirmed = TriState.True
            Case -2 : mtriCutConfirmed = TriState.UseDefault
            Case Else : mtriCutConfirmed = TriState.False
        End Select
        ' Rebuilds the suggestion, and through the scores the filter bits, since neither is in the
        ' stream.
        Call CalcFilter()
    End Sub

    <Flags()>
    Friend Enum menuFilterFlag
        None = &H0
        BitRMSFacTooLow = &H1
        BitRMSFacTooHigh = &H2
        SurroundingRMSTooHigh = &H4
        SurroundingSampleSpanTooHigh = &H8
        SurroundingQuotaTooLow = &H10
        NotEnoughTurns = &H20
    End Enum

    ''' <summary>
    ''' As the class's default property it allows Me(flag). Get is true if any bit of the given mask
    ''' is set. Set ORs the bits in, so bits only accumulate.
    ''' </summary>
    Friend Default Property FilterFlag(ByVal veintFlag As menuFilterFlag) As Boolean
        Get
            Return (mintFilter And veintFlag) <> 0
        End Get
        Set(ByVal value As Boolean)
            mintFilter = mintFilter Or veintFlag
        End Set
    End Property

    ''' <summary>
    ''' Scores ScoreMin below ValueMin, ramps linearly to ScoreMid between ValueMin and ValueMid1,
    ''' stays at ScoreMid up to ValueMid2, ramps to ScoreMax at ValueMax, and stays at ScoreMax
    ''' above that. Any value outside the middle plateau sets the matching low or high flag,
    ''' including values on the ramps.
    ''' </summary>
    Private Function Score(ByVal vdblScoreMin As Double, ByVal vdblScoreMid As Double, ByVal vdblScoreMax As Double,
                                         ByVal vdblValue As Double,
                                         ByVal vdblValueMin As Double, ByVal vdblValueMid1 As Double, ByVal vdblValueMid2 As Double, ByVal vdblValueMax As Double,
                                         Optional ByVal veintFilterFlagLow As menuFilterFlag = menuFilterFlag.None,
                                         Optional ByVal veintFilterFlagHigh As menuFilterFlag = menuFilterFlag.None) As Double
        'Scoring between ValueMid1 and ValueMid2
        'Scoring below ValueMin and above ValueMax is const
        'Filtering below ValueMin and above ValueMax is done by corresponding FilterFlag

        If vdblValue < vdblValueMin Then
            Me(veintFilterFlagLow) = True
            Return vdblScoreMin
        ElseIf vdblValue > vdblValueMax Then
            Me(veintFilterFlagHigh) = True
            Return vdblScoreMax
        ElseIf vdblValue < vdblValueMid1 Then
            Me(veintFilterFlagLow) = True
            ' Example with ScoreRMSFac: a factor of 0.0125 gives 0 + (0.0075 / 0.015) × 100 = 50.
            Return vdblScoreMin _
            + (vdblValue - vdblValueMin) / (vdblValueMid1 - vdblValueMin) _
            * (vdblScoreMid - vdblScoreMin)
        ElseIf vdblValue > vdblValueMid2 Then
            Me(veintFilterFlagHigh) = True
            ' Example with ScoreSampleSpanQuota: a quota of 15 gives 100 + (5 / 10) × 100 = 150.
            Return vdblScoreMid _
            + (vdblValue - vdblValueMid2) / (vdblValueMax - vdblValueMid2) _
            * (vdblScoreMax - vdblScoreMid)
        End If
        Return vdblScoreMid
    End Function

    ''' <summary>
    ''' Full 100 for factors 0.02 to 2. The score falls to 0 toward 0.005 or 3 and stays 0 beyond
    ''' them.
    ''' </summary>
    Friend ReadOnly Property ScoreRMSFac As Double
        Get
            Return Score(0, 100, 0, _
                         mdblBitRMSFac, _
                         0.005, 0.02, 2, 3, _
                         menuFilterFlag.BitRMSFacTooLow, _
                         menuFilterFlag.BitRMSFacTooHigh)
        End Get
    End Property


    Friend ReadOnly Property ScoreSurroundingRMSFac As Double
        Get
            ' Because ValueMin and ValueMid1 are both 0, only negative factors fall below the
            ' plateau. A factor of 0.15 scores 100 − 0.5 × 100 = 50.
            Return Score(100, 100, 0, _
                         mdblSurroundingRMSFac, _
                         0, 0, 0.12, 0.18, _
                         menuFilterFlag.None, _
                         menuFilterFlag.SurroundingRMSTooHigh)
        End Get
    End Property

    Friend ReadOnly Property ScoreSurroundingSampleSpan As Double
        Get
            Return Score(100, 100, 0, _
                         mdblSurroundingSampleSpan, _
                         0, 0, 0.01, 0.03, _
                         menuFilterFlag.None, _
                         menuFilterFlag.SurroundingSampleSpanTooHigh)
        End Get
    End Property

    ''' <summary>
    ''' Quotas above 10 earn a bonus of up to 200.
    ''' </summary>
    Friend ReadOnly Property ScoreSampleSpanQuota As Double
        Get
            Return Score(0, 100, 200, _
                         mdblSampleSpan_1 / mdblSurroundingSampleSpan, _
                         2, 3, 10, 20, _
                         menuFilterFlag.SurroundingQuotaTooLow, _
                         menuFilterFlag.None)
        End Get
    End Property

    Friend ReadOnly Property ScoreTurns As Double
        Get
            ' Turns are whole numbers, so 2 turns lands on the lower ramp at exactly 0 and sets
            ' NotEnoughTurns. Each turn from 3 to 10 scores 100, and 20 or more scores 200.
            Return Score(0, 100, 200, _
                         mintTurns, _
                         2, 3, 10, 20, _
                         menuFilterFlag.NotEnoughTurns, _
                         menuFilterFlag.None)
        End Get
    End Property

    ''' <summary>
    ''' Sums the five scores, at most 700. If any single score is exactly 0, the sum is negated, so
    ''' CalcFilter can never suggest that click.
    ''' </summary>
    Friend ReadOnly Property TotalScore As Double
        Get
            Dim dblScoreRMSFac As Double = ScoreRMSFac
            Dim dblScoreSurroundingRMSFac As Double = ScoreSurroundingRMSFac
            Dim dblScoreSurroundingSampleSpan As Double = ScoreSurroundingSampleSpan
            Dim dblScoreSampleSpanQuota As Double = ScoreSampleSpanQuota
            Dim dblScoreTurns As Double = ScoreTurns
            TotalScore = dblScoreRMSFac + dblScoreSurroundingRMSFac + dblScoreSurroundingSampleSpan + dblScoreSampleSpanQuota + dblScoreTurns
            If dblScoreRMSFac = 0.0 _
            Or dblScoreSurroundingRMSFac = 0.0 _
            Or dblScoreSurroundingSampleSpan = 0.0 _
            Or dblScoreSampleSpanQuota = 0.0 _
            Or dblScoreTurns = 0.0 _
            Then
                TotalScore = -TotalScore
            End If
        End Get
    End Property

    Friend Sub CalcFilter()
        ' Example: all five scores on their plateaus give 500, which is suggested. One quota score
        ' of 40 instead gives 440, which is not.
        mblnSuggest = TotalScore >= 450
    End Sub

    Friend Function ToHistoryItem(ByVal vstrWavPF As String) As clsWavClickCutHistoryItem
        ' The history item keeps only the hash code of the path string, not the string itself.
        Return New clsWavClickCutHistoryItem(Me, vstrWavPF.GetHashCode)
    End Function

    ''' <summary>
    ''' Compares only the RMS factors and the surrounding span, each within a fixed absolute
    ''' tolerance. Start time and turns are ignored.
    ''' </summary>
    Friend Function IsSimilarTo(vHistoryItem As clsWavClick) As Boolean
        If Math.Abs(mdblBitRMSFac - vHistoryItem.mdblBitRMSFac) > 0.034 Then Return False
        If Math.Abs(mdblSurroundingRMSFac - vHistoryItem.mdblSurroundingRMSFac) > 0.017 Then Return False
        If Math.Abs(mdblSurroundingSampleSpan - vHistoryItem.mdblSurroundingSampleSpan) > 0.001 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Treats each click as the window from its start to start + width and reports whether the two
    ''' windows intersect. Example: starts of 1.0 and 1.004 with width 0.005 overlap, but with width
    ''' 0.004 they only touch, which returns False.
    ''' </summary>
    Friend Function Overlaps(ByVal vClick As clsWavClick,
                             ByVal vdblTestWidth_s As Double) As Boolean
        If mdblStart_s + vdblTestWidth_s <= vClick.mdblStart_s Then Return False
        If vClick.mdblStart_s + vdblTestWidth_s <= mdblStart_s Then Return False
        Return True
    End Function

End Class
