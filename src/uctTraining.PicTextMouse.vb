Imports System.Windows.Forms

Partial Friend Class uctTraining
    Inherits System.Windows.Forms.UserControl
    '###############################################################################################################
#Region " Dimensions"
    '###############################################################################################################

#End Region 'Dimensions  '###############################################################################################################
#Region " Child Events"
    '#######################################################################################################

    ''' <summary>
    ''' If user clics on corresponding in picText, display related information
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub picText_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picHAPIGiven.MouseDown, picHAPIUser.MouseDown, picTextMC.MouseDown, picTextQU.MouseDown, picTextAN.MouseDown, picTextTR.MouseDown
        Dim intShoCT As modMain.genuCT
        Dim intXp_px As Integer
        Dim intYP_px As Integer

        intShoCT = CTOfPic(sender)
        Dim intI As Integer = mshoPicOfCT(intShoCT)
        Dim intXm_px As Integer
        Dim intYm_px As Integer
        '-----------------------
        Try
            If mblnGameRunning Then Exit Sub
            ' The per-click state is reset before anything else, so MouseUp never sees a choice
            ' activated by an earlier click.
            mblnMouseDownWasOnGap = False
            mintMouseDownActivatedMChoice = 0

            If UsingHAPI Then
                If intShoCT = genuCT.HAPIGiven And Not mSpeech Is Nothing Then
                    ' Every speech bit is tested and every hit plays its own file. The loop does
                    ' not stop at the first hit.
                    For intBit As Integer = 1 To mSpeech.BitCount
                        Dim mBit As clsSpeechBit = mSpeech.Bit(intBit)
                        Dim mHAPIResultSpeech As clsHAPIResult = mBit.mHAPIResult
                        If Not mHAPIResultSpeech Is Nothing Then
                            If mHAPIResultSpeech.PicMouseDown(e.X, e.Button = Windows.Forms.MouseButtons.Left, intXm_px, intYm_px) Then
                                'BUG 2005: In reperetive use, the picture is not refresh and shows first results
                                picText(intI).Invalidate()
                                picText(intI).Refresh()
                                'ERROR following procedure may cause exception without any message
                                clsMedia.PlayFile(mBit.mstrWavPathFile, False, gOptionsOpt, intXm_px, intYm_px)
                                mHAPIResultSpeech.InvertOff()
                                picText(intI).Invalidate()
                            End If
                        End If
                    Next intBit
                    ' A HAPIGiven click always ends here, hit or not. Only when mSpeech is Nothing
                    ' does it fall through.
                    Exit Sub
                ElseIf intShoCT = genuCT.HAPIUser And Not mHAPIResult Is Nothing Then
                    If mHAPIResult.PicMouseDown(e.X, e.Button = Windows.Forms.MouseButtons.Left, intXm_px, intYm_px) Then
                        'BUG 2005: In reperetive use, the picture is not refresh and shows first results
                        picText(intI).Invalidate()
                        picText(intI).Refresh()
                        clsMedia.PlayFile(gHAPI.WavPathFile, False, gOptionsOpt, intXm_px, intYm_px)
                        mHAPIResult.InvertOff()
                        picText(intI).Invalidate()
                    End If
                    Exit Sub
                End If
            Else
                'In suspend training speech recording
                If intShoCT = genuCT.HAPIGiven And meintExactTrainType = menuExactTrainType.Speak Then
                    clsMedia.PlayFirstMx3(mAct, mVF, mVP(1), mHalfQU.mshoLang, genuCT.QU, _
                    mHalfQU.mstrVocMx, mHalfQU.mstrSentMx, False, False, True, mHalfQU.meintCont, True, mUnitOpt, gOptionsOpt, genuCT.QU, mControlBlock, TriState.UseDefault, False, Nothing)
                End If

                ' Without HAPI, the user picture acts as the replay button, but only while one of
                ' the replay buttons is clickable.
                If sender Is picHAPIUser And Not mWavFileUser Is Nothing Then
                    If IsClickable(cmdReplayLarge) Or IsClickable(cmdReplaySmall) Then cmdReplay_Click(Nothing, Nothing)
                    Exit Sub
                End If
            End If

            ' Only picture indices up to 3 go on to the position-based text handling.
            If intI > 3 Then Exit Sub
            ' This turns picture coordinates into text coordinates. With e.Y = 40, a scroll top of
            ' 120 and an inset of 5, the text y is 155.
            intXp_px = e.X - mVPLayoutArgs(intShoCT).mintInsetX_Px
            intYP_px = e.Y + mVP(intShoCT).mintCurTop - mVPLayoutArgs(intShoCT).mintInsetY_Px
            ' The first click on a hidden translation only reveals it and plays nothing.
            If intShoCT = genuCT.TR And TranslationActive() And Not mblnTranslationVisible Then
                mblnTranslationVisible = True
                CalcVP(genuCT.TR, True, -1, False)
                Exit Sub
            ElseIf intShoCT = genuCT.MC Then
                PicTextMouseDownCheckGaps(intShoCT, intXp_px, intYP_px)
                Exit Sub
            ElseIf mVP(intShoCT).mintNPrin = 0 Then
                Exit Sub
            ElseIf mblnPicTextClear(intI) Then
                Exit Sub
            End If

            ' The symbol pass runs first. Gaps are checked only when it ended nothing, and before
            ' the text pass.
            For intAdditional As Integer = 1 To 2  'Optimizes chances to get info
                Dim eintCheckFor As clsMedia.menuCheckFor
                Select Case intAdditional
                    Case 1
                        eintCheckFor = clsMedia.menuCheckFor.Symbol
                    Case 2
                        eintCheckFor = clsMedia.menuCheckFor.Text
                End Select
                Dim intResult As clsMedia.menuResult = clsMedia.PlayMediaOrInfo(mAct, mVF, mVP(intShoCT), HalfOfCT(intShoCT).mshoLang, _
                intXp_px, intYP_px, e.Button, eintCheckFor, Me, mUnitOpt, gOptionsOpt, intShoCT, mControlBlock)

                ' Replay is enabled after every call, whatever the result.
                mControlBlock.EnableReplay(UsingHAPI)
                Select Case intResult
                    Case clsMedia.menuResult.MediaPlayed
                        Exit Sub
                    Case clsMedia.menuResult.SymbolInf
                        SuperPause()
                        CalcVP(intShoCT, True, -1, True)
                        Exit Sub
                    Case clsMedia.menuResult.SymbolPhr
                        ' The add-sentence button follows the side on which the controls of this
                        ' CT are placed.
                        If meintControlsOfCT(intShoCT) = menuControls.Left Then
                            cmdAddSent_Click(mControlBlock.cmdAddSentQ1, New EventArgs())
                        Else
                            cmdAddSent_Click(mControlBlock.cmdAddSentA1, New EventArgs()) 'If CTQU = right
                        End If
                        Exit Sub
                End Select
                If intAdditional = 1 Then PicTextMouseDownCheckGaps(intShoCT, intXp_px, intYP_px)
            Next intAdditional
        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", "picText_MouseDown")
        End Try
    End Sub

    Private Sub PicTextMouseDownCheckGaps(ByVal veintCT As modMain.genuCT, ByVal vintXp_px As Integer, ByVal vintYp_px As Integer)
        If veintCT = genuCT.MC Then
            ' MC gaps are choices, so they act only while a MultipleChoice or LargeChoice fill-in
            ' is active.
            If IsNothing(mActiveFillIn) Then Exit Sub 'Leave if no MChoice FillIn is active
            If Not mActiveFillIn.meintType = clsFillIn.menuType.MultipleChoice And Not _
                mActiveFillIn.meintType = clsFillIn.menuType.LargeChoice Then Exit Sub
        End If
        If mVP(veintCT).mintNPrinGap = 0 Then Exit Sub

        For intGap As Integer = 1 To mVP(veintCT).mintNPrinGap
            Dim vPrinGap As clsPrinGap = mVP(veintCT).mPrinGap(intGap)
            If vPrinGap.Contains(vintXp_px, vintYp_px) Then
                Select Case veintCT
                    Case genuCT.HAPIGiven
                        'FillChanged for cmdCheck will be checked when speech results are available
                        'Check for the last result will be started anyhow
                    Case genuCT.HAPIUser
                        'FillChanged for cmdMove can be checked now - no unhappy after exit
                        'Check for the last result will be started anyhow
                    Case genuCT.QU, genuCT.AN     'Gap clicked: text type: go to fillin, if Choice
                        ' Gaps in QU and AN both point into the fill-ins of QU.
                        If vPrinGap.mintFillIn > 0 Then
                            mblnMouseDownWasOnGap = True
                            FillInFocus( _
                            mVP(modMain.genuCT.QU).FillIns.FillIn(vPrinGap.mintFillIn))
                            Exit Sub 'vPrinGap
                        End If
                    Case genuCT.TR

                    Case genuCT.MC
                        ' In MC a gap's mintFillIn is the choice number. The grab offset inside
                        ' the gap keeps the drag picture in the same position under the cursor.
                        mintActiveMChoice = vPrinGap.mintFillIn
                        mintDragGapX_Px = vintXp_px - vPrinGap.mintXPosMark
                        mintDragGapY_Px = vintYp_px - vPrinGap.mintYPos
                        ' This is reset only here. It stays True for the rest of the drag once the
                        ' pointer has been over QU.
                        mblnDraggedToQ = False
                        PrintVoc(modMain.genuCT.MC, False, False)
                        picTextMC.Invalidate()

                        mintMouseDownActivatedMChoice = mintActiveMChoice
                        Exit Sub 'vPrinGap

                End Select
            End If
        Next intGap
    End Sub

    Private Sub picText_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picHAPIGiven.MouseMove, picHAPIUser.MouseMove, picTextAN.MouseMove, picTextMC.MouseMove, picTextQU.MouseMove, picTextTR.MouseMove
        Dim intCT As modMain.genuCT = CTOfPic(sender)
        Dim intShoCT As Short = mshoPicOfCT(intCT)
        Dim intLin As Integer
        Dim intY As Integer
        Dim mPrinGap As clsPrinGap

        '-----------------------
        Try
            If mblnGameRunning Then Exit Sub

            ' And binds tighter than Or, so QU always gets the enhanced move, while AN and TR get
            ' it only while visible.
            If intCT = modMain.genuCT.QU Or intCT = modMain.genuCT.AN And mblnAnswerVisible Or _
            intCT = modMain.genuCT.TR And mblnTranslationVisible Then
                'Enhanced mousemove: Display Meaning and Info of normal text
                mVP(intCT).Pic_MouseMove(picText(intShoCT), e, mVPLayoutArgs(intCT), True, mUnitOpt.mblnHapiUse)
            End If

            ' A drag needs an activated choice in MC and the left button held.
            If Not (intCT = modMain.genuCT.MC And mintActiveMChoice > 0 And e.Button = Windows.Forms.MouseButtons.Left) Then Exit Sub
            'If MChoice Gap is clicked and mouse moved with button pressed:
            If Not picDrag.Visible Then
                mPicDrag.Clear()

                ' It starts at one pixel and grows to the largest gap of the active choice,
                ' staying below the screen size.
                picDrag.Width = Pix(1)
                picDrag.Height = Pix(1)
                'Print gap areas of same fillin: they define the size of picDrag
                If mVP(modMain.genuCT.MC).mintNPrinGap > 0 Then
                    Dim intBL As Integer = -1
                    For intGap As Integer = 1 To mVP(modMain.genuCT.MC).mintNPrinGap
                        mPrinGap = mVP(modMain.genuCT.MC).mPrinGap(intGap)
                        If mPrinGap.mintFillIn = mintActiveMChoice Then
                            If intBL = -1 Then intBL = mVP(modMain.genuCT.MC).mPrin( _
                            mPrinGap.mintFirstPrin).mintLin
                            Dim intCurPxWidth As Integer = mPrinGap.mintXEndMark - mPrinGap.mintXPosMark + Pix(1)
                            Dim intCurPxHeight As Integer = mPrinGap.mintYEnd - mPrinGap.mintYPos - Pix(2)
                            ' Each change of line adds 6 pixels, matching the spacing used when
                            ' printing the pieces below.
                            If mVP(modMain.genuCT.MC).mPrin(mPrinGap.mintFirstPrin).mintLin <> intBL Then
                                intCurPxWidth = intCurPxWidth + Pix(6)
                                intBL = mVP(modMain.genuCT.MC).mPrin(mPrinGap.mintFirstPrin).mintLin
                            End If
                            If intCurPxWidth + Pix(1) > picDrag.Width And _
                            intCurPxWidth + Pix(1) < Screen.PrimaryScreen.Bounds.Width Then
                                'Test on Width 20050212
                                picDrag.Width = Pix(intCurPxWidth + 1)
                            End If
                            If intCurPxHeight + Pix(1) > picDrag.Height And _
                            intCurPxHeight + Pix(1) < Screen.PrimaryScreen.Bounds.Height Then
                                picDrag.Height = Pix(intCurPxHeight + 1)
                            End If
                            mPicDrag.BackColor = gColors(clsColors.menuType.GapCur)
                        End If 'mPrinGap.mintFillIn = mintActiveMChoice
                    Next intGap

                    intLin = Pix(0)
                    intBL = -1
                    For intPrin As Integer = 1 To mVP(modMain.genuCT.MC).mintNPrin
                        With mVP(modMain.genuCT.MC).mPrin(intPrin)
                            If .mVLin Is Nothing Then Continue For
                            ' IndexInEntry counts from 0 while choices count from 1. Only text
                            ' pieces of the active choice are printed.
                            If .mVLin.IndexInEntry + 1 <> mintActiveMChoice Or .meintCont <> clsVP.menuCont.Text Then Continue For

                            If intBL = -1 Then intBL = .mintLin
                            If .mintLin <> intBL Then intLin = intLin + Pix(6) : intBL = .mintLin
                            intY = .mintYPos - mVP(genuCT.MC).mPrinLin(.mintLin).mintYPos
                            mPicDrag.SetText(.mVLin.mstrText, .mPrinSty.ToFont(True), .mPrinSty.mcolColor, intLin + .ExtraGapMarkSpace, intY, mVF.Stys)
                            ' intLin is the running x position, so the pieces are laid side by
                            ' side on one line.
                            intLin = intLin + (.mintXEnd - .mintXPos)
                            intY = intY + .mintYEnd - .mintYPos
                        End With 'mVP(modMain.genuCT.MC).mPrin(intI)
                    Next intPrin

                End If 'mVP(modMain.genuCT.MC).mintNPrinGap > 0

                mPicDrag.Visible = True
                picDrag.Visible = True

                ' Without this the drag picture may be drawn beneath the text pictures.
                BringControlToFront(picDrag, True)
            End If 'Not picDrag.Visible
            CalcMousePos(intShoCT, e.X, e.Y)
            If mblnMouseInPic(mshoPicQU) Then mblnDraggedToQ = True

            If mblnMouseInPic(mshoPicQU) And mActiveFillIn.meintType = clsFillIn.menuType.LargeChoice Then
                'Change current active fill in if exact in range
                'Treat largechoice drop areas as big buttons: see clsVP.GiveGapStatus, where drop areas
                'extend much beyond the gap area (button) with rectangular shape.
                'So if is of LargeChoice point may be not only in its gap area but in other drop areas of other LargeChoice gaps.
                'In that cases search the drop area with smallest distance from dragging point
                Dim eDropFillIn As clsFillIn = Nothing
                Dim intShortestDistanceSquare As Integer = -1
                Dim intDifY As Integer = Pix(0)
                'Fill Gap on last point of dragged text
                mintDragPicQY_Px = mintDragPicQY_Px + (mVP(modMain.genuCT.QU).mintCurTop - mVPLayoutArgs(modMain.genuCT.QU).mintInsetY_Px)
                mintDragPicQX_Px = mintDragPicQX_Px - mVPLayoutArgs(modMain.genuCT.QU).mintInsetX_Px

                'Treat largechoice drop areas as big buttons: see clsVP.GiveGapStatus, where drop areas
                'extend much beyond the gap area (button) with rectangular shape.
                'So if is of LargeChoice point may be not only in its gap area but in other drop areas of other LargeChoice gaps.
                'In that cases search the drop area with smallest distance from dragging point
                For intGap As Integer = 1 To mVP(modMain.genuCT.QU).mintNPrinGap
                    Dim U_mPrinGap As clsPrinGap = mVP(modMain.genuCT.QU).mPrinGap(intGap)
                    Dim U_mFillIn As clsFillIn = mVP(modMain.genuCT.QU).FillIns.mFillIn(U_mPrinGap.mintFillIn)

                    If U_mFillIn.meintType = clsFillIn.menuType.LargeChoice Then
                        ' Per axis this is the distance from the pointer to the gap rectangle, and
                        ' 0 inside it. For a gap spanning x 100 to 180 with the pointer at 200 and
                        ' y inside, the square is 20*20 + 0 = 400.
                        Dim intRangeX As Integer = MaxInt(U_mPrinGap.mintXPosMark - mintDragPicQX_Px, Pix(0))
                        intRangeX = MaxInt(mintDragPicQX_Px - Pix(U_mPrinGap.mintXEndMark), intRangeX)
                        Dim intRangeY As Integer = MaxInt(U_mPrinGap.mintYPos - mintDragPicQY_Px, Pix(0))
                        intRangeY = MaxInt(mintDragPicQY_Px - U_mPrinGap.mintYEnd, intRangeY)
                        Dim intDistanceSquare As Integer = intRangeX * intRangeX + intRangeY * intRangeY
                        ' The first LargeChoice gap is always taken because the shortest square
                        ' starts at -1. On a tie the earlier gap stays.
                        If intDistanceSquare < intShortestDistanceSquare Or intShortestDistanceSquare < 0 Then
                            'If Squared Distance is smaller than previous closest then store this as closest
                            eDropFillIn = U_mFillIn
                            intShortestDistanceSquare = intDistanceSquare
                            intDifY = U_mPrinGap.mintYEnd - U_mPrinGap.mintYPos
                        End If 'intRange < intShortestDistance
                    End If 'U_mFillIn.meintType = clsFillIn.menuType.LargeChoice
                Next intGap 'U_mPrinGap

                If Not IsNothing(eDropFillIn) AndAlso Not Object.Equals(eDropFillIn, mActiveFillIn) Then
                    'If a fillin truly contains the drop point and this is not the already active one:
                    'the square of of the drop fill in distance must be smaller than 1 * fillin height square
                    If intShortestDistanceSquare <= 1 * (intDifY * intDifY) Then FillInFocus(eDropFillIn)
                End If '(Not IsNothing(eDropFillIn) 
            End If ' mActiveFillIn.meintType = clsFillIn.menuType.LargeChoice

            ' Subtracting the grab offset keeps the point where the gap was grabbed under the
            ' cursor.
            Call SetBoundsLocation(picDrag, mintDragFormX_Px - mintDragGapX_Px, mintDragFormY_Px - mintDragGapY_Px)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub picText_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picHAPIGiven.MouseUp, picHAPIUser.MouseUp, picTextMC.MouseUp, picTextQU.MouseUp, picTextAN.MouseUp, picTextTR.MouseUp
        Dim intCT As modMain.genuCT = CTOfPic(sender)
        Dim mFillIn, mFillIn2 As clsFillIn
        Dim intShoCT As Short = mshoPicOfCT(intCT)
        If mblnGameRunning Then Exit Sub

        '-----------------------
        Try
            ' Any other picture just hands focus back to the input box, unless the media window is
            ' showing.
            If intCT <> modMain.genuCT.MC Then 'MC is the only relevant CT
                If Not frmMedShow.Visible Then SecureSetFocus(rtfInput)
                Exit Sub
            End If
            If picDrag.Visible Then
                'If drag operation had been active, this must be be ended - else a stray picDrag remains on bottom
                CalcMousePos(intShoCT, e.X, e.Y)
                picDrag.Visible = False
                ' picDrag is hidden before any exit. A drop outside QU and MC cancels, and so does
                ' a drag that reached QU and came back over MC. A plain click on MC without a drag
                ' falls through and assigns the choice.
                If Not mblnMouseInPic(mshoPicQU) And Not mblnMouseInPic(mshoPicMC) Then
                    Exit Sub
                ElseIf mblnDraggedToQ And mblnMouseInPic(mshoPicMC) Then
                    Exit Sub
                End If
            End If

            ' The choice is assigned only if the MouseDown of this same click activated it. The
            ' MouseDown handler resets the marker on every press.
            If Not (mVP(intCT).mintNPrinGap > 0 And mintMouseDownActivatedMChoice <> 0 And mintActiveMChoice > 0) Then Exit Sub

            If Not mActiveFillIn Is Nothing Then
                mFillIn = mActiveFillIn
            ElseIf mVP(modMain.genuCT.QU).FillIns.Count = 1 Then
                mFillIn = mVP(modMain.genuCT.QU).FillIns.FillIn(1)
            Else
                'If no fillin is active and no definite target for drop: Exit
                Exit Sub
            End If

            Select Case mFillIn.meintType
                Case clsFillIn.menuType.Input, clsFillIn.menuType.Translation, _
                clsFillIn.menuType.ViewFull, clsFillIn.menuType.ViewEmpty
                    'Input, translation and view fill-ins have no choices
                    Exit Sub
                Case clsFillIn.menuType.MultipleChoice, clsFillIn.menuType.LargeChoice
                    ' Choices of one fill-in are numbered from mintChoiceMin. With a minimum of 5
                    ' and choice 3, entry 7 of mFillChoice is used.
                    mFillIn.mstrCurrent = _
                    mVP(modMain.genuCT.QU).FillIns.mFillChoice(mFillIn.mintChoiceMin + mintActiveMChoice - 1).mstrText
                    mFillIn.mintCurChoice = mintActiveMChoice
                    ' The fate is evaluated only while it is still 0, so a later change of the
                    ' choice does not rate it again.
                    If mFillIn.mshoFate = 0 Then FillInFate(mVP(modMain.genuCT.QU).FillIns, mFillIn, False)
                    'Reset other fillins which have got same fillin by drop operation before
                    For intFI As Integer = 1 To mVP(modMain.genuCT.QU).FillIns.Count
                        mFillIn2 = mVP(modMain.genuCT.QU).FillIns.FillIn(intFI)
                        If mFillIn2.mintCurChoice = mintActiveMChoice AndAlso _
                        mFillIn2.mintChoiceMin = mFillIn.mintChoiceMin And Not Object.Equals(mFillIn2, mFillIn) Then
                            mFillIn2.mstrCurrent = ""
                            mFillIn2.mintCurChoice = 0
                            If mFillIn2.mshoFate = 0 Then FillInFate(mVP(modMain.genuCT.QU).FillIns, mFillIn2, False)
                        End If
                    Next intFI
                Case Else
                    Exit Sub
            End Select

            PrintVoc(modMain.genuCT.MC, False, False)
            picTextMC.Invalidate()
            'Late Treatment of type LargeChoice if drop away
            If mFillIn.meintType = clsFillIn.menuType.LargeChoice And mblnDraggedToQ Then
                GoTo FatesChanged
            End If

            'If operation was no outdated drop operation
            mFillIn = mActiveFillIn
            ' This steps past fill-ins of view type, stopping when it returns to the active one.
            ' If NextFillIn yields Nothing, focus goes to Nothing.
            Do
                mFillIn = mVP(modMain.genuCT.QU).FillIns.NextFillIn(mFillIn, mVF)
            Loop Until mFillIn Is mActiveFillIn Or Not (mFillIn IsNot Nothing AndAlso mFillIn.IsTypeView)
FatesChanged:
FatesNotChanged:
            ' QU is recalculated on both paths before focus is set.
            CalcVP(modMain.genuCT.QU, True, -1, True)
            FillInFocus(mFillIn)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tmrExam_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrExam.Tick
        'Exam time is over: change status of UCT men to that in which answer is prepared and then
        'call cmdExamEval:

        If Not mUnitStat.ExamTimer(mAbfs, mUnitOpt, gOptionsOpt, tmrExam, mSysGroup) Then Exit Sub
        '17.09.03: If already Cmd is active do not -call

        If Not meintExactTrainType = menuExactTrainType.Super Then
            cmdExamEval_Click(cmdExamEval, New EventArgs())
        End If
    End Sub

#End Region 'Child Events  '##################################################################################################################

    '####################################################################################################################
    '####################################################################################################################
#Region " Lets"
    '###############################################################################################################

    Private Sub ShowPercent()
        Dim blnRight As Boolean
        Dim shoLimit As Short
        Try
            ' The indicator is cleared when percentages are inactive, no fill-in is active, or the
            ' active one is of view type.
            If Not mblnPerCentActive Or Not (Not mActiveFillIn Is Nothing AndAlso Not mActiveFillIn.IsTypeView) Then
                If mUnitStat.HasPerCent Then
                    mUnitStat.lblPerCent.BackColor = gOptionsOpt.StatBackColor
                    mUnitStat.lblPerCent.Text = ""
                    mUnitStat.ResetPerCentToolTip(ToolTip1)
                End If
                Exit Sub
            End If

            Dim intExactAbf As Short
            ' A stored value of 101 is shown and rated as 0.
            intExactAbf = IIfSho(mActiveFillIn.mshoPerc = 101, 0, mActiveFillIn.mshoPerc)

            ' The HAPI limit applies only to HAPI-rated fill-ins with a mapped language. A
            ' negative language index leaves -1, and the user rate limit applies instead.
            shoLimit = -1 'signifies: no limit HAPI limit
            If mActiveFillIn.mblnPercByHAPI And UsingHAPI Then
                Dim eintLanguage As Integer = mVF.meintHAPILang(mActiveFillIn.mintLang)
                If eintLanguage >= 0 Then
                    shoLimit = gOptionsOpt.mshoHapiLimitAbf(eintLanguage)
                    blnRight = intExactAbf >= shoLimit
                End If
            End If
            'Numeric limit comparison always executed (sliders act also with speech blocked)
            If shoLimit = -1 Then
                'The user rate limit holds for for limit = -1
                If gOptionsOpt.mblnRateLimitUse Then
                    blnRight = intExactAbf >= gOptionsOpt.mshoRateLimit
                Else
                    'If rate limit is not used reset blnRight to default
                    blnRight = intExactAbf >= 100
                End If
            End If


            'No abf supress for rejected HalfQUs or AttachmentOnly ===> mblnPerCentActive
            Select Case gOptionsOpt.mshoRateStyle
                Case 0
                    mUnitStat.lblPerCent.BackColor = gOptionsOpt.StatBackColor
                    ' In an exam the colour never reveals right or wrong.
                    If mUnitOpt.IsExam Then
                        mUnitStat.lblPerCent.ForeColor = gColors(clsColors.menuType.SystemControlText)
                    Else
                        mUnitStat.lblPerCent.ForeColor = IIfCol(blnRight, _
                        gColors(clsColors.menuType.TrainStatActionRight), gColors(clsColors.menuType.TrainStatActionWrong))
                    End If
                    mUnitStat.lblPerCent.Text = CultStr(intExactAbf) & "%"
                    mUnitStat.ResetPerCentToolTip(ToolTip1)
                Case 1
                    mUnitStat.lblPerCent.Text = " "
                    'Align new Display with limited display
                    If intExactAbf >= 100 Then
                        mUnitStat.lblPerCent.BackColor = gColors(clsColors.menuType.ResultPerfect)
                    ElseIf (Not gOptionsOpt.mblnRateLimitUse And intExactAbf >= 80) Or blnRight Then
                        mUnitStat.lblPerCent.BackColor = gColors(clsColors.menuType.ResultGood)
                    Else
                        mUnitStat.lblPerCent.BackColor = _
                            IIfCol(intExactAbf >= 50, gColors(clsColors.menuType.ResultMedium), gColors(clsColors.menuType.ResultBad))
                    End If
                    ' The tool tip is reset before the percentage is appended, so repeated calls
                    ' do not stack percentages.
                    mUnitStat.ResetPerCentToolTip(ToolTip1)
                    ToolTip1.SetToolTip(mUnitStat.lblPerCent, ToolTip1.GetToolTip(mUnitStat.lblPerCent) & ": " & CultStr(intExactAbf) & "%")
                Case 2
                    mUnitStat.lblPerCent.BackColor = gOptionsOpt.StatBackColor
                    mUnitStat.lblPerCent.Text = " "
                    If mUnitOpt.IsExam Then
                        mUnitStat.lblPerCent.ForeColor = gColors(clsColors.menuType.SystemControlText)
                    Else
                        mUnitStat.lblPerCent.ForeColor = IIfCol(blnRight, _
                        gColors(clsColors.menuType.TrainStatActionRight), gColors(clsColors.menuType.TrainStatActionWrong))
                    End If
                    ' These are the same thresholds as style 1, shown as words.
                    If intExactAbf >= 100 Then
                        mUnitStat.lblPerCent.Text = Ty("richtig§03522§")
                    ElseIf (Not gOptionsOpt.mblnRateLimitUse And intExactAbf >= 80) Or blnRight Then
                        mUnitStat.lblPerCent.Text = Ty("fast richtig§03523§")
                    Else
                        mUnitStat.lblPerCent.Text = _
                            IIfStr(intExactAbf >= 50, Ty("fehlerhaft§03524§"), Ty("falsch§03525§"))
                    End If
                    mUnitStat.ResetPerCentToolTip(ToolTip1)
                    ToolTip1.SetToolTip(mUnitStat.lblPerCent, ToolTip1.GetToolTip(mUnitStat.lblPerCent) & ": " & CultStr(intExactAbf) & "%")
            End Select
            ' The fate follows blnRight whatever the rate style, including styles other than 0 to
            ' 2.
            mshoFate = IIfSho(blnRight, 1, -1)
        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", "ShowPercent")
        End Try
    End Sub

    Private Sub ShowPoints()
        If mUnitStat.HasPoints Then mUnitStat.ShowPoints(mUnitOpt.mintPoints)
    End Sub

#End Region 'lets
End Class
