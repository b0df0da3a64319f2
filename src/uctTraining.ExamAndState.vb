Option Explicit On

Partial Friend Class uctTraining
    Inherits System.Windows.Forms.UserControl
    Implements IMediaForm

    ''' <summary>
    ''' Builds mstrTMFate, one character per line of the question entry (mintNVLin), and sets
    ''' mshoMajFate. A fill-in fate of -1..2 maps through index fate+1 to 'w','w','r','l'.
    ''' </summary>
    Private Sub CalcTMFate(ByVal vblnPostPone As Boolean)
        Dim achrTMFate(3) As Char
        Dim i As Integer
        Dim intCountRight As Integer
        Dim intCountWrong As Integer
        Dim intCountLearned As Integer
        Dim intRateSum As Integer
        Dim intCountRated As Integer
        Dim objFillIn As clsFillIn
        Try

            achrTMFate(0) = "w"c
            achrTMFate(1) = "w"c
            achrTMFate(2) = "r"c
            achrTMFate(3) = "l"c
            ' When postponing, fate 0 maps to a blank, so those lines count as neither right nor
            ' wrong in the tally below.
            If vblnPostPone Then achrTMFate(1) = " "c
            ' Starts as all blanks; lines that no fill-in marks stay blank and are ignored by the
            ' tally.
            mstrTMFate = New String(" "c, mVP(genuCT.QU).VEntry.mintNVLin)

            intCountRight = 0
            intCountWrong = 0
            intCountLearned = 0
            intRateSum = 0
            intCountRated = 0
            For i = 1 To mVP(genuCT.QU).FillIns.Count
                objFillIn = mVP(genuCT.QU).FillIns.FillIn(i)
                If Not objFillIn.IsTypeView Then
                    ' Clamped to -1..2 so that mshoMajFate + 1 always indexes achrTMFate within
                    ' 0..3.
                    mshoMajFate = MinMaxSho(objFillIn.mshoFate, -1, 2)
                    If meintExactTrainType = menuExactTrainType.Oral Then
                        ' Oral training has no typed input, so an undecided fate 0 counts as
                        ' right, and every right or learned fill-in adds a full 100 to the rate
                        ' sum.
                        If mshoMajFate = 0 Then
                            mshoMajFate = 1
                        End If
                        If mshoMajFate > 0 Then intRateSum = intRateSum + 100
                    Else 'NOT depending on mshoMajFate: POSTPONED can also give percents
                        ' A percentage of 101 adds 0 to the sum, while the fill-in is still
                        ' counted as rated on the next line.
                        intRateSum = intRateSum + IIfInt(objFillIn.mshoPerc = 101, 0, objFillIn.mshoPerc)
                    End If
                    intCountRated = intCountRated + 1
                    ' A positive line index marks only that line, clamped to 1..mintNVLin; if
                    ' several fill-ins share a line, the last one processed wins.
                    If objFillIn.mintIVLinIndexPlus1 > 0 Then
                        'DOCTORING NECCESSARY: Double Translations:
                        Mid(mstrTMFate, MinMaxInt(objFillIn.mintIVLinIndexPlus1, 1, mVP(genuCT.QU).VEntry.mintNVLin), 1) = achrTMFate(mshoMajFate + 1)
                    Else 'NOT mintIVLinIndexPlus1 > 0: EXAM not yet evaluated
                        ' A fill-in without a line index paints every line with its fate and ends
                        ' the loop, so later fill-ins add nothing to the rate sum or the rated
                        ' count.
                        mstrTMFate = New String(achrTMFate(mshoMajFate + 1), mVP(genuCT.QU).VEntry.mintNVLin)
                        Exit For 'OK: exam phase not yet completed - result not yet clear
                    End If
                End If
            Next i
            ' Counts the marks per line; blanks fall through the Select and count nowhere.
            For i = 1 To Len(mstrTMFate)
                Select Case Mid(mstrTMFate, i, 1)
                    Case "w"
                        intCountWrong = intCountWrong + 1
                    Case "r"
                        intCountRight = intCountRight + 1
                    Case "l"
                        intCountLearned = intCountLearned + 1
                End Select
            Next i

            'SOLVE IS NOT COUNTED A LEARNED, BUT IT COUNTS A negative at once:
            Select Case intCountLearned + intCountRight
                ' Majority vote of right plus learned lines against wrong lines, e.g. "rrw" gives
                ' 2 against 1, so 1. A tie, which includes a string of only blanks (0 = 0), falls
                ' to the rate rule below.
                Case Is < intCountWrong : mshoMajFate = -1
                Case Is > intCountWrong : mshoMajFate = 1
                Case intCountWrong 'Special rules for Super and Connect
                    ' On a tie the average rate decides: rates 100 and 50 give 150/2 = 75, which
                    ' is below the default limit of 80, so -1. With no rated fill-ins the result
                    ' is 1.
                    If intCountRated > 0 Then
                        ' The user's own rate limit is used only when enabled; otherwise the fixed
                        ' limit is 80.
                        If (gOptionsOpt.mblnRateLimitUse And intRateSum / intCountRated >= gOptionsOpt.mshoRateLimit) Or _
                                (Not gOptionsOpt.mblnRateLimitUse And intRateSum / intCountRated >= 80) Then
                            mshoMajFate = 1
                        Else
                            mshoMajFate = -1
                        End If
                    Else
                        mshoMajFate = 1
                    End If
            End Select
            ' A positive result becomes learned (2) when 'l' lines outnumber 'r' lines, e.g. "llr"
            ' gives 1 first and then 2.
            If mshoMajFate = 1 And intCountLearned > intCountRight Then mshoMajFate = 2

        Catch objExc As System.Exception ' err
            ErrorMsg(genuErrorLevel.High, objExc, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Stores the focus choice. Oral training always sends focus to the text picture, because the
    ''' input box is not used there.
    ''' </summary>
    Private Sub SetCmdFocus(ByVal vblnBool As Boolean)

        mblnFocusOnCmds = vblnBool
        If meintExactTrainType = menuExactTrainType.Oral Then mblnFocusOnCmds = True
        If mblnFocusOnCmds Then
            SecureSetFocus(picText(0))
        Else
            SecureSetFocus(rtfInput)
        End If

    End Sub

    ''' <summary>
    ''' Finds the style index at the caret from the selection color and stores it in
    ''' mintCurStyleAbf. It is -1 when the color comes back as DBNull.
    ''' </summary>
    Private Sub ShowStyle()

        Dim shoStyleOnBorder As Integer
        Try
            ' When the text is a single blank, it is selected so that a color can be read from
            ' that character.
            If rtfInput.Text = " " Then 'STanding on LineBreak:
                rtfInput.SelectionStart = 0
                rtfInput.SelectionLength = 1
            End If
            ' Shortens the selection so it does not run past the end of the text; the length never
            ' drops below 0.
            If rtfInput.SelectionStart + rtfInput.SelectionLength > Len(rtfInput.Text) Then rtfInput.SelectionLength = MaxInt(Len(rtfInput.Text) - rtfInput.SelectionStart, 0)
            If IsDBNull(clsMonoProblem.RTF_SelectionColor_get(rtfInput)) Then
                shoStyleOnBorder = -1
            Else
                shoStyleOnBorder = clsRTF.StyOfCol(clsMonoProblem.RTF_SelectionColor_get(rtfInput))
                ' Keeps the style within -1..mintStyAdd1.
                shoStyleOnBorder = MinMaxInt(shoStyleOnBorder, -1, mVF.Stys.mintStyAdd1)
            End If
            mintCurStyleAbf = shoStyleOnBorder
        Catch objExc As System.Exception 'err
            ErrorMsg(genuErrorLevel.High, objExc, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' For choice fill-ins, the key's 1-based position in mstrKEY_CHOICE picks an option.
    ''' </summary>
    Private Sub KeyPressed(ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If mActiveFillIn Is Nothing Then Exit Sub
        Select Case mActiveFillIn.meintType
            Case clsFillIn.menuType.LargeChoice, clsFillIn.menuType.MultipleChoice
                Dim shoChoice As Integer
                shoChoice = InStr(mstrKEY_CHOICE, e.KeyChar)
                ' A key is accepted only within the option count mintChoiceMax - mintChoiceMin +
                ' 1; with min 1 and max 4, positions 1..4 pass and 5 is ignored.
                If shoChoice > 0 And shoChoice <= mActiveFillIn.mintChoiceMax - mActiveFillIn.mintChoiceMin + 1 Then
                    mintActiveMChoice = shoChoice
                    PrintVoc(genuCT.MC, False, False)
                    picTextMC.Invalidate()
                    mintMouseDownActivatedMChoice = -1
                    ' After reprinting the choice pane and resetting mintMouseDownActivatedMChoice
                    ' to -1, a simulated left mouse-up on picTextMC sends the key choice down the
                    ' same path as a click.
                    picText_MouseUp(picTextMC, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 0, 0, 0, 0))
                    e.Handled = True
                End If
        End Select

    End Sub


    ''' <summary>
    ''' Stores the state of the current item into mAbfCur and into mFillInsOfAbf(vintAbfIndex) so
    ''' that RestoreData can rebuild it later.
    ''' </summary>
    Private Sub PreserveData(ByVal vintAbfIndex As Integer)

        Dim intNFillIn, intNPercent, intQuotaSum As Integer
        Dim i As Integer
        Dim objFillIn As clsFillIn
        Dim objFillIns As clsFillIns
        Dim strCurText As String
        Try

            objFillIns = mVP(genuCT.QU).FillIns
            intNFillIn = 0
            If objFillIns.Count > 0 Then
                'TestTextModif HERE, because Current had not yet been HAPISolved
                If rtfInput.Visible And (Not mActiveFillIn Is Nothing) Then
                    mRTF.FromControl((rtfInput), mVF.Stys)
                    strCurText = mRTF.ToVocFormat(mVF.Stys, False, False, False) 'Langschrift 1
                    mActiveFillIn.mstrCurrent = strCurText
                End If
                intQuotaSum = 0
                intNPercent = 0
                For i = 1 To objFillIns.Count
                    objFillIn = objFillIns.FillIn(i)
                    If Not objFillIn.IsTypeView Then
                        intNFillIn = intNFillIn + 1
                        ' Cleared to -1 so that only a percentage computed by FillInFate in this
                        ' pass counts.
                        objFillIns.FillIn(i).mshoPerc = -1 'delete possible result from previous result
                        'EXAM and NON-EXAM possible here: in Exam, PERCENTAGE WILL BE CALCULATED HERE
                        FillInFate(objFillIns, objFillIn, True) 'no popup
                        ' Any percentage of 0 or more counts toward mintBox, 101 included, but 101
                        ' adds 0 to the quota sum.
                        If objFillIn.mshoPerc >= 0 Then
                            intNPercent = intNPercent + 1 '0%-Punkte zählen für Prozentberechnung mit!
                            intQuotaSum = intQuotaSum + IIfInt(objFillIn.mshoPerc = 101, 0, objFillIn.mshoPerc)
                        End If
                    End If
                Next i
                'Operation necessary in finished EXAM and GAME:
                objFillIns.PreserveHalfMx(mblnTransTask, mHalfQU.mstrTransMx, mHalfAN.mstrTransMx)
            End If
            If intNFillIn > 0 Then
                ' mintMis is the average percentage over all non-view fill-ins, and mintBox is the
                ' share that got one. With 80, 101 and -1: Mis = CInt(80/3) = 27 and Box =
                ' CInt(2/3*100) = 67.
                mAbfCur.mintMis = MinMaxInt(CInt(intQuotaSum / intNFillIn), 0, 100)
                mAbfCur.mintBox = MinMaxInt(CInt(intNPercent / intNFillIn * 100), 0, 100)
            Else
                ' An item with no non-view fill-ins scores 100 on both.
                mAbfCur.mintMis = 100
                mAbfCur.mintBox = 100
            End If

            'The FILLIN in the *AN HALFS ARE ALSO PRESERVED HERE
            mFillInsOfAbf(vintAbfIndex) = New clsFillIns(Nothing)
            mFillInsOfAbf(vintAbfIndex).CopyFrom(objFillIns)

            'May also be done in NON-EXAM, e.g. when looking for previously
            'entered solution or phrase after pressing WEITER.
            With mAbfCur

                .mintNFillIn = objFillIns.Count
                ' RestoreData refocuses this fill-in only when the index is greater than 0.
                .mintActiveFillIn = objFillIns.IndexOf(mActiveFillIn)
                ' The try count goes up on every call, whether or not an exam is running.
                .mintTry = .mintTry + 1
                .mintVsbValue(genuCT.QU) = 0
                .mintVsbValue(genuCT.AN) = 0
                .mintVsbValue(genuCT.TR) = 0
            End With
            ' A scroll position is kept as its fraction of the scroll range times 32000. With
            ' Value 50, Maximum 109 and LargeChange 10 the range is 100, giving 16000. A hidden
            ' bar or a zero range leaves 0.
            If vsbTextQU.Visible And vsbTextQU.Maximum - vsbTextQU.LargeChange + 1 > 0 Then
                mAbfCur.mintVsbValue(genuCT.QU) = MinMaxInt(CInt(vsbTextQU.Value / (vsbTextQU.Maximum - vsbTextQU.LargeChange + 1) * 32000), 0, 32000)
            End If
            If vsbTextAN.Visible And vsbTextAN.Maximum - vsbTextAN.LargeChange + 1 > 0 Then
                mAbfCur.mintVsbValue(genuCT.AN) = MinMaxInt(CInt(vsbTextAN.Value / (vsbTextAN.Maximum - vsbTextAN.LargeChange + 1) * 32000), 0, 32000)
            End If
            If vsbTextTR.Visible And vsbTextTR.Maximum - vsbTextTR.LargeChange + 1 > 0 Then
                mAbfCur.mintVsbValue(genuCT.TR) = MinMaxInt(CInt(vsbTextTR.Value / (vsbTextTR.Maximum - vsbTextTR.LargeChange + 1) * 32000), 0, 32000)
            End If
            mAbfCur.mintShowTillSent(genuCT.QU) = mHalfQU.mintShowTillSent
            mAbfCur.mintShowTillSent(genuCT.AN) = mHalfAN.mintShowTillSent
            mAbfCur.mintShowTillSent(genuCT.TR) = mHalfTR.mintShowTillSent
            ' -1 marks an answer or translation pane that was not showing.
            If Not mblnAnswerVisible Then mAbfCur.mintVsbValue(genuCT.AN) = -1
            If Not picTextTR.Visible Then mAbfCur.mintVsbValue(genuCT.TR) = -1

        Catch objExc As System.Exception
            ErrorMsg(genuErrorLevel.High, objExc, "", "")
        End Try

    End Sub


    ''' <summary>
    ''' Rebuilds the question, answer and translation panes of item mintAbfIndex from what
    ''' PreserveData stored.
    ''' </summary>
    Private Sub RestoreData()

        Dim lngHorz As Single
        Try

            ' A fresh, empty fill-in set is created; when nothing was stored for this item it
            ' stays empty.
            mVP(genuCT.QU).CreateNewFillIns()

            If mFillInsOfAbf(mintAbfIndex) Is Nothing Then
                'nothing to do
            Else
                mVP(genuCT.QU).FillIns.CopyFrom(mFillInsOfAbf(mintAbfIndex))
            End If
            ' The answer half shares the question's fill-in collection object, so both halves see
            ' the same fill-ins.
            mVP(genuCT.AN).FillIns = mVP(genuCT.QU).FillIns
            If mVP(genuCT.QU).FillIns.Count > 0 Then
                mVP(genuCT.QU).FillIns.RestoreHalfMx(mblnTransTask, mHalfQU.mstrTransMx, mHalfAN.mstrTransMx)
            End If

            ' The answer starts visible only in a finished exam.
            mblnAnswerVisible = mUnitOpt.IsFinishedExam '[Solved] can be undone by fate change
            ' The shown-sentence counts must be back in the halves before CallPPP and CalcVP lay
            ' the panes out.
            mHalfQU.mintShowTillSent = mAbfCur.mintShowTillSent(genuCT.QU)
            mHalfAN.mintShowTillSent = mAbfCur.mintShowTillSent(genuCT.AN)
            mHalfTR.mintShowTillSent = mAbfCur.mintShowTillSent(genuCT.TR)
            CallPPP(mHalfQU, meintControlsOfCT(genuCT.QU), genuCT.QU, False)
            ' A running exam skips the answer pane both here and in CalcVP.
            If Not mUnitOpt.IsRunningExam Then CallPPP(mHalfAN, meintControlsOfCT(genuCT.AN), genuCT.AN, False)
            If mblnMayShowTranslation Then CallPPP(mHalfTR, meintControlsOfCT(genuCT.TR), genuCT.TR, False)
            EqualizeScale()
            CalcVP(genuCT.QU, False, 0, False)
            If Not mUnitOpt.IsRunningExam Then CalcVP(genuCT.AN, False, 0, False)
            If mblnMayShowTranslation Then CalcVP(genuCT.TR, False, 0, False)

            ' The stored 0..32000 value turns back into the 0..1 fraction that MakeVsbText takes.
            lngHorz = CType(mAbfCur.mintVsbValue(genuCT.QU) / 32000, Single)
            mVP(genuCT.QU).MakeVsbText(vsbTextQU, lngHorz)
            PrintVoc(genuCT.QU, False, False)
            If mblnAnswerVisible And picTextAN.Visible Then
                lngHorz = CType(mAbfCur.mintVsbValue(genuCT.AN) / 32000, Single)
                mVP(genuCT.AN).MakeVsbText(vsbTextAN, lngHorz)
                PrintVoc(genuCT.AN, False, False)
            End If
            mblnTranslationVisible = TranslationActive()
            If mblnTranslationVisible Then
                lngHorz = CType(mAbfCur.mintVsbValue(genuCT.TR) / 32000, Single)
                mVP(genuCT.TR).MakeVsbText(vsbTextTR, lngHorz)
                PrintVoc(genuCT.TR, False, False)
            End If

            ' Focuses the saved active fill-in if there was one, otherwise the text picture.
            ' SetCmdFocus then moves focus again, to the input box unless training is oral.
            If mAbfCur.mintActiveFillIn > 0 Then
                FillInFocus(mVP(genuCT.QU).FillIns.FillIn(mAbfCur.mintActiveFillIn))
            Else
                SecureSetFocus(picText(0))
            End If
            SetCmdFocus(False)

        Catch objExc As System.Exception
            ErrorMsg(genuErrorLevel.High, objExc, "", "")
        End Try

    End Sub


    ''' <summary>
    ''' Leaves the current item for vintNextAbf; when vblnStopRunning is set it also ends the exam
    ''' and computes the mark.
    ''' </summary>
    Private Sub ToDoExam(ByVal vintNextAbf As Integer, ByVal vblnStopRunning As Boolean)

        Dim i, j, intNVoc, intReachedPoints, intBox As Integer
        Dim objAbf As clsAbf
        Dim objFillIn As clsFillIn
        Dim shoPercent As Short
        Dim intPoints As Integer

        Try

            ClearRecording() 'recording must end before PreserveData/AbfFinishedTrain, because Recording Label MIS must vanish before HAPI button is disabled
            clsMedia.ClearReplayStacks()
            ClearWavFileUser()

            ' Time is booked only in a running exam, and it is booked before PreserveData stores
            ' the item.
            If mUnitOpt.IsRunningExam Then TimeAdd()

            ' -1 means only the chapter end was reached: the current task is updated and nothing
            ' is preserved or asked.
            If vintNextAbf = -1 Then
                'only the chapter end is reached:
                mExam.CurTask = mUnitOpt.mintLastAsked
                picBox.Invalidate()
                SecureSetFocus(rtfInput)
                Exit Sub
            End If

            ' An invalid target plays the error sound and leaves every piece of state unchanged.
            If mAbfs.IsValidIndex(vintNextAbf) = False Then
                clsAudio.PlayErrorSound()
                SecureSetFocus(rtfInput)
                Exit Sub
            End If

            ' The current item must be saved before any pane is cleared or the next item is asked.
            PreserveData(mintAbfIndex)
            ShowProgress(mGraphStateLearn, mUnitStat.lblProgress)

            If vblnStopRunning Then
                mUnitOpt.mblnExamRunning = False
                mExam.ExamFinished()
                mExam.CurTask = mUnitOpt.mintLastAsked
                picBox.Invalidate()

                ShowProgress(mGraphStateLearn, mUnitStat.lblProgress)
                cmdExamEval.Visible = False

                'CalcPoints for this UnitOpt
                'The Scales and Tries are already calculated:
                'ABF Mis and Boxnumber must be known at any time inside exam
                'better do this here once.
                intPoints = 0
                intNVoc = 0
                intBox = 0
                ' Points come from items with mintBox > 0: each non-view fill-in gives 5 plus a
                ' tenth of its percentage, so 80% gives 5 + 8 = 13.
                mAbfs.StoreExamResult()
                For i = 1 To mAbfs.Count
                    objAbf = mAbfs.mAbf(i)
                    If objAbf.mintNFillIn > 0 And Not mFillInsOfAbf(i) Is Nothing Then
                        For j = 1 To objAbf.mintNFillIn
                            objFillIn = mFillInsOfAbf(i).mFillIn(j)
                            If Not objFillIn.IsTypeView Then
                                If objAbf.mintBox > 0 Then
                                    ' A negative percentage is treated as 101, which earns only
                                    ' the base 5 points and adds 0 to the reached sum.
                                    shoPercent = IIfSho(objFillIn.mshoPerc < 0, 101, objFillIn.mshoPerc) 'negative result might be 0 1 2 -1 or 101, depending on View
                                    intPoints = intPoints + 5 + CInt(10 * (IIfSng(shoPercent = 101, 0, shoPercent) / 100))
                                    intReachedPoints = intReachedPoints + IIfInt(shoPercent = 101, 0, CInt(shoPercent))
                                    intNVoc = intNVoc + 1
                                End If
                                ' Every non-view fill-in is marked solved, including those in
                                ' items without a box.
                                objFillIn.mblnSolved = True
                            End If
                        Next j
                        If objAbf.mintBox > 0 Then intBox = intBox + 1
                    Else
                        ' Items with no fill-ins, or with nothing stored, get their exam try reset
                        ' to 0.
                        objAbf.mintExamResTry = 0
                    End If
                Next i
                mUnitOpt.mintPoints = intPoints
                If intNVoc > 0 And mAbfs.Count > 0 Then
                    ' The mark is the average reached percentage times the share of items with a
                    ' box, rounded half up. 240 over 3 fill-ins gives 80, and 4 of 5 items gives
                    ' 80 * 0.8 = 64.
                    mintExamMark = MinMaxInt(CInt(Int(intReachedPoints / intNVoc * (intBox / mAbfs.Count) + 0.5)), 0, 100)
                Else
                    mintExamMark = 0
                End If

                ShowProgress(mGraphStateLearn, mUnitStat.lblProgress)
                frmExamResult.CallShow(mAct, mUnitOpt, mintExamMark)
                Positions()
                MakeLblInfoCapts(True)

            End If

            SetTheFocus(True)

            ' While the counter is above 0, SwitchInputOn and SwitchBoxStat return without doing
            ' anything.
            mintChangingVsb = mintChangingVsb + 1
            ClearText(genuCT.AN)
            ClearText(genuCT.TR)
            ClearText(genuCT.MC)
            ClearText(genuCT.HAPIGiven)
            ClearText(genuCT.HAPIUser)
            DisposeSpeech()
            mintChangingVsb = mintChangingVsb - 1

            ' Fates are reset so that the next item starts undecided.
            mshoMajFate = 0
            mstrTMFate = ""
            mshoFate = 0
            ' The input box stays visible only while it sits exactly at the stored translation
            ' position.
            If Not (rtfInput.Left = mintRtfTransL_Px) Or Not (rtfInput.Top = mintRtfTransT_Px) Then
                rtfInput.Visible = False
            End If

            clsMonoProblem.RTF_Rtf_set(rtfInput, "")
            rtfInput.Refresh()
            picAvi.Visible = False
            picBitmap.Visible = False
            rtfDisplay.Visible = False
            frmMedShow.Clear()

            mblnPerCentActive = False
            ShowPercent()

            ' The next index is set before AskNextVoc runs.
            mUnitOpt.mintAskNext = vintNextAbf
            AskNextVoc(False)

        Catch objExc As System.Exception
            ErrorMsg(genuErrorLevel.High, objExc, "", "")
        End Try

    End Sub


    ''' <summary>
    ''' Rebuilds the statistic labels for the current mode and, if asked, refreshes their values.
    ''' </summary>
    Private Sub MakeLblInfoCapts(ByVal vblnRefreshLabels As Boolean)

        Dim blnHasTimeCopy As Boolean
        Const shoNOptions As Short = 5
        Dim blnOptions(shoNOptions) As Boolean
        Dim strToolTipTage, strStatistik As String

        Try

            strToolTipTage = ""
            strStatistik = ""

            mUnitStat.InitializeLblInfo(gOptionsOpt.StatBackColor, gColors(clsColors.menuType.SystemControlText), ToolTip1, True)
            ' Whether a time copy exists is read before Reset and applied again after Show.
            blnHasTimeCopy = mUnitStat.HasTimeCopy
            mUnitStat.Reset()
            If mUnitOpt.IsExam Then
                ' A running exam shows progress, plus time and speed when time is used. An
                ' evaluated exam adds points, percent and mark.
                If mUnitOpt.IsRunningExam Then
                    mUnitStat.AddProgress()
                    If mUnitOpt.mblnTimeUse Then
                        mUnitStat.AddSpeed()
                        mUnitStat.AddTime()
                    End If
                    mControlBlock.ToolTipExamRunning()
                Else
                    mUnitStat.AddProgress()
                Mark:
                    mUnitStat.AddPoints()
                    mUnitStat.AddPerCent()
                    mUnitStat.AddMark()
                    mControlBlock.ToolTipExamEvaluated()
                End If
                mControlBlock.EnableRightWrongLearned(True)
                mControlBlock.EnableSolve(True)
            Else
                mUnitStat.AddProgress()
                If meintExactTrainType <> menuExactTrainType.Super Then mUnitStat.AddPoints()
                ' And binds tighter than Or: percent is shown outside oral and super training, or
                ' whenever HAPI is used.
                If meintExactTrainType <> menuExactTrainType.Oral And meintExactTrainType <> menuExactTrainType.Super Or UsingHAPI Then mUnitStat.AddPerCent()
                If mUnitOpt.mblnTimeUse And mUnitOpt.mblnExamRunning Then
                    mUnitStat.AddTime()
                    mUnitStat.AddSpeed()
                End If
                If meintExactTrainType = menuExactTrainType.Super Then mUnitStat.AddTime()
                mControlBlock.ToolTipNormal(gOptionsOpt, mstrSolveText)
            End If

            mUnitStat.Show(ToolTip1, _
                Ty("Bearbeitet§03540§"), _
                Ty("Punkte{{score}}§03541§"), _
                Ty("Bewertung§03542§"), _
                Ty("Restzeit§03543§"), _
                Ty("Arbeitstempo§03544§"), _
                Ty("Gesamtwertung§03545§"), _
                gOptionsOpt)

            If blnHasTimeCopy Then mUnitStat.TimeCopySet()

            ' OptionsSet passes False, so only the captions are rebuilt there.
            If vblnRefreshLabels Then
                If mUnitStat.HasProgress Then
                    ShowProgress(mGraphStateLearn, mUnitStat.lblProgress)
                End If
                ShowPoints()
                If mUnitStat.HasPerCent Then
                    ShowPercent()
                End If
                If mUnitStat.HasMark Then mUnitStat.ShowMark(mintExamMark)
            End If

        Catch objExc As System.Exception
            ErrorMsg(genuErrorLevel.High, objExc, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes layout and scrolling for one pane. vshoVsbPosition 0 goes to the top, 1 to the
    ''' bottom, and any other value keeps the current position.
    ''' </summary>
    Private Sub CalcVP(ByVal veintCT As genuCT, ByVal vblnCallPrintVoc As Boolean, ByVal vshoVsbPosition As Short, _
        ByVal vblnDisallowFade As Boolean)

        'vshoVsbPosition = 0: LimitToUp, 1: LimitToDn, 2: unchanged
        Dim vsbCurrentlyOfCT As VScrollBar
        Dim sngCurHorz As Single
        Try

            'CALCULATE VP
            vsbCurrentlyOfCT = vsbText(mshoPicOfCT(veintCT))
            Select Case vshoVsbPosition
                Case 0
                    sngCurHorz = 0
                Case 1
                    sngCurHorz = 1
                Case Else
                    sngCurHorz = 0
                    ' The fraction is read only when the pane uses a scroll bar. Value 30, Maximum
                    ' 69 and LargeChange 10 give 30/60 = 0.5.
                    If mVP(veintCT).mblnUseVsb Then sngCurHorz = vsbCurrentlyOfCT.Value / (vsbCurrentlyOfCT.Maximum - vsbCurrentlyOfCT.LargeChange + 1)
            End Select

            CallPPP(HalfOfCT(veintCT), meintControlsOfCT(veintCT), veintCT, False)
            CallLayout(veintCT)

            Dim blnOldTopChanged As Boolean
            blnOldTopChanged = AdjustPhrYPos()

            mVP(veintCT).MakeVsbText(vsbCurrentlyOfCT, sngCurHorz)
            If vblnCallPrintVoc Then
                ' When AdjustPhrYPos reports a moved top, the question pane and any visible answer
                ' or translation pane are reprinted, not only this pane.
                If blnOldTopChanged Then
                    ' The question is printed without fading while the answer pane is being
                    ' recalculated.
                    PrintVoc(genuCT.QU, vblnDisallowFade Or veintCT = genuCT.AN, False)
                    If veintCT = genuCT.AN Or mblnAnswerVisible Then PrintVoc(genuCT.AN, vblnDisallowFade, False)
                    If veintCT = genuCT.TR Or mblnTranslationVisible Then PrintVoc(genuCT.TR, vblnDisallowFade, False)
                Else
                    PrintVoc(veintCT, vblnDisallowFade, False)
                End If
                If Not mActiveFillIn Is Nothing Then FillInFocus(mActiveFillIn)
            End If

        Catch objExc As System.Exception  'err
            ErrorMsg(genuErrorLevel.High, objExc, "", "")
        End Try

    End Sub


    ''' <summary>
    ''' Changes the Solve button only once no fill-in is unsolved and none is unfated; oral training
    ''' ignores unfated ones.
    ''' </summary>
    Private Sub NewSolveCaption()

        If mintUnSolved = 0 And (mintUnFated = 0 Or meintExactTrainType = menuExactTrainType.Oral) Then
            'SOLVE CAPTION:
            If gOptionsOpt.mblnSolveShowsSent And (cmdAddSentQ1.Enabled Or cmdAddSentA1.Enabled) Then
                mControlBlock.Button(clsControlBlock.menuButton.Solve).Text = Ty("&Beispielsatz§03546§")
            ElseIf gOptionsOpt.mblnSolveShowsInfo And (cmdAddInfoQ1.Enabled Or cmdAddInfoA1.Enabled) Then
                mControlBlock.Button(clsControlBlock.menuButton.Solve).Text = Ty("&Lernhilfe§03547§")
            ElseIf meintExactTrainType = menuExactTrainType.Oral Then
                    mControlBlock.EnableSolve(False)
            Else
                mControlBlock.Button(clsControlBlock.menuButton.Solve).Text = Ty("&OK§03548§")
            End If
        End If

    End Sub

    Private Sub SetRtfBackColor()

        ' Style 0 uses the system control color, 1 the training input color, and any other value
        ' the current-gap color.
        Select Case gOptionsOpt.mshoStyleRtf
            Case 0
                rtfInput.BackColor = gColors(clsColors.menuType.SystemControl)
            Case 1
                rtfInput.BackColor = gColors(clsColors.menuType.TrainRtfInput)
            Case Else
                rtfInput.BackColor = gColors(clsColors.menuType.GapCurRTF)
        End Select

    End Sub


    ''' <summary>
    ''' Applies the current options: frame buttons, layout scale and alignment, exact train type,
    ''' panes, chapter display, labels and controls, in that order.
    ''' </summary>
    Private Sub OptionsSet()

        BringControlToFront(picBox, True)
        BringControlToFront(pnlControls, False)

        If mUnitOpt.meintTrainType = genuTT.Train Then 'VokCaps
            gfrmFrame.ShowCmdGenTrain(True, gOptionsOpt.mblnInputOn, mblnMayShowTranslation)
        Else
            gfrmFrame.ShowCmdGenTrain(False, False, mblnMayShowTranslation)
        End If

        If mUnitOpt.mblnHasCont1 Then 'cont gap
            mVPLayoutScale.CalcExpGap(mVF, gOptionsOpt)
        Else 'abf
            mVPLayoutScale.CalcExpAbf(mVF, gOptionsOpt)
        End If

        Dim sngParaFact As Single

        ' Question, answer and translation use the training paragraph factor, while the choice
        ' pane always uses 1.
        sngParaFact = mVF.Stys(clsStys.menuParaFactType.Training)
        If mUnitOpt.mblnHasCont1 Then
            mVPLayoutArgs(genuCT.QU).SetAlignmentGap(gOptionsOpt, sngParaFact)
            mVPLayoutArgs(genuCT.AN).SetAlignmentGap(gOptionsOpt, sngParaFact)
            mVPLayoutArgs(genuCT.TR).SetAlignmentGap(gOptionsOpt, sngParaFact)
            mVPLayoutArgs(genuCT.MC).SetAlignmentGap(gOptionsOpt, 1)
        Else
            mVPLayoutArgs(genuCT.QU).SetAlignmentAbf(gOptionsOpt, sngParaFact)
            mVPLayoutArgs(genuCT.AN).SetAlignmentAbf(gOptionsOpt, sngParaFact)
            mVPLayoutArgs(genuCT.TR).SetAlignmentAbf(gOptionsOpt, sngParaFact)
            mVPLayoutArgs(genuCT.MC).SetAlignmentAbf(gOptionsOpt, 1)
        End If

        Select Case mUnitOpt.meintTrainType
            Case genuTT.Train
                ' Plain training becomes written or oral depending on whether input is switched
                ' on.
                If gOptionsOpt.mblnInputOn Then
                    meintExactTrainType = menuExactTrainType.Written
                Else
                    meintExactTrainType = menuExactTrainType.Oral
                End If
            Case genuTT.Super : meintExactTrainType = menuExactTrainType.Super
            Case genuTT.Dictation : meintExactTrainType = menuExactTrainType.Dictation
            Case genuTT.Speak : meintExactTrainType = menuExactTrainType.Speak
            Case Else
                'Connect, SearchWord, Crosswords : genuTT are not yet implemented
                UnexpectedCase("")
        End Select

        ' Runs only after the exact train type and the layout arguments are set.
        InitializeVP()

        If Not mGame Is Nothing Then mGame.SetOptions(gOptionsOpt)
        mVF.ShowChapter(mAct, 0, mUnitOpt, gOptionsOpt, gUser)

        MakeLblInfoCapts(False)
        mControlBlock.SetShortcutKeyDisplay(gOptionsOpt)
        ControlVis()

    End Sub


    ''' <summary>
    ''' Adds the item time from mStopWatchQ, minus mdblKeyTimeSub when that is smaller, clamped to
    ''' 0..60 and stored times 100. 12.3 with 0.5 subtracted gives 11.8, stored as 1180.
    ''' </summary>
    Private Sub TimeAdd()

        Dim dblTimeVoc, dblTimeUnit As Double
        Try
            dblTimeVoc = mStopWatchQ.SWTime(0)
            If dblTimeVoc > mdblKeyTimeSub Then dblTimeVoc = dblTimeVoc - mdblKeyTimeSub
            dblTimeVoc = MinMaxDbl(dblTimeVoc, 0, 60)
            mAbfCur.mintTime = mAbfCur.mintTime + CInt(dblTimeVoc * 100)
            ' The unit time comes from mStopWatchQA, clamped the same way, with no key-time
            ' subtraction.
            dblTimeUnit = mStopWatchQA.SWTime(0)
            dblTimeUnit = MinMaxDbl(dblTimeUnit, 0, 60)
            mUnitOpt.mintTimeSum = mUnitOpt.mintTimeSum + CInt(dblTimeUnit * 100)
        Catch objExc As System.Exception
            ErrorMsg(genuErrorLevel.High, objExc, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Ignored while panes are being cleared. The input option is toggled, saved, and applied again
    ''' through OptionsSet.
    ''' </summary>
    Friend Sub SwitchInputOn()

        If mintChangingVsb > 0 Then Exit Sub
        gOptionsOpt.mblnInputOn = Not gOptionsOpt.mblnInputOn
        gOptionsOpt.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)
        OptionsSet()
        RestorePictures()

    End Sub

    Friend Sub SwitchTranslation()

        ' Only allowed when translation may be shown at all.
        If Not mblnMayShowTranslation Then
            UnexpectedCase("")
            Exit Sub
        End If
        gOptionsOpt.mblnTranslationActive = Not gOptionsOpt.mblnTranslationActive
        gOptionsOpt.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)
        ' The translation becomes visible when active and when the training is speak, it is an
        ' exam, the answer is showing, or the option does not tie translation to solving.
        mblnTranslationVisible = TranslationActive() And (meintExactTrainType = menuExactTrainType.Speak Or mUnitOpt.IsExam Or mblnAnswerVisible Or _
                                       Not gOptionsOpt.mblnTranslationIfSolved)
        RestorePictures()

    End Sub


    Friend Sub SwitchBoxStat()

        Dim blnBox As Boolean
        If mintChangingVsb > 0 Then Exit Sub
        ' Both flags are set together: if either is on, both go off; if both are off, both come
        ' on.
        blnBox = Not (gOptionsOpt.mblnShowBox Or gOptionsOpt.mblnShowStat)
        gOptionsOpt.mblnShowBox = blnBox
        gOptionsOpt.mblnShowStat = blnBox
        gOptionsOpt.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)
        RestorePictures()

    End Sub

    Private Sub ControlVis()

        mControlBlock.ShowMainAndRecord(gOptionsOpt, mUnitOpt)
        mControlBlock.ShowInfoAndSent(gOptionsOpt, 2, False)

    End Sub

    Friend Sub Pause()

        ' PauseEnd runs once frmPause.CallShow returns.
        PauseBegin()
        frmPause.CallShow() 'EndPause() IN frmPause
        PauseEnd()

    End Sub

    Private Sub PauseBegin()

        ' Recording ends first, then a clsPause is built over the exam and super timers, both
        ' stopwatches, the game and the unit options.
        ClearRecording()
        mPause = New clsPause(tmrExam, tmrSuper, mStopWatchQ, mStopWatchQA, mGame, mUnitOpt)

    End Sub

End Class
