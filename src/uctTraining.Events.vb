#Region "Imports"
Imports Microsoft.DirectX.AudioVideoPlayback
Imports Vokabeltrainer.BreakOut
Imports VB = Microsoft.VisualBasic
#End Region

Partial Friend Class uctTraining
    Inherits System.Windows.Forms.UserControl

#Region "Member variables"

    'Fate of the QU task for 'oral' training

#End Region

#Region "Events"
    ''' <summary>
    ''' Solves every remaining fill-in of the entry in one press, while cmdSolve_Click solves them
    ''' one at a time. Exam mode jumps to the task whose index equals mAbfs.Count. Trans tasks are
    ''' passed to cmdSolve_Click.
    ''' </summary>
    Private Sub cmdSolve2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSolve2.Click
        If mblnGameRunning Then Exit Sub

        ' Any exception is reported at High level and swallowed, so state stays as far as the
        ' handler got.
        Try
            If mUnitOpt.IsExam Then
                ToDoExam(mAbfs.Count, False)
            Else

                ' Returns right after delegating, so none of the solving below runs a second time
                ' for trans tasks.
                If mblnTransTask Then
                    'Trans Text, but enable selection of questions:
                    ' does not work in this version
                    cmdSolve_Click(cmdSolve, New System.EventArgs())
                    Exit Sub
                End If

                ' The first press while the answer is hidden pauses the question stopwatch. A
                ' later press with nothing unsolved and nothing unfated computes the TM fate
                ' instead, and solving then goes on as usual.
                If Not mblnAnswerVisible Then
                    PauseStopWatchQ()
                ElseIf mintUnSolved = 0 And mintUnFated = 0 Then
                    CalcTMFate(True)
                    SetTheFocus(False)
                End If

                ' Commits the text still in rtfInput to the active fill-in's mstrCurrent before
                ' the fill-ins are marked solved below. HAPI solving has no typed text to read.
                If mblnSolveHAPI Then
                    'Do nothing, there nothing is to fill in
                ElseIf rtfInput.Visible And Not mActiveFillIn Is Nothing Then
                    ReadRtfInput()
                End If


                If Not mblnTransTask Then
                    Dim intFirstUnsolvedFillIn As Integer
                    Dim fliCur As clsFillIn
                    ' Needs at least one fill-in and at least one unsolved one. Otherwise nothing
                    ' is solved, and only mblnSolve2Clicked and the caption change.
                    If mVP(1).FillIns.Count > 0 And mintUnSolved > 0 Then
                        'Find the first unsolved fillin (do not set to solved)
                        intFirstUnsolvedFillIn = 0
                        ' FillIns is 1-based. Each fill-in that is neither a view nor already
                        ' solved is marked solved. Super and Oral copy the solution into
                        ' mstrCurrent without rating it; all other train types go through
                        ' FillInFate.
                        For i As Integer = 1 To mVP(1).FillIns.Count
                            fliCur = mVP(1).FillIns.FillIn(i)
                            If Not fliCur.IsTypeView And Not fliCur.mblnSolved Then 'Solve this fillIn
                                'Show the answer:
                                fliCur.mblnSolved = True
                                Select Case meintExactTrainType
                                    Case menuExactTrainType.Super, menuExactTrainType.Oral
                                        fliCur.mstrCurrent = fliCur.mstrSolve
                                    Case Else
                                        FillInFate(mVP(1).FillIns, fliCur, False)
                                End Select
                            End If
                            ' Ends up as the index of the first fill-in that is not a view. For
                            ' fill-ins [view, input, input] it is 2. It stays 0 only when every
                            ' fill-in is a view.
                            If intFirstUnsolvedFillIn = 0 And Not fliCur.IsTypeView Then
                                intFirstUnsolvedFillIn = i
                            End If
                        Next i

                        mblnAnswerVisible = True

                        ' Speak, Written and Dictation redraw the answer layer. Every other train
                        ' type redraws the question layer with the last argument True.
                        Select Case meintExactTrainType
                            Case menuExactTrainType.Speak, menuExactTrainType.Written, menuExactTrainType.Dictation
                                CalcVP(genuCT.AN, True, -1, False)
                            Case Else
                                CalcVP(genuCT.QU, True, -1, True)
                        End Select

                        ShowTranslation()

                        CountUnSolved()

                        ' With split fate, focus goes to fill-in intFirstUnsolvedFillIn. Without
                        ' it, focus is cleared and the TM fate is computed right away.
                        If gOptionsOpt.mblnSplitFate Then
                            'Split Fate: set the focus on the first unsolved fillin
                            FillInFocus(mVP(1).FillIns.FillIn(intFirstUnsolvedFillIn))
                            SetTheFocus(False)
                        Else
                            'do not set the focus on the first unsolved fillin
                            ' but calc the TM fate instead (-> everything is learned)
                            '   to activate learn button in the command buttons
                            FillInFocus(Nothing)
                            CalcTMFate(True)
                            SetTheFocus(False)
                        End If

                        ' Plays the first media of the answer layer, taking language, media names
                        ' and content from the question half mHalfQU.
                        clsMedia.PlayFirstMx3(mAct, _
                                       mVF, _
                                       mVP(1), _
                                       mHalfQU.mshoLang, _
                                       genuCT.AN, _
                                       mHalfQU.mstrVocMx, mHalfQU.mstrSentMx, _
                                       False, False, True, mHalfQU.meintCont, _
                                       True, mUnitOpt, gOptionsOpt, _
                                       genuCT.AN, mControlBlock, _
                                       TriState.UseDefault, False, Nothing)

                    End If
                    ' Set even when no fill-in was solved. cmdRight_Click and cmdWrong_Click read
                    ' this flag to forward to cmdRight2_Click and cmdWrong2_Click when
                    ' mshoControlVisEdgesFormGap is 1.
                    mblnSolve2Clicked = True
                End If

                ' Refreshes the solve caption on every non-exam path that does not delegate to
                ' cmdSolve_Click.
                NewSolveCaption()

            End If
        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", "")
        End Try
    End Sub


    ''' <summary>
    ''' The three super buttons only record a fate in mshoSuperFate (2 learned, 1 right, -1 wrong)
    ''' and refresh the buttons. They do not move to the next entry themselves.
    ''' </summary>
    Private Sub cmdSuperLearned_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSuperLearned.Click
        mshoSuperFate = 2
        SuperEnableCmd(False)
    End Sub

    Private Sub cmdSuperPauseResume_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSuperPauseResume.Click
        ' Toggles the super timer. NextSuperDelay runs only when the timer has just been switched
        ' on, not when pausing.
        tmrSuper.Enabled = Not tmrSuper.Enabled
        If tmrSuper.Enabled Then
            NextSuperDelay()
        End If
        SuperEnableCmd(False)
    End Sub

    Private Sub cmdSuperRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSuperRight.Click
        mshoSuperFate = 1
        SuperEnableCmd(False)
    End Sub

    Private Sub cmdSuperWrong_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSuperWrong.Click
        mshoSuperFate = -1
        SuperEnableCmd(False)
    End Sub

    ''' <summary>
    ''' Rates the whole entry wrong and moves on at once, with no fill-in and without showing the
    ''' new view. In exam mode it jumps to the first incomplete task.
    ''' </summary>
    Private Sub cmdWrong2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdWrong2.Click
        If mblnGameRunning Then Exit Sub

        If mUnitOpt.IsExam Then
            ToDoExam(mAbfs.IndexOfFirstIncomplete(mUnitOpt.IsRunningExam), False)
        Else
            If Not mblnAnswerVisible Then
                PauseStopWatchQ()
            End If

            'Fate is made without showing the new view
            'From Training:
            MakeFate(-1, True, Nothing)
            ToDo(-1, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Key presses are dropped while a game runs. In Traz units whose game holds the key lock, the
    ''' key is marked handled and goes no further.
    ''' </summary>
    Friend Sub frmTraining_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If mblnGameRunning Then Exit Sub

        ' AndAlso calls mGame.KeyLock only in Traz units. mmuCancel_Click sets mGame to Nothing
        ' when it disposes the game.
        If mUnitOpt.IsTraz AndAlso mGame.KeyLock() Then
            e.Handled = True
            Exit Sub
        End If

        KeyPressed(e)
    End Sub

    ''' <summary>
    ''' While a game runs, key-down goes to mGame instead of the training. Otherwise KeyCommand gets
    ''' True for key-down; frmTraining_KeyUp passes False for key-up.
    ''' </summary>
    Friend Sub frmTraining_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If mblnGameRunning Then
            mGame.Form_KeyDown(sender, e)
            Exit Sub
        End If

        If mUnitOpt.IsTraz AndAlso mGame.KeyLock() Then
            e.Handled = True
            Exit Sub
        End If

        KeyCommand(e, True)
    End Sub

    Friend Sub frmTraining_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If mblnGameRunning Then
            mGame.Form_KeyUp(sender, e)
            Exit Sub
        End If

        If mUnitOpt.IsTraz AndAlso mGame.KeyLock() Then
            e.Handled = True
            Exit Sub
        End If

        KeyCommand(e, False)
    End Sub

    ''' <summary>
    ''' Ends the unit. It optionally saves or evaluates the unit, tears down media, timers, the game
    ''' and the texts, closes the form and opens the next frame menu. Because of On Error GoTo with
    ''' Resume Next, a failing step is reported and the teardown goes on with the next statement.
    ''' </summary>
    Friend Sub mmuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles mmuCancel.Click
        Dim blnOk As Boolean

        On Error GoTo ErrorHandler

        ' PauseEnd is called again only on the Cancel branch of the save prompt. Every other path
        ' closes the form.
        PauseBegin()

        'Voicerecorder stop records any recording.
        'At this time the unit is cancelled and nothing more is saved
        'The button is for practical reasons in the training menu.
        'Saving of the recording must be done from second form
        'Therefore there should be no recording pending at this time
        ClearRecording()

        'Stop playing .Wav or .Mid files when frmVarList is cancelled
        clsMedia.ClearReplayStacks()
        ClearWavFileUser()

        ' Validates the controls so pending edits are taken before anything is saved.
        ValidateControls(Me)

        If mUnitOpt.meintTrainType = genuTT.Super Then
            'Stop super:
            tmrSuper.Enabled = False
            SuperEnableCmd(False)
        End If

        ' A running exam stores the data of the current task at mintAbfIndex before the save
        ' decision.
        If mUnitOpt.IsRunningExam Then
            PreserveData(mintAbfIndex)
        End If

        Dim blnStartAutomaticRecord As Boolean
        blnStartAutomaticRecord = False
        ' A correct-entry action saves the unit without asking and passes the save path on.
        ' Otherwise the save prompt appears for a running exam, or for a non-exam unit with fewer
        ' learned entries than entries: 7 learned of 10 prompts, 10 of 10 does not.
        If gNotify.Frame_mAction.Type = clsFrameAction.menuType.CorrectEntry Then
            blnStartAutomaticRecord = True
            gNotify.Frame_mAction.SetContUnit(gNotify.Train_mstrSaveUnitPathFile, _
                                                mUnitOpt.mblnThisIsTutUnit)

        ElseIf mUnitOpt.IsRunningExam Or (Not mUnitOpt.IsExam And mUnitOpt.mintLearned < mAbfs.Count) Then
            'The Unit must be saved, because it was cancelled
            Select Case mUnitOpt.SaveUnitMsg()
                ' Cancel undoes the whole cancel. The pending frame action and shutdown flag are
                ' cleared, the pause ends and the training continues.
                Case MsgBoxResult.Cancel
                    'Cancel this control, no Action, no Save of Unit
                    gNotify.Frame_mAction.Clear()
                    gNotify.Frame_mblnShutDown = False
                    PauseEnd()
                    'this is correct, it returns from the definition of the event routine
                    Exit Sub
                Case MsgBoxResult.Yes
                    blnStartAutomaticRecord = True
                Case Else
                    blnStartAutomaticRecord = False
            End Select
        End If


        ' Learn-system delays are transferred and saved to the personal location only when both
        ' options are set.
        If gOptionsOpt.mblnSysChange And gOptionsOpt.mblnSysChangeSave Then
            mSysGroup.TransferDelay(gLearnSystems)
            gLearnSystems.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)
        End If

        mblnTrainingRunning = False
        mblnUnitCancelled = True

        mFader.Clear()
        tmrExam.Enabled = False
        tmrSuper.Enabled = False
        clsMedia.StopAudio()
        clsMedia.StopVideo()

        If frmMedShow.Visible Then frmMedShow.HideForm()

        ' The Traz game is stopped and disposed, and mGame set to Nothing. The key handlers'
        ' AndAlso guards depend on this not being reached outside Traz units.
        If mUnitOpt.IsTraz Then
            mGame.StopTimer()
            mGame.SendToBack()
            mGame.Dispose()
            mGame = Nothing
        End If

        gMusic.Play(clsMusic.menuEvent.Session, gOptionsOpt, gUser, genuTT.None)

        ' The unit is either saved locally, switching the selection form to the filter, or its
        ' save file at gNotify.Train_mstrSaveUnitPathFile is deleted.
        If blnStartAutomaticRecord Then
            SaveUnitLocal()
            mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Filter
        Else
            'gNotify.Train_mstrSaveUnitPathFile has already been calculated 
            '   before mUnitOpt.mintLearned > 0 in the VocList got possibly changed any more!
            SecureKill(gNotify.Train_mstrSaveUnitPathFile)
        End If

        ' Evaluation happens only when the program is not shutting down and the unit is not being
        ' saved. blnOk stays False on every other path.
        If Not gNotify.Frame_mblnShutDown And Not blnStartAutomaticRecord Then

            If mUnitOpt.IsFinishedExam Then
                'Transfer (eval) the exam:
                mAbfs.RestoreExamResult()
                ' For a finished exam the stored result is restored, and the learned count becomes
                ' the count returned by the exam evaluation.
                mUnitOpt.mintLearned = mAbfs.PrepareEvalForTrainingExam()
            End If

            blnOk = (mUnitOpt.mintLearned > 0 And Not blnStartAutomaticRecord)
            If blnOk Then
                If meintExactTrainType = menuExactTrainType.Super Then
                    ' Super points are mintTimeSum / 100, rounded by CInt and clamped to 0..15 per
                    ' learned entry. A time sum of 2350 with 10 learned gives CInt(23.5) = 24,
                    ' inside 0..150. A time sum of 20000 is capped at 150.
                    mUnitOpt.mintPoints = MinMaxInt(CInt(mUnitOpt.mintTimeSum / 100), 0, 15 * mUnitOpt.mintLearned)
                End If
            Else
                ' With nothing learned, the time sum is reset and no evaluation form is shown.
                mUnitOpt.mintTimeSum = 0
            End If

            If blnOk Then
                frmEvaluate.CallShow(mAct, mUnitOpt, mSysGroup)
            End If
        End If

        MousePointerHourglass()

        ' Clears all text layers, speech, the learn graph, the input box and the right and wrong
        ' highlights inside one suspended layout, so the form does not redraw between the steps.
        SuspendLayout()

        ClearText(genuCT.QU)
        ClearText(genuCT.AN)
        ClearText(genuCT.TR)
        ClearText(genuCT.MC)
        ClearText(genuCT.HAPIGiven)
        ClearText(genuCT.HAPIUser)
        DisposeSpeech()

        mGraphStateLearn.mblnVisible = False

        mblnMayShowTranslation = False
        mblnTranslationVisible = False
        rtfInput.Visible = False
        clsMonoProblem.RTF_Rtf_set(rtfInput, "")
        mControlBlock.SetHighlight(clsControlBlock.menuType.Right, False)
        mControlBlock.SetHighlight(clsControlBlock.menuType.Wrong, False)

        ClearVP()

        mVF.ShowChapter(mAct, 0, mUnitOpt, gOptionsOpt, gUser)
        mExam.Hide()
        ResumeLayout()

        ' The form is hidden and closed before the next frame menu opens, so the training no
        ' longer shows under it.
        FormHide(Me, genuForm.Training)
        FormClose(Me)


        ' Picks the next screen. Shutdown goes first. After a save, a correct entry opens
        ' vocabulary editing, a tutorial unit outside the normal filter opens menu (1, 2), and
        ' everything else opens (3, 3). Shown evaluations open (3, 3). Unevaluated units save
        ' their options first; tutorial units reload their results before that.
        If gNotify.Frame_mblnShutDown Then
            gfrmFrame.ShutDown()

        ElseIf blnStartAutomaticRecord Then
            '"Korrekter Eintrag" mit Aufnahme:
            If gNotify.Frame_mAction.Type = clsFrameAction.menuType.CorrectEntry Then
                gfrmFrame.mmuEditVoc_Click(gfrmFrame.mmuEditVoc, New System.EventArgs())

            ElseIf mUnitOpt.mblnThisIsTutUnit And Not gShow.FilterNormal Then
                '  => all Tutorials are transferred from FilterTut to FilterNormal temprarily.
                '     Go to Options Tutorial (not to learn)
                gfrmFrame.SaveVFOptAndDispose()
                gfrmFrame.ShowMenu(1, 2)

            Else
                gfrmFrame.ShowMenu(3, 3)
            End If

        ElseIf blnOk Then
            gfrmFrame.ShowMenu(3, 3)


        ElseIf mUnitOpt.mblnThisIsTutUnit Then
            mAct.LoadTutResultsAndTutorial()
            'The last tutorial entry was posibly done
            '=> save Opt and update the form:
            mAct.SaveVFOpt(True, True)
            gfrmFrame.ShowMenu(3, 3)

        Else
            mAct.SaveVFOpt(False, True)
            gfrmFrame.ShowMenu(3, 3)

        End If

        Exit Sub


' Reports at developer level. Resume Next then continues after the statement that failed, so the
' cancel still runs to its end.
ErrorHandler:

        ErrorMsg(genuErrorLevel.OnlyForDeveloper, New ApplicationException(Ty("Fehler{{error}} beim Abbrechen der Lektion§03519§")), "", "")
        Resume Next
    End Sub

    ''' <summary>
    ''' Pauses and stops media, shows the options dialog when it is not already open, and applies
    ''' the new options. Translation is then made visible when it is active and the train type is
    ''' Speak, the unit is an exam, the answer is visible, or translation-if-solved is off.
    ''' </summary>
    Friend Sub mmuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles mmuOptions.Click
        PauseBegin()
        MousePointerHourglass()
        clsMedia.StopAudio()
        clsMedia.StopVideo()

        If Not frmOptions.Visible Then
            frmOptions.CallShow(False)
            OptionsSet()

            If TranslationActive() And (meintExactTrainType = menuExactTrainType.Speak Or mUnitOpt.IsExam Or mblnAnswerVisible Or Not gOptionsOpt.mblnTranslationIfSolved) Then
                mblnTranslationVisible = True
            End If
        End If

        PauseEnd()
        RestorePictures()
        'Die Prüfungsüberschrift wurde evtl. geändert:
        mExam.CurTask = 0
        ' Repaints the box graph after RestorePictures and the exam-heading reset.
        picBox.Invalidate()
        MousePointerDefault()
    End Sub

    ''' <summary>
    ''' Callable from outside the control; it redraws through RestorePictures.
    ''' </summary>
    Friend Sub RefreshTextAndIPA()
        RestorePictures()
    End Sub


    ''' <summary>
    ''' Rates as right. Exam mode moves to the next incomplete task after mintLastAsked. After
    ''' cmdSolve2 with gap option 1, it forwards to cmdRight2_Click. Otherwise the active fill-in is
    ''' rated +1.
    ''' </summary>
    Private Sub cmdRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRight.Click

        If mblnGameRunning Then Exit Sub

        If mUnitOpt.IsExam Then
            ToDoExam(mAbfs.IndexOfNextIncomplete(mUnitOpt.IsRunningExam, (mUnitOpt.mintLastAsked)), False)

        ElseIf mblnSolve2Clicked And gOptionsOpt.mshoControlVisEdgesFormGap = 1 Then
            'in der neuen Version gibt es kein mmuWer der zu viel tut, aber es gibt wieder einen Lösen-Knopf:
            'Die Tasten 2 und 5 und auch die beiden imgButtons im Formular haben in diesem Fall die gleiche Funktion wie mmuWrong and Right:
            '2008-07-05
            cmdRight2_Click(Nothing, Nothing)

        Else
            If Not mblnAnswerVisible Then
                PauseStopWatchQ()
            End If


            ' Falls back to mLastActiveFillIn when focus has already left the fill-ins.
            If IsNothing(mActiveFillIn) Then
                MakeFate(1, False, mLastActiveFillIn)
            Else
                MakeFate(1, False, mActiveFillIn)
            End If

            ' Moves on only when no fill-in is left unfated, and either no fill-in is active or
            ' jump-immediately is on. With two fill-ins and one rated, mintUnFated is 1, so the
            ' entry stays and focus returns to it.
            If mintUnFated = 0 And (IsNothing(mActiveFillIn) Or gOptionsOpt.mblnJumpImmediately) Then
                ToDo(-1, False, False)
            Else
                SetTheFocus(True)
            End If

        End If

    End Sub


    ''' <summary>
    ''' Step-wise solve, one fill-in per press. Once all are solved and the answer is visible,
    ''' further presses reveal sentences, then information, and finally move to the next entry.
    ''' </summary>
    Private Sub cmdSolve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSolve.Click
        If mblnGameRunning Then Exit Sub


        Try
            If mUnitOpt.IsExam Then
                ' Exam mode moves to the task after mintLastAsked.
                ToDoExam(mUnitOpt.mintLastAsked + 1, False)
            Else
                If Not mblnAnswerVisible Then
                    PauseStopWatchQ()
                ElseIf mintUnSolved = 0 And Not mblnSolveHAPI Then

                    ' A bit sum: 1 when the question-side sentence button is enabled, 2 for the
                    ' answer side, 3 for both. It is 0 when solve-shows-sentences is off.
                    Dim shoNextEdge As Short
                    If gOptionsOpt.mblnSolveShowsSent Then
                        shoNextEdge = CShort(IIfSho(cmdAddSentQ1.Enabled, 1, 0) + IIfSho(cmdAddSentA1.Enabled, 2, 0))
                    Else
                        shoNextEdge = 0
                    End If

                    Select Case shoNextEdge
                        Case 1 ' QU edge may show a sentence

                            cmdAddSent_Click(cmdAddSentQ1, New System.EventArgs())

                        Case 2 ' AN edge may show a sentence

                            cmdAddSent_Click(cmdAddSentA1, New System.EventArgs())

                        Case 3

                            ' With both sides available, the side with the lower next-sentence
                            ' index goes first. NextSentA 0 and NextSentQ 1 picks the answer side;
                            ' equal indices pick the question side.
                            If mControlBlock.mintNextSentA < mControlBlock.mintNextSentQ Then
                                cmdAddSent_Click(cmdAddSentA1, New System.EventArgs())
                            Else
                                cmdAddSent_Click(cmdAddSentQ1, New System.EventArgs())
                            End If

                        Case 0 ' No sentence is available, see whether Information is available

                            Dim shoNextEdge2 As Short
                            If gOptionsOpt.mblnSolveShowsInfo Then
                                shoNextEdge2 = CShort(IIfSho(cmdAddInfoQ1.Enabled, 1, 0) + IIfSho(cmdAddInfoA1.Enabled, 2, 0))
                            Else
                                shoNextEdge2 = 0
                            End If

                            ' The same bit sum and tie rule as for sentences, applied to the
                            ' information buttons.
                            Select Case shoNextEdge2


                                Case 1 ' Info is shown and the QU edge may offer a information

                                    cmdAddInfo_Click(cmdAddInfoQ1, New System.EventArgs())

                                Case 2

                                    cmdAddInfo_Click(cmdAddInfoA1, New System.EventArgs())

                                Case 3

                                    If mControlBlock.mintNextInfoA < mControlBlock.mintNextInfoQ Then
                                        cmdAddInfo_Click(cmdAddInfoA1, New System.EventArgs())
                                    Else
                                        cmdAddInfo_Click(cmdAddInfoQ1, New System.EventArgs())
                                    End If
                                Case 0 'nothing to add.

                                    ' Nothing is left to reveal. Focus is cleared and the question
                                    ' layer repainted before moving on. Exit Sub skips the caption
                                    ' and focus refresh below.
                                    If Not IsNothing(mActiveFillIn) Then
                                        FillInFocus(Nothing)
                                        picTextQU.Invalidate()
                                    End If
                                    ToDo(-1, False, False)
                                    Exit Sub
                            End Select
                    End Select
                End If


                ' For HAPI, the first press only turns on the percent display and clears
                ' mblnSolveHAPI, so the next press takes the normal path.
                If mblnSolveHAPI Then
                    mblnPerCentActive = True
                    ShowPercent()
                    mblnSolveHAPI = False
                ElseIf rtfInput.Visible And Not mActiveFillIn Is Nothing Then
                    ReadRtfInput()
                End If


                ' In a trans task only fill-in 1 is solved, and only while the answer is hidden.
                ' Oral skips its rating. Super reprints the question unless it is kept.
                If mblnTransTask Then
                    'Solve layer Answer in Trans mode (in Answer layer (human or machine generated translation ) 
                    '2008-10-2

                    If Not mblnAnswerVisible Then
                        mVP(1).FillIns.FillIn(1).mblnSolved = True
                        If meintExactTrainType <> menuExactTrainType.Oral Then
                            FillInFate(mVP(1).FillIns, mVP(1).FillIns.FillIn(1), False)
                        End If
                        CountUnSolved()

                        If meintExactTrainType = menuExactTrainType.Super And Not mUnitOpt.mblnSuperKeepQu Then
                            PrintVoc(genuCT.QU, False, True)
                        End If

                        mblnAnswerVisible = True

                        ' Speak only shows the translation. Other types draw the answer layer,
                        ' play the first answer media from the answer half mVP(2), and focus
                        ' fill-in 1.
                        If meintExactTrainType = menuExactTrainType.Speak Then
                            ShowTranslation()
                        Else

                            CalcVP(genuCT.AN, True, 0, False)
                            'The IPA transcription can only be calculated after itializing the CT layer
                            ShowTranslation()

                            clsMedia.PlayFirstMx3(mAct, _
                                   mVF, _
                                   mVP(2), _
                                   mHalfAN.mshoLang, _
                                   genuCT.AN, _
                                   mHalfAN.mstrVocMx, mHalfAN.mstrSentMx, _
                                   False, False, True, mHalfAN.meintCont, _
                                   True, mUnitOpt, gOptionsOpt, _
                                   genuCT.AN, mControlBlock, _
                                   TriState.UseDefault, False, Nothing)

                            FillInFocus(mVP(1).FillIns.FillIn(1))
                        End If

                    End If


                Else
                    ' Solves the next unsolved fill-in after the active one. If NextUnsolvedFillIn
                    ' returns Nothing, no state changes, but the caption and focus are still
                    ' refreshed.
                    If mVP(1).FillIns.Count > 0 And mintUnSolved > 0 Then

                        Dim fliCur As clsFillIn = mVP(1).FillIns.NextUnsolvedFillIn(mActiveFillIn, mVF)

                        If Not fliCur Is Nothing Then
                            fliCur.mblnSolved = True
                            mblnAnswerVisible = True

                            If meintExactTrainType = menuExactTrainType.Oral Then
                                'Ausgefüllter Text (correct orthographical)
                                'Er wird wie eine Answer behandelt, nur nicht bewertet.
                                'Er ist immer:
                                fliCur.mstrCurrent = fliCur.mstrSolve

                                CalcVP(genuCT.QU, True, -1, False)

                            ElseIf meintExactTrainType = menuExactTrainType.Dictation Then
                                'write the CU solution out, so that the user may compare it with the original
                                FillInFate(mVP(1).FillIns, fliCur, False)
                                ' Dictation clears the active fill-in before redrawing, then draws
                                ' the question and the answer layers so the user can compare them.
                                mActiveFillIn = Nothing
                                CalcVP(genuCT.QU, True, -1, False)
                                CalcVP(genuCT.AN, True, 0, False)

                            Else
                                FillInFate(mVP(1).FillIns, fliCur, False)
                                CalcVP(genuCT.AN, True, 0, False)
                            End If

                            ShowTranslation()
                            CountUnSolved()

                            ' Dictation moves focus forward to the next unsolved fill-in, and
                            ' computes the TM fate once nothing is unsolved or unfated. Other
                            ' types keep focus on the fill-in just solved and play its audio.
                            If meintExactTrainType = menuExactTrainType.Dictation Then

                                If mintUnSolved = 0 And mintUnFated = 0 Then
                                    CalcTMFate(True)
                                End If
                                Dim fliNext As clsFillIn = mVP(1).FillIns.NextUnsolvedFillIn(fliCur, mVF)
                                FillInFocus(fliNext)
                            Else
                                FillInFocus(fliCur)

                                Dim blnExecuteAudio As Boolean = False

                                Dim cmeExecute As clsVMeds = Nothing


                                ' Looks for audio first in the media of the fill-in's signature.
                                ' If there is none, it uses the media of the line that holds the
                                ' fill-in. Audio plays only when one of these has it.
                                If Not fliCur.mVMedsSignature.IsEmpty Then
                                    cmeExecute = mVP(1).VEntry.VMedsOfSignature(fliCur.mVMedsSignature)
                                    blnExecuteAudio = cmeExecute.HasAud
                                End If

                                If Not blnExecuteAudio Then
                                    Dim linExecute As clsVLin = mVP(1).VEntry.VLinOfFillIn(fliCur)
                                    If Not linExecute Is Nothing Then
                                        cmeExecute = linExecute.mVMeds
                                        blnExecuteAudio = cmeExecute.HasAud
                                    End If
                                End If

                                If blnExecuteAudio Then


                                    clsMedia.PlayCall(mAct, _
                                             mVF, _
                                             mVP(1), _
                                               fliCur.mintLang, genuCT.QU, _
                                               genuMTView.Aud, cmeExecute, _
                                               False, False, True, mUnitOpt, gOptionsOpt, _
                                               genuCT.QU, mControlBlock, Nothing)

                                End If
                            End If


                            If meintExactTrainType = menuExactTrainType.Oral Then
                                'QU link may have changed to signal HAPI icon
                                'This may not have been taken into consideration, while no answer was visible
                                'In Oral training the QU question link is always visible.
                                CalcVP(genuCT.QU, True, -1, False)
                            End If

                        End If

                    End If
                End If

                ' Runs on every non-exam path except the Exit Sub taken when nothing is left to
                ' reveal.
                NewSolveCaption()
                SetTheFocus(False)

            End If
        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Both translation-active and the translation-if-solved option are required. Then the visible
    ''' flag is set and the translation layer redrawn.
    ''' </summary>
    Private Sub ShowTranslation()
        If TranslationActive() And gOptionsOpt.mblnTranslationIfSolved Then
            mblnTranslationVisible = True
            CalcVP(genuCT.TR, True, -1, False)

        End If
    End Sub

    ''' <summary>
    ''' The caller must ensure mActiveFillIn is set; the call sites check rtfInput.Visible and a
    ''' non-Nothing active fill-in. It reads the control into mRTF, runs the spelling check, and
    ''' converts the text to vocabulary format.
    ''' </summary>
    Private Sub ReadRtfInput()
        mRTF.FromControl(rtfInput, mVF.Stys)

        Dim sngSpelling As Single
        Dim strOut As String, blnRtfChanged As Boolean
        Dim strSpellHint As String = ""
        sngSpelling = mSpelling.Check(mRTF.mstrText, mVP(1).FillIns, mActiveFillIn, _
                                      mVF.Lang(mActiveFillIn.mintLang).ISOLang, _
                                      mVF.mshoMainCS(mActiveFillIn.mintLang), _
                                      mVF.Stys, gOptionsOpt, strSpellHint)

        strOut = mRTF.ToVocFormat(mVF.Stys, False, False, blnRtfChanged)

        ' mstrCurrent is written only when the text changed. The question layer is redrawn only
        ' when rtfInput has moved from the stored position in mintRtfTransL_Px and
        ' mintRtfTransT_Px.
        If mActiveFillIn.mstrCurrent <> strOut Then
            mActiveFillIn.mstrCurrent = strOut
            If mintRtfTransL_Px <> rtfInput.Left Or mintRtfTransT_Px <> rtfInput.Top Then
                CalcVP(genuCT.QU, True, -1, False)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Mirrors cmdRight_Click with fate -1. Exam mode moves to the previous incomplete task. After
    ''' cmdSolve2 with gap option 1, it forwards to cmdWrong2_Click.
    ''' </summary>
    Private Sub cmdWrong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles cmdWrong.Click

        If mblnGameRunning Then Exit Sub

        If mUnitOpt.IsExam Then
            ToDoExam(mAbfs.IndexOfPrevIncomplete(mUnitOpt.IsRunningExam, mUnitOpt.mintLastAsked), False)
            Exit Sub

        ElseIf mblnSolve2Clicked And gOptionsOpt.mshoControlVisEdgesFormGap = 1 Then
            'see cmdWrong2_Click
            cmdWrong2_Click(Nothing, Nothing)
            Exit Sub
        Else

            If Not mblnAnswerVisible Then
                PauseStopWatchQ()
            End If

            If IsNothing(mActiveFillIn) Then
                MakeFate(-1, False, mLastActiveFillIn)
            Else
                MakeFate(-1, False, mActiveFillIn)
            End If

            If mintUnFated = 0 And (IsNothing(mActiveFillIn) Or gOptionsOpt.mblnJumpImmediately) Then
                ToDo(-1, False, False)
            Else
                SetTheFocus(True)
            End If
        End If
    End Sub

    Private Sub frmTraining_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles MyBase.Load

    End Sub


    ''' <summary>
    ''' Maps a clicked box to a fate for every fill-in. The learned box gives 2, a box at or below
    ''' the absolute current box gives -1, and a higher box gives +1. With current box -3, box 2
    ''' gives -1 and box 4 gives +1 unless 4 is the learned box.
    ''' </summary>
    Private Sub PutIntoBox(ByVal vintABox As Integer)
        Try
            Dim intI As Integer
            Dim fliCur As clsFillIn
            Dim shoFate As Short

            Select Case CInt(vintABox)
                Case mSysGroup.BoxLearned
                    shoFate = 2
                Case Is <= Math.Abs(mAbfCur.mintBox)
                    shoFate = -1
                Case Else
                    shoFate = +1
            End Select

            For intI = 1 To mVP(1).FillIns.Count
                fliCur = mVP(1).FillIns.FillIn(intI)
                fliCur.mblnSolved = True
                If vintABox = 0 Then
                    fliCur.mshoFate = 0
                Else
                    fliCur.mshoFate = shoFate
                End If
            Next

            CountUnSolved()

            FillInFocus(Nothing)
            ToDo(vintABox, False, False)

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", "")
        End Try
    End Sub


    ''' <summary>
    ''' Before initialization finishes nothing happens. After it, pictures are redrawn only when the
    ''' control is visible and the layout event affects it.
    ''' </summary>
    Friend Sub Form_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout

        If mblnInitializeDone Then
            If Not Me.Visible Then Exit Sub
            If Not LayoutAffectsControl(e, Me) Then Exit Sub

            RestorePictures()
        End If

    End Sub

    ''' <summary>
    ''' Clicking the bitmap hides it and brings the box graph back in front, if the show-box option
    ''' allows the graph.
    ''' </summary>
    Private Sub imgBitmap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles picBitmap.Click
        'Picture is not visible => PicBox is visible again.
        'The PictureEntry is irrelevant

        picBitmap.Visible = False
        picBox.Visible = gOptionsOpt.mblnShowBox


        BringControlToFront(picBox, True)

    End Sub

    ''' <summary>
    ''' The style index comes from the menu item's name. It is applied to rtfInput with the active
    ''' fill-in's charset and scale. Without an active fill-in, language 0 and scale 0 are used.
    ''' Focus then returns to the input.
    ''' </summary>
    Friend Sub mmuStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles mmuStyle_0.Click
        Dim shoUserSty As Short

        shoUserSty = IndexOfName(CType(sender, System.Windows.Forms.ToolStripMenuItem).Name)
        If Not IsNothing(mActiveFillIn) Then
            clsRTF.SetRTFToStyle(rtfInput, mVF.Stys, shoUserSty, mVF.MainCS(mActiveFillIn.mintLang), -1, mActiveFillIn.mintScaleAddOfCT(1), gColors, False, 0, clsRTF.menuMeta.None)
        Else
            clsRTF.SetRTFToStyle(rtfInput, mVF.Stys, shoUserSty, mVF.MainCS(0), -1, 0, gColors, False, 0, clsRTF.menuMeta.None)
        End If
        SecureSetFocus(rtfInput)
    End Sub

    Friend Sub mmuTutRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles mmuTutRemove.Click
        ' Needs a positive vocabulary ID in a tutorial unit; otherwise only the error sound plays.
        If mAbfCur.mintVocID <= 0 Or Not mUnitOpt.mblnThisIsTutUnit Then
            clsAudio.PlayErrorSound()
            Exit Sub
        End If

        ' Only Yes goes on; No and Cancel both leave the entry in the tutorial.
        If MsgBoxWithProgramTitle(Ty("Möchten Sie diesen V+eintrag aus dem Tutorium streichen?§03520§"), MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        mAct.mTutResults.ItemOfVocID(mAbfCur.mintVocID, True).SetOut()


        ' After removal, Super training records fate 2. Non-exam training triggers the learned
        ' handler. An exam does nothing further.
        If meintExactTrainType = menuExactTrainType.Super Then
            mshoSuperFate = 2
        Else
            If Not mUnitOpt.IsExam Then
                cmdLearned2_Click(cmdLearned2, New EventArgs)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Inserts one character into rtfInput at the caret, in the style of the current selection
    ''' colour. A DBNull colour counts as style 0. mActiveFillIn is dereferenced, so without an
    ''' active fill-in this ends in the catch.
    ''' </summary>
    Private Sub SpecialCharClicked(ByVal vchrIChar As Char)
        Dim shoUserSty As Integer
        Dim strUserStyInsert As String

        Try
            If Not (Me.Visible And rtfInput.Visible And rtfInput.Enabled) Then Exit Sub

            If IsDBNull(rtfInput.SelectionColor) Then
                shoUserSty = 0
            Else
                shoUserSty = clsRTF.StyOfCol(rtfInput.SelectionColor)
            End If

            shoUserSty = mVF.Stys.ValidStyInd(shoUserSty)
            strUserStyInsert = clsSty.Tag(mVF.Stys.mSty(shoUserSty).mstrShortcut)

            ' The style tag plus the character is rendered into the shared temporary box
            ' clsSpecialChar.mrtfTemp. Its RTF is then pasted as the selection. A running exam
            ' omits the special-character mark.
            mRTF.FromVocFormat(strUserStyInsert & vchrIChar, _
                                mVF.DefSty(mActiveFillIn.mintLang, DefStyContext(), True), _
                                True, False, mVF.Stys)

            mRTF.ToControl(clsSpecialChar.mrtfTemp, 0, mActiveFillIn.mintScaleAddOfCT(1), _
                            IIfStr(mUnitOpt.IsRunningExam, "", mActiveFillIn.mstrSpChMark), mVF.Stys, mVF.MainCS(mActiveFillIn.mintLang), gColors, False)
            clsMonoProblem.RTF_SelectedRtf_set(rtfInput, clsSpecialChar.mrtfTemp.Rtf)

            SecureSetFocus(rtfInput)
            ' Sends a synthetic Shift+Space key-up so the input's key-up processing runs as it
            ' would after typing.
            rtfInput_KeyUp(rtfInput, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Space Or System.Windows.Forms.Keys.Shift))

            AddKeyTime()

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", "")

        End Try
    End Sub

    Private Sub picSpecialChar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles picSpecialChar.MouseDown

        ' ChrW(0) means no character; it stays so when no picker exists or the click hit no
        ' character.
        Dim chrIChar As Char = ChrW(0)
        Dim intRow As Integer

        If mblnGameRunning Then Exit Sub

        If Not mSpecialChar Is Nothing Then
            chrIChar = mSpecialChar.CharOfMouseDown(e, intRow)
        End If

        If chrIChar <> ChrW(0) Then
            SpecialCharClicked(chrIChar)
        End If


    End Sub


    ''' <summary>
    ''' Exam mode jumps to the task under the mouse. In training, a box can be chosen only after the
    ''' answer is shown or when the solve-omit option is on.
    ''' </summary>
    Private Sub picBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles picBox.MouseDown

        Dim intBox As Integer

        If mblnGameRunning Then Exit Sub

        If mUnitOpt.IsExam Then
            ToDoExam(mExam.TaskOfPos(e.X, e.Y), False)
        Else
            If mblnAnswerVisible Or gOptionsOpt.mblnSolveOmit Then

                ' Integer division turns x into a box index clamped to 0..BoxLearned. With gap 40,
                ' WSum 20, PicXMin 10 and X 95: (95 + 40 - 20 - 10) \ 40 = 105 \ 40 = 2.
                intBox = MinMaxInt((e.X + mGraphData.mintBaseGapX - mGraphData.mintBaseWSum - CInt(mGraphData.msngPicXMin)) \ mGraphData.mintBaseGapX, 0, mSysGroup.BoxLearned)


                PutIntoBox(intBox)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Handles double-clicks on all six text pictures. Only a double-click on a question gap acts,
    ''' and only when the active fill-in is a multiple or large choice: its text goes back to the
    ''' given text and its choice to 0.
    ''' </summary>
    Private Sub picText_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles _
                    picHAPIGiven.DoubleClick, _
                    picHAPIUser.DoubleClick, _
                    picTextAN.DoubleClick, _
                    picTextMC.DoubleClick, _
                    picTextQU.DoubleClick, _
                    picTextTR.DoubleClick
        Dim shoPic As Short
        Dim intCT As genuCT
        Dim fliCur As clsFillIn

        ' CTOfPic maps the sender to its layer, which selects the entry in mshoPicOfCT.
        intCT = CTOfPic(CType(sender, PictureBox))
        'Index and therefore also Pic does have 2 layers (smallest and use)
        shoPic = mshoPicOfCT(intCT)

        Try
            If mblnGameRunning Then Exit Sub

            If intCT = genuCT.QU And mblnMouseDownWasOnGap Then
                If Not mActiveFillIn Is Nothing Then
                    Select Case mActiveFillIn.meintType
                        Case clsFillIn.menuType.MultipleChoice, clsFillIn.menuType.LargeChoice
                            'Not clickable:

                            fliCur = mActiveFillIn
                            fliCur.mstrCurrent = fliCur.mstrGiven
                            fliCur.mintCurChoice = 0

                            ' Redraws the question layer and refocuses the same fill-in, so the
                            ' reset choice can be picked again.
                            CalcVP(genuCT.QU, False, -1, True)
                            FillInFocus(fliCur)
                    End Select
                End If
            End If
        Catch ex As Exception
            ErrorMsg(genuErrorLevel.Medium, ex, "", Ty("Fehler{{error}} beim Aktualisieren des V+eintrags§03521§"))
        End Try
    End Sub


#End Region


#Region "Controls"

#End Region

End Class
