Imports System.Text


Partial Friend Class uctConnect
    Inherits System.Windows.Forms.UserControl
    Implements IMediaForm

#Region "Connection-specific methods"

    ''' <summary>
    ''' Returns the picText index under the point, or 0 when no box qualifies. In multiple choice, a
    ''' hit is a point left of an answer box and inside its vertical band. In connect mode, the
    ''' nearer column is chosen and the row is taken from the nearest row centre. In view mode, the
    ''' point must lie inside a box.
    ''' </summary>
    Private Function PicOfMousePos(ByVal vintX_Px As Int32, ByVal vintY_Px As Int32, ByVal vblnForMouseDown As Boolean) As Integer
        Dim iOf As Integer, iX As Integer, iA1 As Integer
        Dim intA As Integer, intOfNd As Integer, intN As Integer, intNR As Integer
        Dim blnX As Boolean, intRowPitch_Px As Integer '##F

        PicOfMousePos = 0

        Select Case mUnitOpt.meintTrainType
            Case genuTT.MChoice
                For iA1 = (mintPicAnOffset + 1) To (mintPicAnOffset + mintThisConAn)
                    If ((vintX_Px < picText(iA1).Left) And (vintY_Px >= picText(iA1).Top) And (vintY_Px < picText(iA1).Bottom)) Then
                        PicOfMousePos = CInt(iA1)
                        Exit For
                    End If
                Next iA1

#Region "Verb-Verb zuordnen"
            Case genuTT.Connect
                If (mintLinkFrom <= 0) Then
                    ' With no link pending, only the gap between the two columns counts. Once a
                    ' link has started (the branch below), the whole width from the left column's
                    ' left edge to the right column's right edge is accepted.
                    blnX = ((vintX_Px > picText(1).Right) And (vintX_Px < picText(mintPicAnOffset + 1).Left))
                Else
                    blnX = ((vintX_Px >= picText(1).Left) And (vintX_Px <= picText(mintPicAnOffset + 1).Right))
                End If
                ' The vertical band runs from the higher of the two first boxes' tops to the lower
                ' of the last left box's bottom and box mUnitOpt.mshoNConPic's bottom.
                If blnX And (vintY_Px >= MinInt(picText(1).Top, picText(mintPicAnOffset + 1).Top)) _
                    And (vintY_Px <= MaxInt(picText(mintThisConQu).Bottom, picText(CInt(mUnitOpt.mshoNConPic)).Bottom)) Then
                    ' The column is chosen by distance: the left column's right edge is compared
                    ' with the right column's left edge.
                    If (vintX_Px - picText(1).Right < picText(mintPicAnOffset + 1).Left - vintX_Px) Then
                        intOfNd = 0
                        intA = 1
                        intN = 2
                        intNR = mintThisConQu
                    Else
                        intOfNd = mintPicAnOffset
                        intA = mintPicAnOffset + 1
                        intN = mintPicAnOffset + 2
                        intNR = mintThisConAn
                    End If
                    ' The row pitch is taken from the tops of the chosen column's first two boxes,
                    ' so rows must be evenly spaced.
                    intRowPitch_Px = CInt(picText(intN).Top - picText(intA).Top)
                    iOf = CInt(picText(intA).Top + picText(intA).Height \ 2)
                    ' Worked example: first box top 10 and height 20 give a centre of 20, and a
                    ' pitch of 30. For Y=52, (52-20)/30 = 1.07, plus 0.5 gives 1.57, Int gives 1,
                    ' plus 1 gives row 2. The result is then clamped to 1..intNR.
                    iX = CShort(Int((vintY_Px - iOf) / intRowPitch_Px + 0.5) + 1)
                    iX = MinMaxInt(iX, 1, intNR)
                    ' Adding the column offset turns a right-column row k into index
                    ' mintPicAnOffset+k. Left rows keep k because their offset is 0.
                    If (iX <> 0) Then
                        iX = CInt(iX + intOfNd)
                    End If
                    PicOfMousePos = iX
                End If
#End Region
#Region "Verb-Verb an- und absehen"
            Case genuTT.View
                ' Left boxes are tested before right boxes, and the first box containing the point
                ' wins.
                For iA1 = 1 To mintThisConQu
                    If CtrContains(picText(iA1), vintX_Px, vintY_Px) Then
                        Return CInt(iA1)
                    End If
                Next
                For iA1 = mintPicAnOffset + 1 To mintPicAnOffset + mintThisConAn
                    If CtrContains(picText(iA1), vintX_Px, vintY_Px) Then
                        Return CInt(iA1)
                    End If
                Next
#End Region
        End Select

    End Function

    ''' <summary>
    ''' Called for both key down and key up. Only the Record key acts on both edges, so that holding
    ''' it behaves like holding the mouse on the record button. Every other command acts on key down
    ''' only. Each command runs the same handler as clicking its button, and only while that button
    ''' is clickable.
    ''' </summary>
    Private Sub KeyCommand(ByVal e As KeyEventArgs, ByVal vblnKeyDown As Boolean)

        Dim blnX As Boolean

        If (gOptionsOpt.KeyMatch(e, clsOptionsOpt.menuKey.Record) _
            AndAlso (IsClickable(cmdRecordLarge) Or IsClickable(cmdRecordSmall))) Then
            If vblnKeyDown Then

                cmdRecord_MouseDown(Nothing, New MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 0, 0, 0, 0))
            Else

                cmdRecord_MouseUp(Nothing, New MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 0, 0, 0, 0))
            End If
            e.Handled = True
        End If
        If Not vblnKeyDown Then Exit Sub

        blnX = True
        Select Case gOptionsOpt.Key(e)
#Region "Tasten: F1-F9"
            Case clsOptionsOpt.menuKey.Solve
                If IsClickable(cmdSolve) Then
                    Me.cmdSolve_Click(Me.cmdSolve, New System.EventArgs())
                    e.Handled = True
                End If
            Case clsOptionsOpt.menuKey.Wrong
                If blnX And IsClickable(cmdWrong) Then
                    Me.cmdWrong_Click(Me.cmdWrong, New System.EventArgs())
                    e.Handled = True
                End If
            Case clsOptionsOpt.menuKey.Right
                If blnX And IsClickable(cmdRight) Then
                    Me.cmdRight_Click(Me.cmdRight, New System.EventArgs())
                    e.Handled = True
                End If
            Case clsOptionsOpt.menuKey.Learned
                If (blnX) And IsClickable(cmdLearned) Then
                    Me.cmdLearned_Click(Me.cmdLearned, New System.EventArgs())
                    e.Handled = True
                End If

            Case clsOptionsOpt.menuKey.Solve2
                If IsClickable(cmdSolve2) Then
                    Me.cmdSolve2_Click(Me.cmdSolve2, New System.EventArgs())
                    e.Handled = True
                End If
            Case clsOptionsOpt.menuKey.Wrong2
                If blnX And IsClickable(cmdWrong2) Then
                    Me.cmdWrong2_Click(Me.cmdWrong2, New System.EventArgs())
                    e.Handled = True
                End If
            Case clsOptionsOpt.menuKey.Right2
                If blnX And IsClickable(cmdRight2) Then
                    Me.cmdRight2_Click(Me.cmdRight2, New System.EventArgs())
                    e.Handled = True
                End If
            Case clsOptionsOpt.menuKey.Learned2
                If blnX And IsClickable(cmdLearned2) Then
                    Me.cmdLearned2_Click(Me.cmdLearned2, New System.EventArgs())
                    e.Handled = True
                End If

            Case clsOptionsOpt.menuKey.AddInfoQ1
                If IsClickable(cmdAddInfoQ1) Then
                    Me.cmdAddInfo_Click(Me.cmdAddInfoQ1, New System.EventArgs())
                    e.Handled = True
                End If
            Case clsOptionsOpt.menuKey.AddInfoA1
                If IsClickable(cmdAddInfoA1) Then
                    Me.cmdAddInfo_Click(Me.cmdAddInfoA1, New System.EventArgs())
                    e.Handled = True
                End If
            Case clsOptionsOpt.menuKey.AddSentQ1
                If IsClickable(cmdAddSentQ1) Then
                    Me.cmdAddSent_Click(Me.cmdAddSentQ1, New System.EventArgs())
                    e.Handled = True
                End If
            Case clsOptionsOpt.menuKey.AddSentA1
                If IsClickable(cmdAddSentA1) Then
                    Me.cmdAddSent_Click(Me.cmdAddSentA1, New System.EventArgs())
                    e.Handled = True
                End If

            Case clsOptionsOpt.menuKey.AddInfoQ2
                If IsClickable(cmdAddInfoQ2) Then
                    Me.cmdAddInfo_Click(Me.cmdAddInfoQ2, New System.EventArgs())
                    e.Handled = True
                End If
            Case clsOptionsOpt.menuKey.AddInfoA2
                If IsClickable(cmdAddInfoA2) Then
                    Me.cmdAddInfo_Click(Me.cmdAddInfoA2, New System.EventArgs())
                    e.Handled = True
                End If
            Case clsOptionsOpt.menuKey.AddSentQ2
                If IsClickable(cmdAddSentQ2) Then
                    Me.cmdAddSent_Click(Me.cmdAddSentQ2, New System.EventArgs())
                    e.Handled = True
                End If
            Case clsOptionsOpt.menuKey.AddSentA2
                If IsClickable(cmdAddSentA2) Then
                    Me.cmdAddSent_Click(Me.cmdAddSentA2, New System.EventArgs())
                    e.Handled = True
                End If

            ' Record was already dispatched before this Select, on down and up alike, so nothing
            ' more happens here.
            Case clsOptionsOpt.menuKey.Record

            Case clsOptionsOpt.menuKey.Replay
                ' Record and replay each exist as a large and a small button. Either one being
                ' clickable is enough, and the handler gets no sender.
                If IsClickable(cmdReplayLarge) Or IsClickable(cmdReplaySmall) Then
                    Me.cmdReplay_Click(Nothing, New System.EventArgs())
                    e.Handled = True
                End If

            Case clsOptionsOpt.menuKey.AudioQ1
                If IsClickable(cmdAudioQ1) Then
                    cmdAudioQ1_Click(cmdAudioQ1, New System.EventArgs())
                    e.Handled = True
                End If
            Case clsOptionsOpt.menuKey.AudioA1
                If IsClickable(cmdAudioA1) Then
                    cmdAudioA1_Click(cmdAudioA1, New System.EventArgs())
                    e.Handled = True
                End If
            Case clsOptionsOpt.menuKey.AudioQ2
                If IsClickable(cmdAudioQ2) Then
                    cmdAudioQ2_Click(cmdAudioQ2, New System.EventArgs())
                    e.Handled = True
                End If
            Case clsOptionsOpt.menuKey.AudioA2
                If IsClickable(cmdAudioA2) Then
                    cmdAudioA2_Click(cmdAudioA2, New System.EventArgs())
                    e.Handled = True
                End If

#End Region
        End Select

#Region "Lernkästchen Füllen: Shift-1..Shift-9"
        If (blnX) Then
            ' Shift with a top-row digit from 0 up to BoxLearned puts the entry into that box,
            ' compared via KeyCode 48 for D0. For example, with BoxLearned 5, Shift+3 gives
            ' KeyCode 51 and PutIntoBox(3), while Shift+7 is ignored. Ctrl and Alt combinations
            ' are excluded.
            If (((CInt(e.KeyCode) >= 48) And (CInt(e.KeyCode) <= (48 + mSysGroup.BoxLearned))) And e.Shift) And Not e.Control And Not e.Alt Then
                PutIntoBox(CShort(CInt(e.KeyCode) - 48))
                e.Handled = True
            End If
        End If
#End Region
        ' A plain Enter acts as Solve whenever Solve is clickable.
        If (e.KeyCode = Keys.Enter) And Not e.Shift And Not e.Control And Not e.Alt Then
            If IsClickable(cmdSolve) Then
                Call cmdSolve_Click(cmdSolve, New System.EventArgs())
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the statistics panel. It initializes the labels, resets them and adds only the
    ''' items that suit the current mode, then shows their captions. When vblnRefreshLbls is set, it
    ''' also fills in the current values.
    ''' </summary>
    Private Sub MakeLblInfoCapts(ByVal vblnRefreshLbls As Boolean)

        Dim iGraphStateLearn As Integer
        Dim blnbDependsOnOptions(5) As Boolean
        Dim strX As String, strResult As String
        Dim blnTimeUsedBefore As Boolean

        strX = ""
        strResult = ""

        mUnitStat.InitializeLblInfo(gOptionsOpt.StatBackColor, gColors.Item(clsColors.menuType.SystemControlText), ToolTip1, True)
        ' The time-copy state is read before Reset, so that TimeCopySet runs after Show only if a
        ' time copy existed before the rebuild.
        blnTimeUsedBefore = mUnitStat.HasTimeCopy

        mUnitStat.Reset()
        mControlBlock.Button(clsControlBlock.menuButton.Right).ToolTip = ""
        mControlBlock.Button(clsControlBlock.menuButton.Wrong).ToolTip = ""

        ' Exam or view mode. A running exam, or view mode, shows progress, and adds speed and time
        ' when time use is on. An evaluated exam shows progress, points and mark. Right, Wrong,
        ' Learned and Solve are enabled in both cases.
        If mUnitOpt.IsExamOrView Then
            If mUnitOpt.IsRunningExam Or (mUnitOpt.meintTrainType = genuTT.View) Then
                mUnitStat.AddProgress()

                If mUnitOpt.mblnExamRunning And mUnitOpt.mblnTimeUse Then
                    mUnitStat.AddSpeed()
                    mUnitStat.AddTime()
                End If


                mControlBlock.ToolTipExamRunning()
            Else

                mUnitStat.AddProgress()
                mUnitStat.AddPoints()

                If (mUnitOpt.meintTrainType <> genuTT.View) Then
                    mUnitStat.AddMark()
                End If


                mControlBlock.ToolTipExamEvaluated()
            End If
            mControlBlock.EnableRightWrongLearned(True)
            mControlBlock.EnableSolve(True)
        Else 'Learn, PracticeWrong, PracticeLast
            mUnitStat.AddProgress()
            If (mUnitOpt.meintTrainType <> genuTT.View) Then
                mUnitStat.AddPoints()
            End If

            If mUnitOpt.mblnTimeUse And mUnitOpt.mblnExamRunning Then
                mUnitStat.AddTime()

                mUnitStat.AddSpeed()
            End If

            mControlBlock.ToolTipNormal(gOptionsOpt, mstrSolveText)

            mControlBlock.Button(clsControlBlock.menuButton.Solve).Text = mstrSolveText
        End If

        mUnitStat.Show(Me.ToolTip1, Ty("Bearbeitet§00218§"), Ty("Punkte{{score}}§00219§"), Ty("Bewertung§00220§"), Ty("Restzeit§00221§"), Ty("Arbeitstempo§00222§"), Ty("Gesamtwertung§00223§"), gOptionsOpt)

        If blnTimeUsedBefore Then
            mUnitStat.TimeCopySet()
        End If

        If vblnRefreshLbls Then
            If mUnitStat.HasProgress Then
                ShowProgress(mGraphStateLearn, mUnitStat.lblProgress)

            End If

            If mUnitStat.HasPoints Then
                mUnitStat.ShowPoints(mUnitOpt.mintPoints)

            End If
            If mUnitStat.HasPerCent Then
                ShowPercent()
            End If
            If mUnitStat.HasMark Then
                mUnitStat.ShowMark(mintExamMark)
            End If
        End If

    End Sub

#End Region

#Region "Vocable-Filling routines"

    ''' <summary>
    ''' Draws nothing directly. It clears the "empty" flag of the half's box and invalidates it, so
    ''' the actual drawing happens in that box's Paint handling.
    ''' </summary>
    Private Sub PrintVoc(ByVal vHalf As clsHalf, ByVal vintIPic As Integer, ByVal vblnUseRefresh As Boolean)
        Dim pptHere As Single

        mblnPicTextClear(vHalf.mintPicIndex) = False

        Me.picText(vHalf.mintPicIndex).Invalidate()
    End Sub

    ''' <summary>
    ''' Makes vHalf the current question or answer half. Without vblnCalcAnew, it switches focus and
    ''' re-enables sentence and info controls, and it returns early if vHalf is already current.
    ''' With vblnCalcAnew, it builds a fresh VEntry and lays the half out again.
    ''' </summary>
    Private Sub ActivateHalf(ByVal vHalf As clsHalf, ByVal vblnCalcAnew As Boolean, Optional ByVal vblnSetBookAndCorrectVocID As Boolean = True)
        Dim blnCont As Boolean

        If Not vblnCalcAnew Then
            ' Both current halves are saved before switching, so their InfoMx and scroll position
            ' can be restored when they become current again.
            PreserveHalf(mCurHalfQU)
            PreserveHalf(mCurHalfAN)
        End If

        If (vHalf Is Nothing) Then Exit Sub

        ' Book and correction IDs are set before the early exits below, so they follow vHalf even
        ' when it is already current.
        If vblnSetBookAndCorrectVocID Then
            gfrmFrame.BookVocID = mAbfs.mAbf(vHalf.mintAbfNum).mintVocID
            gfrmFrame.CorrectVocID = mAbfs.mAbf(vHalf.mintAbfNum).mintVocID
        End If

        Select Case vHalf.meintCT
            Case genuCT.QU
                If (vHalf Is mCurHalfQU) And Not vblnCalcAnew Then
                    'do nothing
                    Exit Sub
                Else
                    mCurHalfQU = vHalf
                End If
            Case genuCT.AN
                If (vHalf Is mCurHalfAN) And Not vblnCalcAnew Then
                    'do nothing
                    Exit Sub
                Else
                    mCurHalfAN = vHalf
                End If
        End Select

        If Not vblnCalcAnew Then
            Call EnableSent(vHalf, True, 0, "", "")
            Call EnableInfo(vHalf, True, 0)
            ControlVis()
        Else

            vHalf.mVP.VEntry = New clsVEntry(vHalf.mshoLang, vHalf.mstrText, _
                True, True, True, True, mVF, -1, False, mUnitOpt.mstrHapiInitSum)
            vHalf.mVP.VEntry.InfoMx = vHalf.mstrInfoMx

            vHalf.mVP.CreateNewFillIns()

            mblnAnswerVisible = True
            CallPPP(vHalf, False, True)

            ' Translation content is laid out with the last boolean flag False, and every other
            ' content type with True.
            blnCont = vHalf.meintCont = clsAbf.menuCont.Translation
            vHalf.mVP.Layout(vHalf.meintCT, _
                picText(vHalf.mintPicIndex), mVPLayoutArgs(vHalf.meintCT), mCurVPLayoutScale, Not blnCont, modMain.gColors)
            vHalf.mVP.mblnVsbMade = True

        End If


    End Sub

    ''' <summary>
    ''' Copies the half's InfoMx and scroll bar value back into the half. This requires
    ''' vHalf.mVP.VEntry to exist whenever vHalf is not Nothing.
    ''' </summary>
    Private Sub PreserveHalf(ByVal vHalf As clsHalf)
        If vHalf IsNot Nothing Then
            vHalf.mstrInfoMx = vHalf.mVP.VEntry.InfoMx
            vHalf.mintVsbValue = vsbText(vHalf.mintPicIndex).Value
        End If
    End Sub

    ''' <summary>
    ''' Recomputes one half's layout and scroll bar. vshoVsbPosition 0 puts the bar at the top and 1
    ''' at the bottom. Any other value keeps the current relative position, which is stored as a
    ''' fraction because the new layout may change the scroll range.
    ''' </summary>
    Private Sub CalcVP(ByVal vHalf As clsHalf, ByVal vblnCallPrintVoc As Boolean, ByVal vshoVsbPosition As Int16)
        Dim intI As Integer
        Dim sngVsbPosition As Single
        Dim blnCont As Boolean

        If (vHalf Is Nothing) Then Exit Sub

        intI = vHalf.mintPicIndex

        Select Case vshoVsbPosition
            Case 0
                sngVsbPosition = 0
            Case 1
                sngVsbPosition = 1
            Case Else
                'leave sngVscPosition
                sngVsbPosition = 0
                ' The fraction divides by the highest value a user can reach, Maximum -
                ' LargeChange + 1. For example, Value 40, Maximum 109 and LargeChange 10 give
                ' 40/100 = 0.4. A half without a scroll bar starts at 0.
                If vHalf.mVP.mblnUseVsb Then
                    sngVsbPosition = CSng(vsbText(intI).Value / (vsbText(intI).Maximum - vsbText(intI).LargeChange + 1))
                End If
        End Select

        mblnAnswerVisible = True
        CallPPP(vHalf, False, True)

        blnCont = vHalf.meintCont = clsAbf.menuCont.Translation
        vHalf.mVP.Layout(vHalf.meintCT, _
            picText(intI), mVPLayoutArgs(vHalf.meintCT), mCurVPLayoutScale, Not blnCont, modMain.gColors)
        vHalf.mVP.MakeVsbText(vsbText(intI), sngVsbPosition)

        If vblnCallPrintVoc Then
            PrintVoc(vHalf, intI, True)
        End If

    End Sub

#End Region

    Private Sub tmrExam_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrExam.Tick
        ' When ExamTimer returns True, the exam is evaluated exactly as if the Evaluate button had
        ' been clicked.
        If mUnitStat.ExamTimer(mAbfs, mUnitOpt, gOptionsOpt, tmrExam, mSysGroup) Then

            Call cmdExamEval_Click(cmdExamEval, New System.EventArgs())
        End If
    End Sub

    Private Sub tmrHapiError_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrHapiError.Tick
        ' One-shot timer: it disables itself first. The recording result is cleared and picConnect
        ' is redrawn only while the control is visible.
        tmrHapiError.Enabled = False
        If Me.Visible Then
            meintRecResult = menuRecResult.None
            Me.picConnect.Invalidate()
        End If
    End Sub
#Region "Keys"


    ''' <summary>
    ''' Interprets typed characters. Once the task is solved (mintSolved &gt; 0), digits from 0 to
    ''' BoxLearned put the entry into that box. Before solving, the meaning depends on the training
    ''' type: choosing an answer, building links, or toggling view pairs.
    ''' </summary>
    Private Sub KeyPressCmd(ByVal e As KeyPressEventArgs)
        Dim strT As String '##F Native Unicode
        Dim intWrong As Integer, intR As Integer '##F Native Unicode
        Dim iNewLink As Integer, shocChar As Integer, iA1 As Integer, shoCode As Integer
        Dim iSys As Integer, iSysJ As Integer, blnNum As Boolean

        strT = CStr(e.KeyChar)
        shocChar = AscW(e.KeyChar)

        If mintSolved > 0 Then
            If (shocChar >= 48) And (shocChar <= (48 + mSysGroup.BoxLearned)) Then
                intWrong = MinMaxInt(shocChar - 48, 0, mSysGroup.BoxLearned)
                Call PutIntoBox(intWrong)
                e.Handled = True
                Exit Sub
            End If
        Else
            Select Case mUnitOpt.meintTrainType
                Case genuTT.MChoice
                    ' The key's position in mstrKEYS_NUM_LR is the answer number. Only
                    ' 1..mintThisConAn are valid, and the answer number is mapped to a picText
                    ' index by adding mintPicAnOffset.
                    shoCode = CShort(InStr(mstrKEYS_NUM_LR, strT))
                    If (shoCode > 0) And (shoCode <= mintThisConAn) Then
                        shoCode = CInt(shoCode + mintPicAnOffset)
                    Else
                        shoCode = 0
                    End If
                    If (shoCode > 0) Then
                        mintLinkFrom = 1
                        mintLinkTo = shoCode
                        mintLinkLR(1) = shoCode

                        MChoiceDrawDot(mintLinkTo, menuMChoiceBorderType.Selected, -1, menuMChoiceBorderType.None) 'just to make sure the dot is there '##V
                        ' Refresh paints synchronously, so the selected dot is visible before
                        ' cmdSolve_Click evaluates the choice.
                        Me.Refresh()

                        Call cmdSolve_Click(cmdSolve, New System.EventArgs())
                        e.Handled = True
                    End If

                Case genuTT.Connect
                    ' Esc (27) and Space (32) cancel a pending link. Space also removes links that
                    ' touch it. If the pending start is a box index up to mintThisConQu, its
                    ' partner becomes mintLinkTo; otherwise mintLinkTo is 0. Every left entry
                    ' whose link equals either value is then cleared. For example, a pending start
                    ' at box 2, linked to mintPicAnOffset+5, clears entry 2.
                    If (shocChar = 27) Or (shocChar = 32) Then
                        If (shocChar = 32) AndAlso (mintLinkFrom > 0) Then
                            mintLinkTo = IIfInt(mintLinkFrom <= mintThisConQu, mintLinkLR(mintLinkFrom), 0)
                            For iA1 = 1 To mintThisConQu
                                If (mintLinkLR(iA1) = mintLinkFrom) Or (mintLinkLR(iA1) = mintLinkTo) Then
                                    'no link started or ended here
                                    mintLinkLR(iA1) = 0
                                End If
                            Next
                        End If
                        mintLinkFrom = 0
                        mintLinkTo = 0
                        shoCode = 0
                        Call ConnectDraw(True, False)
                        ShowLinks()
                        e.Handled = True
                        Exit Sub
                    Else
                        ' In alpha mode, a letter from the left key string picks left box
                        ' 1..mintThisConQu. Only if it is not there, a letter from the right
                        ' string picks right box mintPicAnOffset+k, for k up to mintThisConAn.
                        If gOptionsOpt.mblnConnectAlphaKeys Then
                            shoCode = CInt(InStr(Ty(mstrKEYS_ALPHA_LEFT), strT))
                            If (shoCode > mintThisConQu) Then
                                shoCode = 0
                            Else
                                If (shoCode = 0) Then
                                    shoCode = InStr(mstrKEYS_ALPHA_RIGHT, strT)
                                    shoCode = IIfInt((shoCode = 0) Or (shoCode > mintThisConAn), 0, CInt(shoCode + mintPicAnOffset))
                                End If
                            End If
                        Else 'GOptionsOpt.mblnConnectAlphaKeys
                            ' In numeric mode, the same digit picks a left box when no link is
                            ' pending and a right box when one is. For example, "2" starts at left
                            ' box 2, then "3" ends at box mintPicAnOffset+3.
                            shoCode = CShort(InStr(mstrKEYS_NUM_LR, strT))

                            If (mintLinkFrom > 0) Then
                                shoCode = CInt(IIfInt((shoCode = 0) Or (shoCode > mintThisConAn), 0, shoCode + mintPicAnOffset))
                            Else
                                If (shoCode > mintThisConQu) Then
                                    shoCode = 0
                                End If
                            End If

                        End If


                        If (shoCode > 0) Then

                            ' The side is decided by comparison with mintPicAnOffset. A key on the
                            ' same side as the pending start, or with nothing pending, starts a
                            ' new link; a key on the opposite side completes it.
                            If (mintLinkFrom <= 0) Or ((shoCode <= mintPicAnOffset) = (mintLinkFrom <= mintPicAnOffset)) Then

                                ConnectSetLinkFrom(shoCode, False)
                            Else
                                mintLinkTo = shoCode
                                ConnectSetLinkTo(False)
                                ShowLinks()
                            End If

                            e.Handled = True
                        End If

                    End If


                Case genuTT.View
                    ' A digit outside 1..mintThisConQu only reapplies the current visibilities.
                    shoCode = CInt(InStr(mstrKEYS_NUM_LR, strT))
                    If (shoCode <= 0) Or (shoCode > mintThisConQu) Then
                        Call ViewVisibles()
                        Exit Sub
                    End If

                    ' blnNum is True unless both halves of pair k are shown, so the key reveals a
                    ' hidden pair and hides a fully shown one. ViewState decides which half is
                    ' toggled: the answer half in the left modes, the question half in the right
                    ' modes.
                    blnNum = Not (mHalfQU(shoCode).mblnViewNow And mHalfAN(shoCode).mblnViewNow)

                    Select Case ViewState
                        Case menuView.Both_LastWasLeft,
                            menuView.Left

                            mHalfAN(shoCode).mblnViewGen = blnNum
                            mHalfAN(shoCode).mblnViewNow = blnNum

                        Case menuView.Right,
                            menuView.Both_LastWasRight

                            mHalfQU(shoCode).mblnViewGen = blnNum
                            mHalfQU(shoCode).mblnViewNow = blnNum

                    End Select
                    ' Autoplay runs only when revealing, and only then is the key marked handled.
                    If blnNum And Not (shoCode = 0) Then
                        If gOptionsOpt.mshoAudioPlayMode(0) <> 0 Then 'Autoplay active
                            PlayMedOfFirstMx3Call(shoCode, True, True, True)
                        End If
                        e.Handled = True
                    End If

                    Call ViewVisibles()

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Applies each half's mblnViewNow to its box and scroll bar, with layout suspended so the
    ''' changes cost one layout pass. Then every pair with both halves shown is marked as tried. If
    ''' any mark changes, the learned count, the progress graph and the screen's progress are
    ''' updated.
    ''' </summary>
    Private Sub ViewVisibles()
        Dim iQ As Integer, iA As Integer, intTriedNew As Integer, iV As Integer
        Dim blnChange As Boolean

        Me.SuspendLayout()
        For iQ = 1 To mintThisConQu
            Call ViewVisibles(mHalfQU(iQ))
        Next
        For iA = 1 To mintThisConAn
            Call ViewVisibles(mHalfAN(iA))
        Next
        Me.ResumeLayout()

        blnChange = False
        ' Revealing counts as a try only when time use is off or an exam is running.
        If Not mUnitOpt.mblnTimeUse Or mUnitOpt.mblnExamRunning Then
            For iV = 1 To mintThisConQu
                If mHalfQU(iV).mblnViewNow And mHalfAN(iV).mblnViewNow Then
                    If mAbfs.mAbf(mHalfQU(iV).mintAbfNum).mintTry <> 1 Then
                        mAbfs.mAbf(mHalfQU(iV).mintAbfNum).mintTry = 1
                        blnChange = True
                    End If
                End If
            Next
        End If
        If blnChange Then
            mUnitOpt.mintLearned = mAbfs.CountTried
            ShowProgress(mGraphStateLearn, mUnitStat.lblProgress)

            intTriedNew = 0
            For iV = 1 To mintThisConQu
                If (mAbfs.mAbf(mHalfQU(iV).mintAbfNum).mintTry = 1) Then
                    intTriedNew += 1
                End If
            Next
            With mScreens.mScreen(mintIScreen)
                ' Screen progress is the tried share of this screen's pairs, rounded and clamped.
                ' For example, 3 tried of 4 gives 75.
                .mshoProgress = MinMaxSho(CShort(Int((intTriedNew / mintThisConQu * 100) + 0.5)), 0, 100)
            End With

        End If
    End Sub
    ''' <summary>
    ''' Visible is assigned only when it differs from mblnViewNow. The scroll bar is touched only
    ''' for halves that use one.
    ''' </summary>
    Private Sub ViewVisibles(ByVal vHalf As clsHalf)
        If picText(vHalf.mintPicIndex).Visible <> vHalf.mblnViewNow Then
            picText(vHalf.mintPicIndex).Visible = vHalf.mblnViewNow
        End If
        If vHalf.mVP.mblnUseVsb Then
            If vsbText(vHalf.mintPicIndex).Visible <> vHalf.mblnViewNow Then
                vsbText(vHalf.mintPicIndex).Visible = vHalf.mblnViewNow
            End If
        End If
    End Sub

#End Region

#Region "Exam"

    ''' <summary>
    ''' Ends work on the current screen. It clears recording and replay stacks and stores the screen
    ''' via PreserveScreen; this must come first, so the evaluation below sees the current links.
    ''' With vblnStopRunning, it also finishes the exam, scores every entry, and computes points and
    ''' mark before showing the result. Finally, it moves on to the next vocable.
    ''' </summary>
    Private Sub ToDoExam(ByVal vblnStopRunning As Boolean)
        Dim intI As Integer, intL As Integer, intR As Integer, intC As Integer, intEx As Object

        Call ClearRecording()
        clsMedia.ClearReplayStacks()

        Call PreserveScreen()

        If (vblnStopRunning) Then
            mUnitOpt.mblnExamRunning = False
            mExam.ExamFinished()

            ' mintSolved = 2 marks the screen as solved. For connect mode, the correct-link
            ' display is then refreshed.
            mintSolved = 2
            If (mUnitOpt.meintTrainType = genuTT.Connect) Then
                chkShowCorrLink_CheckStateChanged(chkShowCorrLink, New System.EventArgs())
            End If

            mExam.CurTask = mintIScreen
            picBox.Invalidate()

            ShowProgress(mGraphStateLearn, mUnitStat.lblProgress)
            cmdExamEval.Visible = False
            cmdHint.Visible = False

            Dim intWrong As Integer, shoCh As Short, strT As String '##F Native Unicode
            If mUnitOpt.IsExam And (mUnitOpt.meintTrainType <> genuTT.View) Then
                'set mAbfs.mAbf(ix).mintExamResTime(Res___) = mintTime(ix)
                For intI = 1 To mAbfs.Count
                    mAbfs.mAbf(intI).ClearExamResult()
                    mAbfs.mAbf(intI).mintExamResTime = mAbfs.mAbf(intI).mintTime
                Next

                'set mAbfs.mAbf(ix).mintExamResBox(Res___) = mintBox(ix)
                For intC = 1 To mScreens.Count
                    With mScreens.mScreen(intC)
                        If (.mshoProgress > 0) Then
                            strT = .mstrPicOfHalfSum
                            For shoCh = 1 To mintThisConQu
                                intI = mHalfExts.mHalfExt(CInt(.mintHalfExtMin + shoCh - 1)).mintAbfNum
                                ' The next "/" field of mstrPicOfHalfSum gives a position in
                                ' mstrCorrectLinkSum. Mid returns "" past the string's end, and
                                ' such positions are ignored.
                                intL = DataSho(NextStr(strT, "/"), 0)

                                Select Case Mid(.mstrCorrectLinkSum, intL, 1)

                                    ' Per PreserveScreen, "0" and "1" are written for entries with
                                    ' mintCorrectLink > 0. Both count as a try, and "0" (not
                                    ' IsCorrectLink) also adds 100 misses.
                                    Case "0", "1"
                                        'Fehlerhafter Link
#Disable Warning BC42016 ' Conversion from "Integer" to "Short" implicit.
                                        mAbfs.mAbf(intI).mintExamResTry += 1
#Enable Warning BC42016 ' Conversion from "Integer" to "Short" implicit.
                                        mAbfs.mAbf(intI).mintExamResMis += IIfInt(Mid(.mstrCorrectLinkSum, intL, 1) = "0", 100, 0)
                                    Case "2"
                                        'Korrekt nicht verbunden
                                    Case "3"
                                        'Korrekt verbunden
                                    Case ""
                                        'do nothing
                                End Select
                            Next shoCh

                        End If
                    End With
                Next

                ' Any entry with at least one try gets a result box of 100.
                For intI = 1 To mAbfs.Count
                    With mAbfs.mAbf(intI)
                        If (.mintExamResTry > 0) Then
                            .mintExamResBox = 100
                        End If
                    End With
                Next

            End If

            'count points and mark
            Dim shoPnts As Integer, sngFact As Single
            shoPnts = 0
            ' The current screen's mintThisConQu is applied to every screen. Each screen adds 12 ×
            ' mark × Qu/100, rounded by CInt. For example, Qu 5 and mark 80 give 48 points.
            sngFact = CSng(mintThisConQu / 100)
            For intC = 1 To mScreens.Count
                shoPnts = shoPnts + 0
                shoPnts = shoPnts + CInt(12 * (mScreens.mScreen(intC).mshoMark * sngFact))
                intR = intR + mScreens.mScreen(intC).mshoMark
            Next intC

            mUnitOpt.mintPoints = shoPnts

            If (mScreens.Count > 0) Then
                ' The exam mark is the rounded average of the screen marks, clamped to 0..100. For
                ' example, marks 80 and 65 give 72.5 + 0.5, so 73. With no screens, the mark is 0.
                mintExamMark = MinMaxInt(CInt(Int(intR / mScreens.Count + 0.5)), 0, 100)
            Else
                mintExamMark = 0
            End If

            ShowProgress(mGraphStateLearn, mUnitStat.lblProgress)

            frmExamResult.CallShow(mAct, mUnitOpt, mintExamMark)
            Call MakeLblInfoCapts(True)

        End If

        If (mUnitOpt.IsRunningExam) Then
            Call TimeAdd()
        End If

        Call ToDoShared()
        Call AskNextVoc(False)

    End Sub

    ''' <summary>
    ''' Saves the current screen into mScreens. For exams outside view mode, it stores each left
    ''' entry's link target as a "/"-terminated list, one correctness character per entry, a
    ''' progress value and a mark. In view mode, it stores each half's mblnViewGen flag instead.
    ''' </summary>
    Private Sub PreserveScreen()
        Dim intI As Integer, intQ As Integer, strL As String, strC As StringBuilder, sBuilder1 As StringBuilder
        Dim intWr As Integer, intCL As Integer

        If mUnitOpt.IsExam And (mUnitOpt.meintTrainType <> genuTT.View) Then
            sBuilder1 = New StringBuilder
            intWr = 0
            intCL = 0
            strC = New StringBuilder
            For intQ = 1 To mintThisConQu
                sBuilder1.Append(DataStr(mintLinkLR(intQ)) & "/")
                If (mintLinkLR(intQ) > 0) Then
                    intWr = intWr + 1
                End If
                ' The codes are "1" or "3" when IsCorrectLink holds, and "0" or "2" when it does
                ' not. The first digit of each pair is used when mintCorrectLink is above 0.
                If IsCorrectLink(intQ) Then
                    'correct link
                    strC.Append(IIfChr((mintCorrectLink(intQ) > 0), "1"c, "3"c))
                Else
                    'incorrect link
                    strC.Append(IIfChr((mintCorrectLink(intQ) > 0), "0"c, "2"c))
                    intCL = intCL + 1
                End If
            Next

            With mScreens.mScreen(mintIScreen)
                ' Progress is the share of linked entries relative to mintThisConQuR. For example,
                ' 3 linked of 4 gives 75.
                .mshoProgress = MinMaxSho(CShort(Int(intWr / mintThisConQuR * 100 + 0.5)), 0, 100)
                .mstrLinkLrSum = sBuilder1.ToString()
                ' The mark is 100 minus the percentage of entries not counted correct. CShort
                ' rounds halves to even: 1 wrong of 8 gives 12.5, which becomes 12, so the mark is
                ' 88.
                .mshoMark = CShort(100 - MinMaxSho(CShort(intCL / mintThisConQu * 100), 0, 100))
                .mstrCorrectLinkSum = strC.ToString()
            End With

        End If


        If (mUnitOpt.meintTrainType = genuTT.View) Then
            sBuilder1 = New StringBuilder
            For intQ = 1 To mintThisConQu
                ' View flags are stored question halves first, then answer halves, each followed
                ' by "/".
                sBuilder1.Append(DataStr(mHalfQU(intQ).mblnViewGen) & "/")
            Next
            For intI = 1 To mintThisConAn
                sBuilder1.Append(DataStr(mHalfAN(intI).mblnViewGen) & "/")
            Next
            mScreens.mScreen(mintIScreen).mstrLinkLrSum = sBuilder1.ToString()

        End If


    End Sub

#End Region

End Class
