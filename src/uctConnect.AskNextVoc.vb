' Builds and shows one screen of a matching exercise: question halves on the left, answer halves
' on the right, with connecting lines or multiple-choice marks between them. AskNextVoc is the
' entry point for each new question. In View mode it lays out all screens once, and in exam mode
' it builds and stores every screen up front in mScreens and mHalfExts. Otherwise it gets a fresh
' question set. It then fills mHalfQU and mHalfAN, maps picture indices to halves and correct
' partners, equalizes picture scale and displays each half. RestorePictures redraws the same state
' later, and ShowLinks and the drawing helpers paint links, marks and exam progress.
Option Compare Binary
Option Explicit On
Option Strict On

Partial Friend Class uctConnect
    Inherits System.Windows.Forms.UserControl


#Region "Control Procedures"
    ''' <summary>
    ''' Prepares and displays the next set of halves. A call with vblnFromTraz False in Traz mode
    ''' only starts the game and pauses the exam timer, then returns early. The question itself is
    ''' built on the later call with vblnFromTraz True.
    ''' </summary>
    Friend Sub AskNextVoc(Optional ByVal vblnFromTraz As Boolean = False)
        Dim blnEnd As Boolean
        Dim intAbfNum As Integer
        Dim intHelp As Integer
        Dim intN As Integer
        Dim j, k, h, i, l As Integer 'counters
        Dim intAN As Integer
        Dim intNextFreeHalf As Integer 'MinInt
        Dim strSt As String 'to store a Fill-in-Pack_string
        Dim strLang As String
        Dim strUC As String
        Dim strMx1 As String
        Dim intNextHEMin As Integer 'MinInt, min index of halfExt
        Dim objStringBuilder As System.Text.StringBuilder
        Dim intHE As Integer
        Dim objScreen As clsConnScreen
        Dim intIAbf As Integer
        Dim intIScreen As Integer
        Dim objHalf As clsHalf
        Dim objHalfExt As clsHalfExt
        Dim strPicsOfWanted As String
        Dim intM As Integer
        Dim intC As Integer

        ' Clear per-question hint flags and links, indices 0 through mshoNConQu, so nothing from
        ' the previous screen carries over.
        For h = 0 To mUnitOpt.mshoNConQu
            mblnHintGiven(h) = False
        Next

        mControlBlock.SetHighlight(clsControlBlock.menuType.Right, False)
        mControlBlock.SetHighlight(clsControlBlock.menuType.Wrong, False)

        For h = 0 To mUnitOpt.mshoNConQu
            mintLinkLR(h) = 0
        Next h

        ' Zero the frame's vocabulary IDs until a half is activated again.
        gfrmFrame.BookVocID = 0
        gfrmFrame.CorrectVocID = 0
        ' Returning from the game: stop it and restart the exam timer. The offset grows by the
        ' whole seconds spent in the game, for example a 45-second game adds 45, so that time does
        ' not count against the exam.
        If vblnFromTraz Then
            mblnGameRunning = False
            If (gOptionsOpt.mblnTrazMaximize) Then
                mGame.SendToBack()
            End If
            If (mUnitOpt.mblnTimeUse And mUnitOpt.mblnExamRunning) Then
                mUnitOpt.ExamOffsetAdd(CInt(Now.Subtract(mdtmTmrExamPausedByTraz).TotalSeconds))
                tmrExam.Enabled = True
            End If
        Else
            ' Entering the game: bring it to the front and stop the exam timer. Record when it
            ' stopped so the return call can add that span to the offset.
            If (mUnitOpt.IsTraz) Then
                mblnGameRunning = True
                mGame.BringToFront()
                mGame.StartTimer(mintLastAnswerPercentage)
                tmrExam.Enabled = False
                mdtmTmrExamPausedByTraz = Now
                Exit Sub
            End If
        End If
        ' Allows RestorePictures to redraw links and all halves for this screen.
        mblnMayRestorePictures = True
        MousePointerHourglass()
        clsMedia.StopAudio()
        clsMedia.StopVideo()

        ' View mode lays out screens only while mScreens is empty, so this runs on the first call
        ' only.
        If (mUnitOpt.meintTrainType = genuTT.View And mScreens.Count = 0) Then
            'Generate mScreens here (only once)
            MousePointerHourglass()
            ' Ceiling division: for example 7 entries with mshoNConQu 3 gives (6)\3+1 = 3 screens.
            mScreens.Count = (mAbfs.Count - 1) \ mUnitOpt.mshoNConQu + 1
            For intIScreen = 1 To mScreens.Count
                ' Each screen owns a block of 2*mshoNConQuR half-exts. With mshoNConQuR 3, screen
                ' 2 gets 7..12.
                mScreens.mScreen(intIScreen).SetAll(mUnitOpt.mshoNConQuR, 0, _
                 mUnitOpt.mshoNConQuR, 0, (intIScreen - 1) * 2 * mUnitOpt.mshoNConQuR + 1, intIScreen * 2 * mUnitOpt.mshoNConQuR, "")
            Next
            mHalfExts.Count = 2 * mScreens.Count * mUnitOpt.mshoNConQuR
            For intHE = 1 To mHalfExts.Count
                With mHalfExts.mHalfExt(intHE)
                    .Clear()
                    ' -10 marks a half-ext with no stored display state; the copy-back step later
                    ' skips such entries.
                    .mintShowTillSent = -10
                End With
            Next
            For intIScreen = 1 To mScreens.Count
                For intAN = 1 To mUnitOpt.mshoNConQu
                    ' intC is the question-side half-ext and intM is its partner on the answer
                    ' side. With min 7, mshoNConQu 3 and intAN 1, intC is 7 and intM is 10, and
                    ' each stores the other as mintOtherHalfExt.
                    intC = mScreens.mScreen(intIScreen).mintHalfExtMin + intAN - 1
                    intM = mScreens.mScreen(intIScreen).mintHalfExtMin + mUnitOpt.mshoNConQu + intAN - 1
                    ' Entry number for this slot. Screen 3, slot 2, mshoNConQuR 3 gives 8; past
                    ' the last entry it becomes 0, an empty slot.
                    intIAbf = (intIScreen - 1) * mUnitOpt.mshoNConQuR + intAN
                    If (intIAbf > mAbfs.Count) Then
                        intIAbf = 0
                    End If
                    With mHalfExts.mHalfExt(intC)
                        .mintAbfNum = intIAbf
                        .mintOtherHalfExt = intM
                    End With
                    With mHalfExts.mHalfExt(intM)
                        .mintAbfNum = intIAbf
                        .mintOtherHalfExt = intC
                    End With
                Next intAN

            Next intIScreen
            mExam.CurTask = 0
            picBox.Invalidate()
            MousePointerDefault()
        End If

        ' Exam mode builds every screen before the first one is shown, and does so only while none
        ' exist. If AskNextVocGetQuestions reports the end, the method returns at once.
        If (mUnitOpt.IsExam And mScreens.Count = 0) Then

            MousePointerHourglass()
            mintSolved = 0
            mScreens.Clear()
            mHalfExts.Clear()

            While mUnitOpt.mintAsked < mAbfs.Count

                blnEnd = AskNextVocGetQuestions()
                If (blnEnd) Then
                    Exit Sub
                End If
                AskNextVocMakeRightHalves()
                AskNextVocCreateWrongAnswers()
                AskNextVocCalcPicOfHalf()

                ' The new screen's half-exts are appended after the existing ones. Their range
                ' intNextHEMin+1..Count is what mScreens.Add records.
                intNextHEMin = mHalfExts.Count

                intNextFreeHalf = intNextHEMin
                With mHalfExts
                    ' Grow the store by this screen's questions plus answers. Questions are copied
                    ' first, then answers; the display loop below relies on that order to split
                    ' them again.
                    .Count = .Count + (mintThisConQu + mintThisConAn)
                End With
                For j = 1 To mintThisConQu
                    intNextFreeHalf = intNextFreeHalf + 1
                    With mHalfExts.mHalfExt(intNextFreeHalf)
                        .Clear()
                        .CopyFrom(mHalfQU(j))
                    End With
                Next j
                For k = 1 To mintThisConAn
                    intNextFreeHalf = intNextFreeHalf + 1
                    With mHalfExts.mHalfExt(intNextFreeHalf)
                        .Clear()
                        .CopyFrom(mHalfAN(k))
                    End With
                Next k

                objStringBuilder = New System.Text.StringBuilder
                For j = 1 To mUnitOpt.mshoNConQu
                    objStringBuilder.Append(DataStr(mHalfQU(j).mintPicIndex) & "/")
                Next
                For k = 1 To mUnitOpt.mshoNConAn
                    objStringBuilder.Append(DataStr(mHalfAN(k).mintPicIndex) & "/")
                Next

                mScreens.Add(mintThisConQuR, mintThisConQuW, mintThisConAnR, mintThisConAnW, _
                   intNextHEMin + 1, mHalfExts.Count, objStringBuilder.ToString)

            End While

            mintNScreens = mScreens.Count

            ' No screens could be built, so the exercise is cancelled instead of shown.
            If mintNScreens <= 0 Then
                MousePointerDefault()
                mmuCancel_Click(mmuCancel, New EventArgs)
                Exit Sub
            End If

            ' The exam object is sized to the number of screens. CurTask 0 means no screen is
            ' current yet.
            mExam.Initialize(mintNScreens, mUnitOpt.meintTrainType, mUnitOpt.IsRunningExam)
            mExam.CurTask = 0
            picBox.Invalidate()
            MousePointerDefault()
        End If

        'Clear questions
        For k = 1 To mUnitOpt.mshoNConQu
            ' Halves are cleared before being refilled so data from the previous screen does not
            ' leak into unused slots.
            mHalfQU(k).Clear(genuCT.QU)
        Next k
        'Clear answers
        For l = 1 To mUnitOpt.mshoNConAn
            mHalfAN(l).Clear(genuCT.AN)
        Next l

        If (mUnitOpt.IsExamOrView) Then
            'order of code is parallel to Public Sub ExamTaskExecution in clsExam

            mintIScreen = MinMaxInt(mScreens.mintNextScreen, 1, mintNScreens)
            objScreen = mScreens.mScreen(mintIScreen)
            mintThisConQuR = objScreen.mshoConQuR
            mintThisConQuW = objScreen.mshoConQuW
            mintThisConAnR = objScreen.mshoConAnR
            mintThisConAnW = objScreen.mshoConAnW
            ' Totals include both right and wrong halves, so wrong answers also get boxes.
            mintThisConQu = (mintThisConQuR + mintThisConQuW)
            mintThisConAn = (mintThisConAnR + mintThisConAnW)
            i = 0
            ' Walks the screen's half-exts in stored order. The first mintThisConQu become
            ' mHalfQU(1..) and the rest mHalfAN(1..). For example, with 2 questions and 3 answers,
            ' i=1,2 fill questions and i=3..5 fill answers 1..3.
            For intHE = objScreen.mintHalfExtMin To objScreen.mintHalfExtMax
                objHalfExt = mHalfExts.mHalfExt(intHE)
                i = i + 1
                intAbfNum = objHalfExt.mintAbfNum

                ' Entry numbers beyond the loaded list are treated as 0, an empty half.
                If (intAbfNum > mAbfs.Count) Then
                    intAbfNum = 0
                End If
                If (i <= mintThisConQu) Then
                    objHalf = mHalfQU(i)
                    objHalf.mintAbfNum = intAbfNum
                    AskNextVocMakeHalf(objHalfExt.mintAbfNum, objHalf, Nothing)
                Else
                    objHalf = mHalfAN(i - mintThisConQu)
                    objHalf.mintAbfNum = intAbfNum
                    AskNextVocMakeHalf(objHalfExt.mintAbfNum, Nothing, objHalf)
                    If objHalf IsNot Nothing Then
                        ' Gap content is reduced according to CurGapContentType, which keeps
                        ' different media for View than for other modes.
                        If objHalf.meintCont = clsAbf.menuCont.FormOrGap Then
                            objHalf.GapContent(CurGapContentType())
                        End If
                    End If
                End If
                ' Stored display state is copied back onto the half unless the half-ext still
                ' carries the -10 marker.
                If (objHalfExt.mintShowTillSent <> -10) Then
                    objHalfExt.CopyTo(objHalf)
                End If
            Next intHE

            ' View recomputes picture positions. Other modes restore the saved positions so a
            ' revisited exam screen keeps its layout.
            If (mUnitOpt.meintTrainType = genuTT.View) Then
                AskNextVocCalcPicOfHalf()
            Else
                strPicsOfWanted = objScreen.mstrPicOfHalfSum
                For i = 1 To mUnitOpt.mshoNConQu
                    mHalfQU(i).mintPicIndex = DataSho(NextStr(strPicsOfWanted, "/"), 0)
                Next
                For i = 1 To mUnitOpt.mshoNConAn
                    mHalfAN(i).mintPicIndex = DataSho(NextStr(strPicsOfWanted, "/"), 0)
                Next
            End If

            If (mUnitOpt.meintTrainType = genuTT.View) Then
                'if possible, show both boxes at once; but I do not want to see the same pictures going away just in the moment I chose
                'for the others.
                strPicsOfWanted = objScreen.mstrLinkLrSum
                ' ViewGen gets the global view setting. ViewNow then starts from it, but is forced
                ' True for questions unless the view state is Right and for answers unless it is
                ' Left.
                For j = 1 To mintThisConQu
                    mHalfQU(j).mblnViewGen = ViewStateBoth
                Next
                For l = 1 To mintThisConAn
                    mHalfAN(l).mblnViewGen = ViewStateBoth
                Next

                For j = 1 To mintThisConQu
                    mHalfQU(j).mblnViewNow = mHalfQU(j).mblnViewGen
                Next
                For l = 1 To mintThisConAn
                    mHalfAN(l).mblnViewNow = mHalfAN(l).mblnViewGen
                Next
                For j = 1 To mintThisConQu
                    If ViewState <> menuView.Right Then
                        mHalfQU(j).mblnViewNow = True
                    End If
                Next
                For l = 1 To mintThisConAn
                    If ViewState <> menuView.Left Then
                        mHalfAN(l).mblnViewNow = True
                    End If
                Next
            Else
                ' Restores the answers chosen earlier on this screen: one picture index per
                ' question from the "/"-separated link string. Slot 0 stays 0.
                strPicsOfWanted = objScreen.mstrLinkLrSum
                mintLinkLR(0) = 0
                For h = 1 To mintThisConQu
                    mintLinkLR(h) = DataSho(NextStr(strPicsOfWanted, "/"), 0)
                Next
            End If

            mExam.CurTask = mintIScreen 'Must be called after CalcPic and before DisplayHalfPrepare
            mExam.PaintOrInvalidateCurTask(picBox, mAbfs, ToolTip1)

        Else
            blnEnd = AskNextVocGetQuestions()
            If (blnEnd) Then
                Exit Sub
            End If
            ' Outside exam and View, the question set is fetched, right halves built and wrong
            ' answers added each time; the exam path precomputed these per screen.
            AskNextVocMakeRightHalves()

            'Create wrong answers
            AskNextVocCreateWrongAnswers()

            'necessary: path for question and answers is the same even when pictures for wrong answers were created
            AskNextVocCalcPicOfHalf()


            picBox.Invalidate()

        End If
        'order of code is parallel to Public Sub mmuNext_Click

        For l = (mintThisConAnR + 1) To (mintThisConAnR + mintThisConAnW)
            With mHalfAN(l)
                If .meintCont = clsAbf.menuCont.Translation And Not String.IsNullOrEmpty(.mstrFillInPack) Then
                    strSt = .mstrFillInPack
                    intHelp = DataInt(NextStr(strSt, vbNullChar), 0)
                    strLang = NextStr(strSt, vbNullChar)
                    intHelp = DataInt(NextStr(strSt, vbNullChar), 0)
                    ' When the flag is 1, the next field is a text. A leading [sep]...[/sep] part
                    ' is dropped from it. For "[sep]x[/sep]abc" InStr gives 7, and Mid from 7+6=13
                    ' yields "abc".
                    If intHelp = 1 Then
                        strUC = NextStr(strSt, vbNullChar)
                        If StrBeginsWith(strUC, "[sep]", True) Then
                            intN = InStr(strUC, "[/sep]")
                            If intN > 0 Then
                                strUC = Mid(strUC, intN + "[/sep]".Length)
                            End If
                        End If
                        strMx1 = NextStr(strSt, vbNullChar)
                    End If
                End If
            End With
        Next l

        'Empty mHalfOfPic
        For i = 1 To mUnitOpt.mshoNConPic
            ' mHalfOfPic maps a picture box index back to its half. Answers are written after
            ' questions, so a later half wins when indices coincide.
            mHalfOfPic(i) = Nothing
        Next i

        'In Connect Mode, some halfs may be copied to several pics; but only one will be displayed
        For j = 1 To mintThisConQu
            mHalfOfPic(mHalfQU(j).mintPicIndex) = mHalfQU(j)
        Next j
        For k = 1 To mintThisConAn
            mHalfOfPic(mHalfAN(k).mintPicIndex) = mHalfAN(k)
        Next k


        'Empty mintCorrectLink
        For h = 0 To mintM_PIC
            ' mintCorrectLink is rebuilt for every index 0..mintM_PIC so old pairings vanish.
            mintCorrectLink(h) = 0
        Next h

        ' Only right pairs are linked, and in both directions: question k matches answer k. If
        ' QU(1) is on picture 2 and AN(1) on picture 7, entry 2 holds 7 and entry 7 holds 2.
        For k = 1 To mintThisConQuR
            mintCorrectLink(mHalfQU(k).mintPicIndex) = mHalfAN(k).mintPicIndex
            mintCorrectLink(mHalfAN(k).mintPicIndex) = mHalfQU(k).mintPicIndex
        Next k

        ' In an exam, links restored from the screen are drawn at once, and progress is updated.
        If (mUnitOpt.IsExam) Then
            ShowLinks()
        End If


        ' Layout is suspended so the many visibility changes below are applied in one pass.
        Me.SuspendLayout()


        'Make text-boxes visible
        For h = 1 To mUnitOpt.mshoNConQu
            If (mUnitOpt.meintTrainType = genuTT.View) Then
                ' View only hides surplus boxes and never makes a box visible here; ViewVisibles
                ' decides that later.
                picText(h).Visible = (h <= mintThisConQu And picText(h).Visible)
            Else
                picText(h).Visible = (h <= mintThisConQu)
            End If
            ' Multiple choice shows no key labels on the question side.
            If (mUnitOpt.meintTrainType = genuTT.MChoice) Then
                lblKeyCode(h).Visible = False
            Else
                lblKeyCode(h).Visible = (h <= mintThisConQu)
            End If
            If (h > mintThisConQu) Then
                vsbText(h).Visible = False
            End If
        Next h
        For l = 1 To mUnitOpt.mshoNConAn
            ' Answer boxes sit after mintPicAnOffset in the shared picText, lblKeyCode and vsbText
            ' arrays.
            i = mintPicAnOffset + l
            If (mUnitOpt.meintTrainType = genuTT.View) Then
                picText(i).Visible = (l <= mintThisConAn And picText(i).Visible)
            Else
                picText(i).Visible = (l <= mintThisConAn)
            End If
            lblKeyCode(i).Visible = (l <= mintThisConAn)
            If (l > mintThisConAn) Then
                vsbText(i).Visible = False
            End If
        Next l
        Me.ResumeLayout()

        'Equalize scale of pictures
        mCurVPLayoutScale.CopyFrom(mVPLayoutScale)

        ' Equalizing takes two passes. First every half is prepared and the shared scale reduced
        ' to fit it, then the scale is capped. The display pass below prepares each half again so
        ' the final common scale is used.
        If (gOptionsOpt.mshoEqualizeScale > 0) Then
            For j = 1 To mintThisConQu
                AskNextVocDisplayHalfPrepare(mHalfQU(j))
                mCurVPLayoutScale.ReduceTo(mHalfQU(j).mVP)
            Next j
            For l = 1 To mintThisConAn
                AskNextVocDisplayHalfPrepare(mHalfAN(l))
                mCurVPLayoutScale.ReduceTo(mHalfAN(l).mVP)
            Next l

            mCurVPLayoutScale.SetMaximum(gOptionsOpt)
        End If
        'Now display the halves


        For j = 1 To mintThisConQu
            AskNextVocDisplayHalfPrepare(mHalfQU(j))
            AskNextVocDisplayHalf(mHalfQU(j))
        Next j

        For l = 1 To mintThisConAn
            AskNextVocDisplayHalfPrepare(mHalfAN(l))
            AskNextVocDisplayHalf(mHalfAN(l))
        Next l

        ' No half is active after a new question; the info, sentence and audio controls stay off
        ' until one is chosen.
        mCurHalfQU = Nothing
        mCurHalfAN = Nothing
        mControlBlock.DisableInfo()
        mControlBlock.DisableSent()
        mControlBlock.DisableAudio(gOptionsOpt)
        mControlBlock.EnableRecord(True)
        mControlBlock.EnableReplay(False)
        ' Both stopwatches restart at zero for the new question.
        mStopWatchQ.SWSet(0)
        mStopWatchQA.SWSet(0)

        If (mUnitOpt.meintTrainType = genuTT.MChoice And Not mUnitOpt.IsExam) Then
            For i = 1 To mSysGroup.BoxCount
                blnEnd = i = Math.Abs(mAbfs.mAbf(mHalfQU(1).mintAbfNum).mintBox)
            Next i
        End If

        CallShowChapter()
        ControlVis()
        Select Case mUnitOpt.meintTrainType
            Case genuTT.View
                ViewVisibles()
                ' Plays media alternately question, answer, by position. With 2 questions and 3
                ' answers the order is QU1, AN1, QU2, AN2, AN3. Refresh first makes sure the boxes
                ' are painted before playback.
                If (gOptionsOpt.mblnViewPlayAll And ViewStateBoth) Then
                    clsMedia.StopAudio()
                    clsMedia.StopVideo()
                    Me.Refresh()
                    For intHelp = 1 To MaxInt(mintThisConQu, mintThisConAn)
                        If (intHelp <= mintThisConQu) Then
                            With mHalfQU(intHelp)
                                clsMedia.PlayFirstMx3(mAct, mVF, .mVP, .mshoLang, genuCT.QU, .mstrVocMx, .mstrSentMx, False, False, True, .meintCont, False, mUnitOpt, gOptionsOpt, genuCT.Irrelevant, Nothing, TriState.UseDefault, False, Nothing)
                            End With
                        End If
                        If (intHelp <= mintThisConAn) Then
                            With mHalfAN(intHelp)
                                clsMedia.PlayFirstMx3(mAct, mVF, .mVP, .mshoLang, genuCT.AN, .mstrVocMx, .mstrSentMx, False, False, True, .meintCont, False, mUnitOpt, gOptionsOpt, genuCT.Irrelevant, Nothing, TriState.UseDefault, False, Nothing)
                            End With
                        End If
                    Next
                End If
            Case genuTT.MChoice
                ' Multiple choice starts with the first question: translation content plays its
                ' media, and other content is activated.
                If mHalfQU(1).meintCont = clsAbf.menuCont.Translation Then
                    PlayMedOfFirstMx3Call(mHalfQU(1).mintPicIndex, False, True, True)
                Else
                    Call ActivateHalf(mHalfQU(1), False, True)
                End If
        End Select
        EnableAudio2()
        ' If no display surface is visible, picBox is shown according to the box option.
        If Not (picBox.Visible Or picAvi.Visible Or picBitmap.Visible Or rtfDisplay.Visible) Then
            picBox.Visible = gOptionsOpt.mblnShowBox
            BringControlToFront(picBox, True)
        End If

        mintLinkFrom = 0
        mintLinkTo = 0
        mblnAbfRunning = True
        If (mUnitOpt.meintTrainType = genuTT.Connect) Then
            ' In Connect the hint button shows outside exams or during a running exam. The
            ' correct-links checkbox shows only for a finished exam.
            cmdHint.Visible = Not mUnitOpt.IsExam Or mUnitOpt.IsRunningExam
            BringControlToFront(cmdHint, True)
            chkShowCorrLink.Visible = mUnitOpt.IsFinishedExam
        Else
            cmdHint.Visible = False
            chkShowCorrLink.Visible = False
        End If
        ' Outside exams the solved state restarts with each question; in exams it was reset when
        ' the screens were built.
        If Not mUnitOpt.IsExam Then
            mintSolved = 0
        End If
        AutoSaveCheck()
        MousePointerDefault()
    End Sub

    ''' <summary>
    ''' Selects how gap content is reduced: View keeps Mx2 and Mx3 media, all other modes keep only
    ''' Mx3.
    ''' </summary>
    Private Function CurGapContentType() As clsHalf.menuGapContentType
        If mUnitOpt.meintTrainType = genuTT.View Then
            Return clsHalf.menuGapContentType.KeepMx23ForView
        Else
            Return clsHalf.menuGapContentType.KeepMx3
        End If
    End Function

    ''' <summary>
    ''' Redraws the current question without rebuilding it. The active halves are preserved and the
    ''' controls repositioned first. When AskNextVoc has allowed it, links and all halves are then
    ''' redrawn with the same two-pass scale equalization. Finally both current halves are
    ''' reactivated.
    ''' </summary>
    Private Sub RestorePictures()
        '---------------------------------------------------------------------------------------
        ' Procedure : RestorePictures
        ' DateTime  : 10.02.20
        ' Purpose   :
        ' any key is pressed while text box is going off
        '---------------------------------------------------------------------------------------
        '
        Dim m As Integer, n As Integer

        MousePointerHourglass()
        PreserveHalf(mCurHalfQU)
        PreserveHalf(mCurHalfAN)
        Positions()

        gfrmFrame.HelpOnFileRefresh()


        If (mblnMayRestorePictures) Then
            ShowLinks()

            'Equalize scale of pictures
            mCurVPLayoutScale.CopyFrom(mVPLayoutScale)

            If (gOptionsOpt.mshoEqualizeScale > 0) Then
                For m = 1 To mintThisConQu
                    RestorePicturesDisplayHalfPrepare(mHalfQU(m))
                    mCurVPLayoutScale.ReduceTo(mHalfQU(m).mVP)
                Next m
                For n = 1 To mintThisConAn
                    RestorePicturesDisplayHalfPrepare(mHalfAN(n))
                    mCurVPLayoutScale.ReduceTo(mHalfAN(n).mVP)
                Next n

                mCurVPLayoutScale.SetMaximum(gOptionsOpt)
            End If

            'Display all halves
            For m = 1 To mintThisConQu
                RestorePicturesDisplayHalfPrepare(mHalfQU(m))
                RestorePictures2(mHalfQU(m))
            Next m
            For n = 1 To mintThisConAn
                RestorePicturesDisplayHalfPrepare(mHalfAN(n))
                RestorePictures2(mHalfAN(n))
            Next n

            If (mUnitOpt.meintTrainType = genuTT.View) Then
                ViewVisibles()
            End If
        End If

        ActivateHalf(mCurHalfQU, True, True)
        ActivateHalf(mCurHalfAN, True, True)
        MousePointerDefault()
    End Sub

    ''' <summary>
    ''' Repaints one half in its box while keeping the relative scroll position.
    ''' </summary>
    Private Sub RestorePictures2(ByVal vHalf As clsHalf)
        '---------------------------------------------------------------------------------------
        ' Procedure : RestorePictures2
        ' DateTime  : 10.02.20
        ' Purpose   : display vocabulary-boxes and correcting pictures
        '---------------------------------------------------------------------------------------
        '

        Dim intHelp As Integer, dblScrollPos As Single

        intHelp = vHalf.mintPicIndex
        dblScrollPos = 0.0!
        If vsbText(intHelp).Visible Then
            ' The scroll position is the value divided by its largest reachable value. Value 50,
            ' Maximum 109 and LargeChange 10 give 50/100 = 0.5, and MakeVsbText reapplies that
            ' fraction to the new content. A hidden scrollbar starts at 0.
            dblScrollPos = CType(vsbText(intHelp).Value / (vsbText(intHelp).Maximum - vsbText(intHelp).LargeChange + 1), Single)
        End If

        vHalf.mVP.MakeVsbText(vsbText(intHelp), dblScrollPos)
        PrintVoc(vHalf, intHelp, False)
        PreserveHalf(vHalf)
    End Sub

    ''' <summary>
    ''' Repaints what the learner has answered so far. Connect redraws all lines. Multiple choice
    ''' marks the chosen answer while unsolved (mintSolved 0), and once mintSolved is 2 it marks it
    ''' right or shows the corrected answer. In exams it also stores the screen's progress.
    ''' </summary>
    Private Sub ShowLinks()
        'Procedures called by AskNextVoc, RestorePictures
        '---------------------------------------------------------------------------------------
        ' Procedure : ShowLinks
        ' DateTime  : 10/22/2021
        ' Purpose   : Correct Connection of mode Connect: only called from later procedures
        '---------------------------------------------------------------------------------------
        '
        Dim j As Integer, intAns As Integer

        Select Case mUnitOpt.meintTrainType
            Case genuTT.Connect
                ConnectDraw(False, False)

            Case genuTT.MChoice
                Select Case mintSolved
                    Case 0
                        MChoiceDrawDot(mintLinkLR(1), menuMChoiceBorderType.Selected, -1, menuMChoiceBorderType.None)
                    Case 2 'correct answer given
                        If IsCorrectLink(1) Then
                            MChoiceDrawDot(mintLinkLR(1), menuMChoiceBorderType.Right, -1, menuMChoiceBorderType.None)
                        ElseIf mintLinkLR(1) > 0 Then
                            MChoiceDrawDot(mintCorrectLink(1), menuMChoiceBorderType.Corrected, mintLinkLR(1), menuMChoiceBorderType.Wrong)
                        Else
                            MChoiceDrawDot(mintCorrectLink(1), menuMChoiceBorderType.Corrected, -1, menuMChoiceBorderType.None)
                        End If
                End Select
        End Select

        If (mUnitOpt.IsExam And mUnitOpt.meintTrainType <> genuTT.View) Then
            intAns = 0
            For j = 1 To mintThisConQu
                If (mintLinkLR(j) > 0) Then
                    intAns = intAns + 1
                End If
            Next j
            ' Progress is answered questions over right questions, rounded and clamped. 2 of 3
            ' gives 66.67+0.5, truncated to 67; counts above the right total are capped at 100.
            mScreens.mScreen(mintIScreen).mshoProgress = MinMaxSho(CShort(Int(intAns / mintThisConQuR * 100 + 0.5)), 0, 100)
            ShowProgress(mGraphStateLearn, mUnitStat.lblProgress)
        End If

    End Sub

#End Region 'Control Procedures

#Region "Drawing in picConnect"

    '---------------------------------------------------------------------------------------
    ' Procedure : ConnectDrawLink
    ' DateTime  : 6/21/2005
    ' Purpose   : Draws one link line in picConnect
    '---------------------------------------------------------------------------------------
    '
    Private Sub ConnectDrawLink(ByVal g As System.Drawing.Graphics,
     ByVal vintLinkLeft As Integer, ByVal vintLinkRight As Integer, ByVal vcolLinkCol As Color)
        ' vintLinkRight -2 draws the drag line from dot 0 to the mouse. Otherwise both ends must
        ' be non-zero, and the line runs from the right edge of the question column to the left
        ' edge of the answer column at the vertical centres of the two boxes. All coordinates are
        ' shifted into picConnect's own space.
        Dim lngColLink As Color
        Dim x1, x2, y1, y2 As Integer
        Dim sngLineWidth As Single
        If vintLinkRight = -2 Then
            lngColLink = gColors(clsColors.menuType.ConnectLinMove)
            sngLineWidth = 2
            x1 = mintDotMidX_Px(0)
            y1 = mintDotMidY_Px(0)
            x2 = mintMouseX_Px
            y2 = mintMouseY_Px
        Else
            If (vintLinkLeft = 0 Or vintLinkRight = 0) Then Exit Sub
            lngColLink = vcolLinkCol
            sngLineWidth = mintLineWidth 'Experimentally
            x1 = picText(1).Right
            x2 = picText(mintPicAnOffset + 1).Left
            y1 = picText(vintLinkLeft).Top + picText(vintLinkLeft).Height \ 2
            y2 = picText(vintLinkRight).Top + picText(vintLinkRight).Height \ 2
        End If
        Using objPen As New Pen(lngColLink, sngLineWidth)
            g.DrawLine(objPen, x1 - picConnect.Left, y1 - picConnect.Top, x2 - picConnect.Left, y2 - picConnect.Top)
        End Using
    End Sub

#End Region 'Drawing in picConnect

#Region "MChoice"

    ''' <summary>
    ''' Removes every multiple-choice border, indices 0..mintM_PIC.
    ''' </summary>
    Private Sub MChoiceClearDot()
        Dim j As Integer
        For j = 0 To mintM_PIC
            meintMChoiceBorderTypeOfPic(j) = menuMChoiceBorderType.None
        Next
    End Sub

    ''' <summary>
    ''' Assigns border types to every answer picture: vintPic1 gets the first type, vintPic2 the
    ''' second, and all others none. If both indices are equal, the first wins. Selected survives
    ''' only during a running exam, because blnStillSelected stays False. Only pictures whose border
    ''' changes are invalidated, so unchanged boxes are not repainted.
    ''' </summary>
    Private Sub MChoiceDrawDot(ByVal vintPic1 As Integer, ByVal veintBorderType1 As menuMChoiceBorderType,
     Optional ByVal vintPic2 As Integer = -1, Optional ByVal veintBorderType2 As menuMChoiceBorderType = menuMChoiceBorderType.None)
        Dim blnStillSelected As Boolean = False
        Dim i As Integer, shoPic As Integer
        Dim menuBorderType As menuMChoiceBorderType
        For i = 1 To mintThisConAn
            shoPic = mHalfAN(i).mintPicIndex
            Select Case shoPic
                Case vintPic1
                    menuBorderType = veintBorderType1
                Case vintPic2
                    menuBorderType = veintBorderType2
                Case Else
                    menuBorderType = menuMChoiceBorderType.None
            End Select
            If menuBorderType = menuMChoiceBorderType.Selected Then
                If Not (blnStillSelected Or mUnitOpt.IsRunningExam) Then
                    menuBorderType = menuMChoiceBorderType.None
                End If
            End If
            If (meintMChoiceBorderTypeOfPic(shoPic) <> menuBorderType) Then
                meintMChoiceBorderTypeOfPic(shoPic) = menuBorderType
                picText(shoPic).Invalidate()
            End If
        Next
    End Sub

#End Region 'MChoice

End Class
