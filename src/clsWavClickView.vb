''' <summary>
''' Keeps the state for reviewing suggested click cuts in a loaded wav: the click groups taken from
''' a clsWavClickGraph, which group is current, and the visible time window and vertical zoom picked
''' from the shared step tables. Moving to another group or changing the X step goes through
''' RefreshXRange, which centres mdblXFrom_s..mdblXTo_s on the middle of the current group; ZoomIn
''' narrows that window until the next recentring. The window fields feed FileTimeAt, the
''' paint-argument builders, PaintOverview and CreateWavSects. The cut decision is toggled per group
''' but stored on every click, and Cut applies the confirmed groups to a clsWavSects.
''' </summary>
Friend Class clsWavClickView
    ''' <summary>
    ''' Visible window widths in seconds, narrowest first; mintCurIXRange indexes this table, so
    ''' inserting or reordering entries changes which width a SetXRange fraction selects.
    ''' </summary>
    Friend Shared mdblXRange_sec() As Double = _
        New Double() {0.025, 0.05, 0.1, 0.2, 0.3, 0.4, 0.6, 0.8, 1, 1.2, 1.6, 2, 2.4, 2.8, 3.2, 4, 4.8}
    ''' <summary>
    ''' Vertical zoom factors, smallest first, indexed by mintCurIYEnlargement; MaxYEnlargement
    ''' reports the last entry, 48.
    ''' </summary>
    Friend Shared mdblYEnlargement() As Double = _
        New Double() {1, 2, 4, 8, 12, 16, 24, 32, 40, 48}
    ''' <summary>
    ''' Shared pens and brushes are created once for all instances; PaintOverview fills the current
    ''' window with this gray and uses red on pink for confirmed groups, green on light green for
    ''' the others.
    ''' </summary>
    Friend Shared mbruOVERVIEW_CUR_POSITION As Brush = New SolidBrush( _
        Color.DarkGray)
    Friend Shared mpenCutSuggested As New Pen( _
        Color.Red)
    Friend Shared mbruCutSuggestedOrConfirmed As Brush = New SolidBrush( _
        Color.Red)
    Friend Shared mbruCutSuggestedOrConfirmedGroup As Brush = New SolidBrush( _
        Color.Pink)
    Friend Shared mbruCutSuggestedOrConfirmedArea As Brush = New SolidBrush( _
        clsColors.ColTransition(Color.Pink, Color.White, 0.5F))
    Friend Shared mpenCutDeclined As New Pen( _
        Color.Green)
    Friend Shared mbruCutDeclined As Brush = New SolidBrush( _
        Color.Green)
    Friend Shared mbruCutDeclinedGroup As Brush = New SolidBrush( _
        Color.LightGreen)
    Friend Shared mbruBitRMSTooLow As Brush = New SolidBrush( _
        Color.LightGray)
    Friend Shared mbruBitRMSTooHigh As Brush = New SolidBrush( _
        Color.LightBlue)
    Friend Shared mbruSurroundingRMSTooHigh As Brush = New SolidBrush( _
        Color.Blue)
    Friend Shared mbruSurroundingSampleSpanTooHigh As Brush = New SolidBrush( _
        Color.Blue)
    Friend Shared mbruSurroundingQuotaTooLow As Brush = New SolidBrush( _
        Color.DarkGray)
    Friend Shared mbruNotEnoughTurns As Brush = New SolidBrush( _
        Color.Gray)
    Friend mClicks() As clsWavClicks
    ' (NOTHING (no wav loaded/ no clicks detected) or 1st element of array corresponds to 1st value of knot array)
    Friend mdblTestWidth_s As Double
    Friend mdblDuration_s As Double
    ''' <summary>
    ''' Index of the current group in mClicks; CurClicks returns Nothing whenever it lies outside
    ''' the array.
    ''' </summary>
    Friend mintCurItem As Integer
    Friend mintCurIXRange As Integer
    Friend mintCurIYEnlargement As Integer

    ''' <summary>
    ''' Visible window in file seconds, written by RefreshXRange and CalcXRange and narrowed by
    ''' ZoomIn; it is not tied back to mintCurIXRange, so a zoom lasts only until the next
    ''' recentring.
    ''' </summary>
    Friend mdblXFrom_s As Double
    Friend mdblXTo_s As Double
    ''' <summary>
    ''' Cached factor from mdblYEnlargement, kept in step by RefreshYEnlargement.
    ''' </summary>
    Friend mdblCurYEnlargement As Double

    ''' <summary>
    ''' Duration, test width and mintCurItem must be set before SetXRange, because RefreshXRange
    ''' reads them through CurClicks. SetXRange(0.4) gives 0.4 * 16 = 6.4, stored as index 6, a 0.6
    ''' s window; SetYEnlargement(0.6) gives 5.4, index 5, factor 16. Every click then starts as
    ''' declined, and moving to the last group recentres the window once more.
    ''' </summary>
    Friend Sub New(ByVal vGraph As clsWavClickGraph, ByVal vWavFile As clsWavFile, ByVal vblnMoveToLastItem As Boolean)
        '-Aufwand: 1 PT
        mClicks = vGraph.ClicksToCut()
        mdblTestWidth_s = vGraph.TestWidth_s
        mdblDuration_s = vWavFile.Duration
        mintCurItem = 0
        SetXRange(0.4)
        SetYEnlargement(0.6)
        SetConfirmationToAll(TriState.False)
        If vblnMoveToLastItem Then MoveToLastItem()
    End Sub
    ''' <summary>
    ''' Exit Property leaves the reference result unset, so this yields Nothing when there are no
    ''' groups or the index is out of range; callers test for Nothing before use.
    ''' </summary>
    Friend ReadOnly Property CurClicks() As clsWavClicks
        Get
            '-Aufwand: 1 PT
            If mClicks Is Nothing Then Exit Property
            If mintCurItem < 0 Or mintCurItem >= mClicks.Length Then Exit Property
            Return mClicks(mintCurItem)
        End Get
    End Property
    Friend ReadOnly Property CurClicksInfo() As String
        Get
            '-Aufwand: 1 PT
            Dim strInfo As String

            If mClicks Is Nothing Then
                strInfo = Tx("Keine Vorschläge verfügbar.")
            Else
                ' Shows the 1-based position of the current group, the group count and the start
                ' of its first click as formatted by CultStrOfPosition, e.g. the third of 12
                ' groups reads as 3 of 12.
                strInfo = Tx("Vorschlag ~1 von ~2 an Position ~3", _
                    CultStr(mintCurItem + 1, True), CultStr(mClicks.Length), _
                    CultStrOfPosition(CurClicks.FirstItem.mdblStart_s) _
                    )
            End If
            Return strInfo
        End Get
    End Property
    ''' <summary>
    ''' Fills the label with the history's probability for the current group's first click and lets
    ''' the group list its own details; with no current group only the list is cleared and the label
    ''' keeps its old text.
    ''' </summary>
    Friend Sub ShowCurClicksInfoDetailed(ByVal vHistory As clsWavClickCutHistory, ByVal vlblProbability As System.Windows.Forms.Label, ByVal vlvw As System.Windows.Forms.ListView)
        '-Aufwand: 3 PT
        Dim dblProbability As Double
        Dim intQuota As Integer
        Dim grpClicks As clsWavClicks

        grpClicks = CurClicks
        If grpClicks Is Nothing Then
            vlvw.Clear()
        Else
            dblProbability = vHistory.Probability(grpClicks.FirstItem, intQuota)
            ' A sample count of 0 gives no basis for a percentage, so a fixed text is shown;
            ' otherwise the probability is scaled by 100, e.g. 0.25 shows as 25.
            If intQuota = 0 Then
                vlblProbability.Text = "Wahrscheinlichkeit: unbekannt"
            Else
                vlblProbability.Text = Tx("Wahrscheinlichkeit: ~1% (Stichprobe ~2)", _
                    CultStr(dblProbability * 100, 0, False), CultStr(intQuota, True))
            End If
            CurClicks.ShowDetailedInfo(vlvw)
        End If
    End Sub
    ''' <summary>
    ''' Returns 0 when no groups exist, the Integer default left by Exit Property.
    ''' </summary>
    Friend ReadOnly Property ClicksCounts() As Integer
        Get
            '-Aufwand: 1 PT
            If mClicks Is Nothing Then Exit Property
            Return mClicks.Length
        End Get
    End Property
    ''' <summary>
    ''' Counts groups, not clicks: each group's decision is read from its first click, which
    ''' ChangeConfirmation and SetConfirmationToAll keep equal to the rest of the group. Returns 0
    ''' without groups.
    ''' </summary>
    Friend ReadOnly Property CutConfirmedCount() As Integer
        Get
            '-Aufwand: 1 PT
            Dim intCount As Integer
            Dim intItem As Integer
            Dim grpClicks As clsWavClicks

            If mClicks Is Nothing Then Exit Property
            For intItem = 0 To mClicks.Length - 1
                grpClicks = mClicks(intItem)
                If grpClicks.FirstItem.CutConfirmed Then intCount = intCount + 1
            Next intItem
            Return intCount
        End Get
    End Property
    ''' <summary>
    ''' Formats seconds as optional hours, then minutes, seconds and milliseconds. For 3725.4567 s:
    ''' whole seconds 3725 leave the fraction 0.4567; 3725 \ 60 = 62 min rest 5 s; 62 \ 60 = 1 h
    ''' rest 2 min; Int(456.7) = 456 ms, so milliseconds are truncated, not rounded. Hours are left
    ''' out when zero.
    ''' </summary>
    Friend Shared Function CultStrOfPosition(ByVal vdblPosition_s As Double) As String
        '-Aufwand: 1 PT
        Dim intMin As Int32
        Dim intHour As Int32
        Dim intSec As Int32

        intSec = Int(vdblPosition_s)
        ' The parameter is reused to hold only the fractional part for the millisecond field.
        vdblPosition_s = vdblPosition_s - CSng(intSec)
        intMin = intSec \ 60
        intSec = intSec - intMin * 60
        intHour = intMin \ 60
        intMin = intMin - intHour * 60
        CultStrOfPosition = ""
        If intHour > 0 Then CultStrOfPosition = DataStr(intHour) & ":"
        CultStrOfPosition = CultStrOfPosition & _
            DataStrDigits(intMin, 2, True) & ":" & _
            DataStrDigits(intSec, 2, True) & "," & _
            DataStrDigits(Int(vdblPosition_s * 1000), 3, True)
    End Function
    ''' <summary>
    ''' Returns False at the widest step and True after widening and recentring; DecreaseXRange
    ''' mirrors this at the narrowest step.
    ''' </summary>
    Friend Function IncreaseXRange() As Boolean
        '-Aufwand: 1 PT
        If mintCurIXRange >= mdblXRange_sec.Length - 1 Then Exit Function
        mintCurIXRange = mintCurIXRange + 1
        RefreshXRange()
        Return True
    End Function
    Friend Function DecreaseXRange() As Boolean
        '-Aufwand: 1 PT
        If mintCurIXRange <= 0 Then Exit Function
        mintCurIXRange = mintCurIXRange - 1
        RefreshXRange()
        Return True
    End Function
    ''' <summary>
    ''' Maps a fraction 0 to 1 onto the step table: 0 gives 0.025 s, 1 gives 4.8 s, and the product
    ''' is rounded when assigned to the Integer index. Values outside 0 to 1 give an index the table
    ''' does not have.
    ''' </summary>
    Friend Sub SetXRange(ByVal vdblXRange_1 As Double)
        '-Aufwand: 1 PT
        mintCurIXRange = vdblXRange_1 * (mdblXRange_sec.Length - 1)
        RefreshXRange()
    End Sub
    ''' <summary>
    ''' Centres the window on the current group, or shows the whole file when there is none.
    ''' </summary>
    Friend Sub RefreshXRange()
        '-Aufwand: 1 PT
        Dim grpClicks As clsWavClicks

        grpClicks = CurClicks
        If grpClicks Is Nothing Then
            mdblXFrom_s = 0
            mdblXTo_s = mdblDuration_s
        Else
            'ca. in der Mitte der Anzeige muss Stichprobe anfangen:
            ' Zuerst die betrachtete Mitte berechnen:
            Dim dblLengthCurClicks_s As Double
            Dim dblStartCurClicks_s As Double
            Dim dblXRange_sec As Double

            ' The group span runs from the first click start to the last click start plus the test
            ' width. E.g. starts 10.0 and 10.3 with width 0.1 give span 0.4 and middle 10.2; at a
            ' 0.6 s step the window is 9.9 to 10.5.
            dblLengthCurClicks_s = grpClicks.LastItem.mdblStart_s + mdblTestWidth_s - grpClicks.FirstItem.mdblStart_s
            dblStartCurClicks_s = grpClicks.FirstItem.mdblStart_s + dblLengthCurClicks_s / 2
            dblXRange_sec = mdblXRange_sec(mintCurIXRange)
            'Dann die Anzeige berechnen:
            mdblXFrom_s = MaxDbl(dblStartCurClicks_s - dblXRange_sec / 2, 0)
            mdblXTo_s = mdblXFrom_s + dblXRange_sec
            If mdblXTo_s > mdblDuration_s Then
                mdblXTo_s = mdblDuration_s
                mdblXFrom_s = MaxDbl(mdblXTo_s - dblXRange_sec, 0)
            End If
        End If
        ' CalcXRange writes the final window into the fields through its ByRef parameters, using
        ' the same step width.
        CalcXRange(mdblXRange_sec(mintCurIXRange), mdblXFrom_s, mdblXTo_s)
    End Sub
    ''' <summary>
    ''' Computes the centred window for any width without touching mintCurIXRange, so
    ''' MaxZoomWavPaintArgs can get the narrowest window while the fields stay unchanged; the
    ''' arithmetic matches RefreshXRange.
    ''' </summary>
    Private Sub CalcXRange(ByVal vdblXRange_sec As Double, ByRef rdblXFrom_s As Double, ByRef rdblXTo_s As Double)
        '-Aufwand: 1 PT
        Dim dblLengthCurClicks_s As Double
        Dim dblStartCurClicks_s As Double
        Dim grpClicks As clsWavClicks
        Dim dblXRange_sec As Double

        grpClicks = CurClicks
        If grpClicks Is Nothing Then
            rdblXFrom_s = 0
            rdblXTo_s = mdblDuration_s
        Else
            'ca. in der Mitte der Anzeige muss Stichprobe anfangen:
            ' Zuerst die betrachtete Mitte berechnen:
            dblLengthCurClicks_s = grpClicks.LastItem.mdblStart_s + mdblTestWidth_s - grpClicks.FirstItem.mdblStart_s
            dblStartCurClicks_s = grpClicks.FirstItem.mdblStart_s + dblLengthCurClicks_s / 2
            'Dann die Anzeige berechnen:
            dblXRange_sec = vdblXRange_sec
            rdblXFrom_s = MaxDbl(dblStartCurClicks_s - dblXRange_sec / 2, 0)
            rdblXTo_s = rdblXFrom_s + dblXRange_sec
            If rdblXTo_s > mdblDuration_s Then
                rdblXTo_s = mdblDuration_s
                rdblXFrom_s = MaxDbl(rdblXTo_s - dblXRange_sec, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns False at the largest factor; otherwise steps up and refreshes the cached factor.
    ''' DecreaseYEnlargement mirrors this at the smallest.
    ''' </summary>
    Friend Function IncreaseYEnlargement() As Boolean
        '-Aufwand: 1 PT
        If mintCurIYEnlargement >= mdblYEnlargement.Length - 1 Then Exit Function
        mintCurIYEnlargement = mintCurIYEnlargement + 1
        RefreshYEnlargement()
        Return True
    End Function
    Friend Function DecreaseYEnlargement() As Boolean
        '-Aufwand: 1 PT
        If mintCurIYEnlargement <= 0 Then Exit Function
        mintCurIYEnlargement = mintCurIYEnlargement - 1
        RefreshYEnlargement()
        Return True
    End Function
    ''' <summary>
    ''' Same rounding as SetXRange: 0.6 * 9 = 5.4 becomes index 5, factor 16.
    ''' </summary>
    Friend Sub SetYEnlargement(ByVal vdblYEnlargement_1 As Double)
        '-Aufwand: 1 PT
        mintCurIYEnlargement = vdblYEnlargement_1 * (mdblYEnlargement.Length - 1)
        RefreshYEnlargement()
    End Sub
    Private Sub RefreshYEnlargement()
        '-Aufwand: 1 PT
        mdblCurYEnlargement = mdblYEnlargement(mintCurIYEnlargement)
    End Sub
    Friend ReadOnly Property CurYEnlargement() As Double
        Get
            '-Aufwand: 1 PT
            Return mdblCurYEnlargement
        End Get
    End Property
    ''' <summary>
    ''' Falls back to 1 only if the shared table is Nothing; otherwise the result is 48.
    ''' </summary>
    Friend ReadOnly Property MaxYEnlargement() As Double
        Get
            '-Aufwand: 1 PT
            If mdblYEnlargement Is Nothing Then Return 1
            Return mdblYEnlargement(mdblYEnlargement.Length - 1)
        End Get
    End Property
    ''' <summary>
    ''' Each move returns False when there are no groups or the index is already at the end it moves
    ''' toward; otherwise it recentres the window, dropping any ZoomIn.
    ''' </summary>
    Friend Function MoveToNextItem() As Boolean
        '-Aufwand: 1 PT
        If mClicks Is Nothing Then Exit Function
        If mintCurItem >= mClicks.Length - 1 Then Exit Function
        mintCurItem = mintCurItem + 1
        RefreshXRange()
        Return True
    End Function
    Friend Function MoveToPreviousItem() As Boolean
        '-Aufwand: 1 PT
        If mClicks Is Nothing Then Exit Function
        If mintCurItem <= 0 Then Exit Function
        mintCurItem = mintCurItem - 1
        RefreshXRange()
        Return True
    End Function
    ''' <summary>
    ''' Returns True even when already on the first group; the window is recentred either way.
    ''' </summary>
    Friend Function MoveToFirstItem() As Boolean
        '-Aufwand: 1 PT
        If mClicks Is Nothing Then Exit Function
        mintCurItem = 0
        RefreshXRange()
        Return True
    End Function
    Friend Function MoveToLastItem() As Boolean
        '-Aufwand: 1 PT
        If mClicks Is Nothing Then Exit Function
        ' With an empty group array the index becomes -1, so CurClicks is Nothing and the whole
        ' file is shown.
        mintCurItem = mClicks.Length - 1
        RefreshXRange()
        Return True
    End Function
    ''' <summary>
    ''' Toggles the whole current group based on its first click: UseDefault or True becomes False,
    ''' False becomes True. Writing every click keeps the group consistent for CutConfirmedCount,
    ''' PaintOverview and Cut. Returns False with no current group.
    ''' </summary>
    Friend Function ChangeConfirmation() As Boolean
        '-Aufwand: 2 PT
        Dim grpClicks As clsWavClicks
        Dim triNewConfirmed As TriState
        Dim intItem As Integer

        grpClicks = CurClicks
        If grpClicks Is Nothing Then Exit Function
        Select Case grpClicks.FirstItem.mtriCutConfirmed
        Case TriState.UseDefault, TriState.True
            triNewConfirmed = TriState.False
        Case TriState.False
            triNewConfirmed = TriState.True
        End Select
        For intItem = 0 To grpClicks.mClick.Length - 1
            grpClicks.mClick(intItem).mtriCutConfirmed = triNewConfirmed
        Next intItem
        Return True
    End Function
    ''' <summary>
    ''' Overwrites the decision of every click in every group; the constructor uses it to start all
    ''' of them as False.
    ''' </summary>
    Friend Function SetConfirmationToAll(ByVal vtriCutConfirmed As TriState) As Boolean
        '-Aufwand: 1 PT
        Dim intGroup As Integer
        Dim intClick As Integer
        Dim grpClicks As clsWavClicks

        If mClicks Is Nothing Then
            'nop
        Else
            For intGroup = 0 To mClicks.Length - 1
                grpClicks = mClicks(intGroup)
                For intClick = 0 To grpClicks.mClick.Length - 1
                    grpClicks.mClick(intClick).mtriCutConfirmed = vtriCutConfirmed
                Next intClick
            Next intGroup
        End If
    End Function
    ''' <summary>
    ''' Narrows the window to a sub-range given as fractions of its current width, e.g. window 9.9
    ''' to 10.5 with 0.25 and 0.5 gives 10.05 to 10.2. Both ends are computed from the old window
    ''' before either field changes; mintCurIXRange stays as it is.
    ''' </summary>
    Friend Sub ZoomIn(ByVal vdblStart_1 As Double, ByVal vdblEnd_1 As Double)
        '-Aufwand: 2 PT
        Dim dblStart_s As Double
        Dim dblEnd_s As Double

        dblStart_s = mdblXFrom_s + (mdblXTo_s - mdblXFrom_s) * vdblStart_1
        dblEnd_s = mdblXFrom_s + (mdblXTo_s - mdblXFrom_s) * vdblEnd_1
        mdblXFrom_s = dblStart_s
        mdblXTo_s = dblEnd_s
    End Sub
    ''' <summary>
    ''' Maps a fraction of the visible width to file seconds; 0.5 in 9.9 to 10.5 gives 10.2.
    ''' </summary>
    Friend Function FileTimeAt(ByVal vdblPosition_1 As Double) As Double
        '-Aufwand: 1 PT
        Return mdblXFrom_s + (mdblXTo_s - mdblXFrom_s) * vdblPosition_1
    End Function
    ''' <summary>
    ''' Paint arguments for the current window, narrowed to Single.
    ''' </summary>
    Friend Function CurWavPaintArgs(ByVal vpic As System.Windows.Forms.PictureBox, _
    ByVal vWavFile As clsWavFile) As clsWavPaintArgs
        '-Aufwand: 1 PT
        Return New clsWavPaintArgs(vpic, False, 0, 0, vWavFile, CSng(mdblXFrom_s), CSng(mdblXTo_s))
    End Function
    ''' <summary>
    ''' Uses the narrowest step, 0.025 s, centred on the current group, computed by CalcXRange into
    ''' locals so the shown window stays unchanged.
    ''' </summary>
    Friend Function MaxZoomWavPaintArgs(ByVal vpic As System.Windows.Forms.PictureBox, _
    ByVal vWavFile As clsWavFile) As clsWavPaintArgs
        '-Aufwand: 1 PT
        Dim dblXFrom_s As Double
        Dim dblXTo_s As Double

        CalcXRange(mdblXRange_sec(0), dblXFrom_s, dblXTo_s)
        Return New clsWavPaintArgs(vpic, False, 0, 0, vWavFile, CSng(dblXFrom_s), CSng(dblXTo_s))
    End Function
    ''' <summary>
    ''' Covers the whole file from 0 to its duration, independent of any view state.
    ''' </summary>
    Friend Shared Function CompleteWavPaintArgs(ByVal vpic As System.Windows.Forms.PictureBox, _
    ByVal vWavFile As clsWavFile) As clsWavPaintArgs
        '-Aufwand: 1 PT
        Return New clsWavPaintArgs(vpic, False, 0, 0, vWavFile, 0, vWavFile.Duration)
    End Function
    ''' <summary>
    ''' Scales the whole file to the picture box width. A gray block marks the current window; each
    ''' group with two or more clicks gets a filled bar from its first to its last click centre, and
    ''' every click gets a vertical line at its start plus half the test width. The current group is
    ''' 80% of the height, the others 40%, both centred: at 200 px that is 160 px from y 20 and 80
    ''' px from y 60.
    ''' </summary>
    Friend Sub PaintOverview(ByVal g As System.Drawing.Graphics, ByVal vpic As System.Windows.Forms.PictureBox)
        '-Aufwand: 3 PT
        Dim intWidth_pxl As Integer
        Dim intHeight_pxl As Integer
        Dim intHeightCur_pxl As Integer
        Dim intHeightNotCur_pxl As Integer
        Dim dblPxlPerFileSec As Double

        intHeightCur_pxl = vpic.ClientSize.Height * 0.8
        intHeightNotCur_pxl = vpic.ClientSize.Height * 0.4
        With vpic.ClientSize
            intWidth_pxl = .Width
            intHeight_pxl = .Height
            dblPxlPerFileSec = intWidth_pxl / mdblDuration_s
            g.Clear(vpic.BackColor)
            g.FillRectangle(mbruOVERVIEW_CUR_POSITION, _
                CInt(mdblXFrom_s / mdblDuration_s * (intWidth_pxl - 1)), 0, _
                CInt((mdblXTo_s - mdblXFrom_s) / mdblDuration_s * (intWidth_pxl - 1)), intHeight_pxl)
            ' Without groups only the window block is drawn.
            If mClicks Is Nothing Then Exit Sub
            Dim bruCutSuggestedOrConfirmedGroup As Brush
            Dim intGroup As Integer
            Dim intBarHeight_pxl As Integer
            Dim intBar_pxl As Int32
            Dim grpClicks As clsWavClicks
            Dim penCutSuggestedOrConfirmed As Pen
            Dim intClick As Integer
            Dim intStart_pxl As Int32
            For intGroup = 0 To mClicks.Length - 1
                grpClicks = mClicks(intGroup)
                If grpClicks.FirstItem.CutConfirmed Then
                    penCutSuggestedOrConfirmed = mpenCutSuggested
                    bruCutSuggestedOrConfirmedGroup = mbruCutSuggestedOrConfirmedGroup
                Else
                    penCutSuggestedOrConfirmed = mpenCutDeclined
                    bruCutSuggestedOrConfirmedGroup = mbruCutDeclinedGroup
                End If
                ' A reference comparison against CurClicks picks out the current group.
                If grpClicks Is CurClicks Then
                    intBarHeight_pxl = intHeightCur_pxl
                Else
                    intBarHeight_pxl = intHeightNotCur_pxl
                End If
                If grpClicks.mClick.Length > 1 Then
                    intStart_pxl = (grpClicks.FirstItem.mdblStart_s + mdblTestWidth_s / 2) * dblPxlPerFileSec
                    intBar_pxl = (grpClicks.LastItem.mdblStart_s - grpClicks.FirstItem.mdblStart_s) * dblPxlPerFileSec
                    g.FillRectangle(bruCutSuggestedOrConfirmedGroup, _
                        intStart_pxl, (intHeight_pxl - intBarHeight_pxl) \ 2, intBar_pxl - 1, intBarHeight_pxl - 1)
                End If
                For intClick = 0 To grpClicks.mClick.Length - 1
                    intStart_pxl = (grpClicks.mClick(intClick).mdblStart_s + mdblTestWidth_s / 2) * dblPxlPerFileSec
                    g.DrawLine(penCutSuggestedOrConfirmed, intStart_pxl, (intHeight_pxl - intBarHeight_pxl) \ 2, intStart_pxl, (intHeight_pxl - intBarHeight_pxl) \ 2 + intBarHeight_pxl)
                Next intClick
            Next intGroup
        End With
    End Sub
    ''' <summary>
    ''' Converts the window to sample indices with rounding, e.g. 9.9 s at 44100 samples per second
    ''' gives 436590.
    ''' </summary>
    Friend Function CreateWavSects(ByVal vWavFile As clsWavFile) As clsWavSects
        '-Aufwand: 2 PT
        Return New clsWavSects(vWavFile, _
            CInt(mdblXFrom_s * vWavFile.mintSamplesPerSec), _
            CInt(mdblXTo_s * vWavFile.mintSamplesPerSec))
    End Function
    ''' <summary>
    ''' Handles only confirmed groups. Each click is cut from its start minus the graph's cut-before
    ''' time to its start plus the test width plus the cut-after time, e.g. start 10.0, 0.01 before,
    ''' 0.1 width and 0.02 after give 9.99 to 10.12. Clicks flagged for it get the sharpened curve
    ''' subtracted instead of being removed. Returns the number of groups where at least one call
    ''' reported True, and 0 without groups.
    ''' </summary>
    Friend Function Cut(ByVal vWavSects As clsWavSects, ByVal vGraph As clsWavClickGraph) As Integer
        '-Aufwand: 2 PT
        Dim intGroup As Integer
        Dim grpClicks As clsWavClicks
        Dim blnClicksCut As Boolean
        Dim intItem As Integer
        Dim dblStart_s As Double
        Dim dblRemoveStart_s As Double
        Dim dblRemoveEnd_s As Double

        If mClicks Is Nothing Then Exit Function
        For intGroup = 0 To mClicks.Length - 1
            grpClicks = mClicks(intGroup)
            If grpClicks.FirstItem.CutConfirmed Then
                blnClicksCut = False
                For intItem = 0 To grpClicks.mClick.Length - 1
                    With grpClicks.mClick(intItem)
                        dblStart_s = .mdblStart_s
                        dblRemoveStart_s = dblStart_s - vGraph.mdblCutBefore_s
                        dblRemoveEnd_s = dblStart_s + mdblTestWidth_s + vGraph.mdblCutAfter_s
                        If .CutBySubtractingSharpenedCurve Then
                            If vWavSects.SubtractSharpenedCurve(dblRemoveStart_s, dblRemoveEnd_s, True) Then blnClicksCut = True
                        Else
                            If vWavSects.Remove(dblRemoveStart_s, dblRemoveEnd_s) Then blnClicksCut = True
                        End If
                    End With
                Next intItem
                If blnClicksCut Then Cut = Cut + 1
            End If
        Next intGroup
    End Function
    ''' <summary>
    ''' -1 signals that there are no groups; otherwise the value comes from the first group.
    ''' </summary>
    Friend ReadOnly Property FirstItemPosition_s() As Double
        Get
            '-Aufwand: 1 PT
            If mClicks Is Nothing Then Return -1
            Return mClicks(0).FirstItemPosition_s
        End Get
    End Property
    ''' <summary>
    ''' -1 signals that there are no groups; otherwise the value comes from the last group.
    ''' </summary>
    Friend ReadOnly Property LastItemPosition_s() As Double
        Get
            '-Aufwand: 1 PT
            If mClicks Is Nothing Then Return -1
            Return mClicks(mClicks.Length - 1).LastItemPosition_s
        End Get
    End Property

End Class
