' Turns key presses into the same handlers the training buttons use, runs the record, recognise
' and replay cycle, and builds the question and answer displays. KeyCommand gets both key-down and
' key-up events; the Record key maps them onto cmdRecord_MouseDown and cmdRecord_MouseUp, and
' every other key acts on key-down only and only when its button is clickable. A recording starts
' in cmdRecord_MouseDown through one of the StartRecording overloads and ends in StopRecording,
' which writes the normalized file that Replay plays and then either calls CallHapiRecognize or,
' in Speak mode, measures pitch and solves. A press on Record or Replay while mWavRecording is
' recording cancels it rather than starting anything. CallPPP runs EnableSent, composes the text
' with clsVPComposeFormat and then runs EnableInfo, and CallLayout draws the result.
Partial Friend Class uctTraining
    Inherits System.Windows.Forms.UserControl
    Implements IMediaForm

#Region "KeyCommand"

    ''' <summary>
    ''' Called for both key edges, with vblnKeyDown telling which. e.Handled is set only when a
    ''' mapped button is clickable and its handler runs. The Enter and Tab checks at the end are the
    ''' exceptions.
    ''' </summary>
    Private Sub KeyCommand(ByVal e As KeyEventArgs, ByVal vblnKeyDown As Boolean)

        ' Static, so it keeps its value between calls. While the Record key is held it stays True,
        ' so auto-repeated key-down events don't start recording again. Key-up clears it.
        Static blnKeyPressed As Boolean
        Dim blnMayRightWrong As Boolean

        Try

            If gOptionsOpt.KeyMatch(e, clsOptionsOpt.menuKey.Record) Then
                If (IsClickable(cmdRecordLarge) Or IsClickable(cmdRecordSmall)) Then
                    If vblnKeyDown And Not blnKeyPressed Then
                        blnKeyPressed = True
                        ' The sender is Nothing and the mouse arguments are synthetic.
                        ' cmdRecord_MouseDown reads neither, so the key acts exactly like a click,
                        ' including cancelling a recording that is already running.
                        cmdRecord_MouseDown(Nothing, New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))
                    ElseIf Not vblnKeyDown Then
                        cmdRecord_MouseUp(Nothing, New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))
                        blnKeyPressed = False
                    End If
                    ' Set on both edges, including repeated key-down events, so the Record key
                    ' never reaches other controls while a record button is clickable.
                    e.Handled = True
                End If
            End If

            ' Past this point only key-down matters; key-up has no further use.
            If Not vblnKeyDown Then
                Exit Sub
            End If

            ' Right, Wrong and Learned, and the Shift+digit box keys further down, need focus on
            ' the command buttons and either the answer visible or the mblnSolveOmit option. The
            ' Super buttons skip this condition.
            blnMayRightWrong = (mblnFocusOnCmds And (mblnAnswerVisible Or gOptionsOpt.mblnSolveOmit))

            ' A key that maps to None does nothing in the Select, but the Enter, Tab and digit
            ' checks after it still run.
            Dim actKey As clsOptionsOpt.menuKey = gOptionsOpt.Key(e)
            Select Case actKey

                Case clsOptionsOpt.menuKey.None

                Case clsOptionsOpt.menuKey.Solve
                    ' In Super mode the Solve key toggles pause/resume instead of solving. Right,
                    ' Wrong and Learned also go to the Super buttons there.
                    If meintExactTrainType = menuExactTrainType.Super Then
                        If IsClickable(cmdSuperPauseResume) Then
                            cmdSuperPauseResume_Click(cmdSuperPauseResume, New EventArgs)
                            e.Handled = True
                        End If
                    Else
                        If IsClickable(cmdSolve) Then
                            cmdSolve_Click(cmdSolve, New EventArgs)
                            e.Handled = True
                        End If
                    End If
                Case clsOptionsOpt.menuKey.Wrong
                    If meintExactTrainType = menuExactTrainType.Super Then
                        If IsClickable(cmdSuperWrong) Then
                            cmdSuperWrong_Click(cmdSuperWrong, New EventArgs)
                            e.Handled = True
                        End If
                    Else
                        If blnMayRightWrong And IsClickable(cmdWrong) Then
                            cmdWrong_Click(cmdWrong, New EventArgs)
                            e.Handled = True
                        End If
                    End If
                Case clsOptionsOpt.menuKey.Right
                    If meintExactTrainType = menuExactTrainType.Super Then
                        If IsClickable(cmdSuperRight) Then
                            cmdSuperRight_Click(cmdSuperRight, New EventArgs)
                            e.Handled = True
                        End If
                    Else
                        If blnMayRightWrong And IsClickable(cmdRight) Then
                            cmdRight_Click(cmdRight, New EventArgs)
                            e.Handled = True
                        End If
                    End If
                Case clsOptionsOpt.menuKey.Learned
                    If meintExactTrainType = menuExactTrainType.Super Then
                        If IsClickable(cmdSuperLearned) Then
                            cmdSuperLearned_Click(cmdSuperLearned, New EventArgs)
                            e.Handled = True
                        End If
                    Else
                        If blnMayRightWrong And IsClickable(cmdLearned) Then
                            cmdLearned_Click(cmdLearned, New EventArgs)
                            e.Handled = True
                        End If
                    End If

                ' The second set of buttons follows the same rules as the first, but has no Super
                ' variant.
                Case clsOptionsOpt.menuKey.Solve2
                    If IsClickable(cmdSolve2) Then
                        cmdSolve2_Click(cmdSolve2, New EventArgs)
                        e.Handled = True
                    End If
                Case clsOptionsOpt.menuKey.Wrong2
                    If blnMayRightWrong And IsClickable(cmdWrong2) Then
                        cmdWrong2_Click(cmdWrong2, New EventArgs)
                        e.Handled = True
                    End If
                Case clsOptionsOpt.menuKey.Right2
                    If blnMayRightWrong And IsClickable(cmdRight2) Then
                        cmdRight2_Click(cmdRight2, New EventArgs)
                        e.Handled = True
                    End If
                Case clsOptionsOpt.menuKey.Learned2
                    If blnMayRightWrong And IsClickable(cmdLearned2) Then
                        cmdLearned2_Click(cmdLearned2, New EventArgs)
                        e.Handled = True
                    End If

                ' All four AddInfo keys share cmdAddInfo_Click, and all four AddSent keys share
                ' cmdAddSent_Click. The specific button is passed as sender, so that is all that
                ' tells the side and half apart.
                Case clsOptionsOpt.menuKey.AddInfoQ1
                    If IsClickable(cmdAddInfoQ1) Then
                        cmdAddInfo_Click(cmdAddInfoQ1, New EventArgs)
                        e.Handled = True
                    End If
                Case clsOptionsOpt.menuKey.AddInfoA1
                    If IsClickable(cmdAddInfoA1) Then
                        cmdAddInfo_Click(cmdAddInfoA1, New EventArgs)
                        e.Handled = True
                    End If
                Case clsOptionsOpt.menuKey.AddSentQ1
                    If IsClickable(cmdAddSentQ1) Then
                        cmdAddSent_Click(cmdAddSentQ1, New EventArgs)
                        e.Handled = True
                    End If
                Case clsOptionsOpt.menuKey.AddSentA1
                    If IsClickable(cmdAddSentA1) Then
                        cmdAddSent_Click(cmdAddSentA1, New EventArgs)
                        e.Handled = True
                    End If
                Case clsOptionsOpt.menuKey.AddInfoQ2
                    If IsClickable(cmdAddInfoQ2) Then
                        cmdAddInfo_Click(cmdAddInfoQ2, New EventArgs)
                        e.Handled = True
                    End If
                Case clsOptionsOpt.menuKey.AddInfoA2
                    If IsClickable(cmdAddInfoA2) Then
                        cmdAddInfo_Click(cmdAddInfoA2, New EventArgs)
                        e.Handled = True
                    End If
                Case clsOptionsOpt.menuKey.AddSentQ2
                    If IsClickable(cmdAddSentQ2) Then
                        cmdAddSent_Click(cmdAddSentQ2, New EventArgs)
                        e.Handled = True
                    End If
                Case clsOptionsOpt.menuKey.AddSentA2
                    If IsClickable(cmdAddSentA2) Then
                        cmdAddSent_Click(cmdAddSentA2, New EventArgs)
                        e.Handled = True
                    End If

                ' Deliberately empty. Record was already handled above on both key edges, and
                ' acting here again would repeat the press.
                Case clsOptionsOpt.menuKey.Record

                Case clsOptionsOpt.menuKey.Replay
                    If IsClickable(cmdReplayLarge) Or IsClickable(cmdReplaySmall) Then
                        ' Either replay button being clickable is enough. The sender is Nothing,
                        ' which cmdReplay_Click does not read.
                        cmdReplay_Click(Nothing, New EventArgs)
                        e.Handled = True
                    End If

                Case clsOptionsOpt.menuKey.AudioQ1
                    If IsClickable(cmdAudioQ1) Then
                        cmdAudioQ1_Click(cmdAudioQ1, New EventArgs)
                        e.Handled = True
                    End If
                Case clsOptionsOpt.menuKey.AudioA1
                    If IsClickable(cmdAudioA1) Then
                        cmdAudioA1_Click(cmdAudioA1, New EventArgs)
                        e.Handled = True
                    End If
                Case clsOptionsOpt.menuKey.AudioQ2
                    If IsClickable(cmdAudioQ2) Then
                        cmdAudioQ2_Click(cmdAudioQ2, New EventArgs)
                        e.Handled = True
                    End If
                Case clsOptionsOpt.menuKey.AudioA2
                    If IsClickable(cmdAudioA2) Then
                        cmdAudioA2_Click(cmdAudioA2, New EventArgs)
                        e.Handled = True
                    End If

            End Select

            If blnMayRightWrong Then
                ' Shift plus a top-row digit from 0 up to mSysGroup.BoxLearned puts the entry in
                ' that box; the Control and Alt keys must be up. Example: with BoxLearned 5,
                ' Shift+D3 gives 51-48 = 3 and calls PutIntoBox(3), while Shift+D7 is outside the
                ' range and ignored. This relies on D0..D9 having consecutive key codes.
                If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D0 + mSysGroup.BoxLearned And e.Shift And Not e.Control And Not e.Alt Then
                    PutIntoBox(CShort(CShort(e.KeyCode) - Keys.D0))
                    e.Handled = True
                End If
            End If

            ' A plain Enter is marked handled even when Solve is not clickable, so it is consumed
            ' here in every case.
            If e.KeyCode = Keys.Enter And Not e.Shift And Not e.Control And Not e.Alt Then
                If IsClickable(cmdSolve) Then
                    cmdSolve_Click(cmdSolve, New EventArgs)
                End If
                e.Handled = True
            End If

            ' Tab, with or without Shift, moves between the question's fill-ins, but only when at
            ' least one exists. Shift moves backwards. Command-button focus is dropped before the
            ' chosen gap gets focus.
            If e.KeyCode = Keys.Tab And Not e.Control And Not e.Alt And _
                        (mVP(genuCT.QU).FillIns IsNot Nothing AndAlso mVP(genuCT.QU).FillIns.Count > 0) Then
                e.Handled = True
                Dim fillin As clsFillIn
                If e.Shift Then
                    fillin = mVP(genuCT.QU).FillIns.PreviousFillIn(mActiveFillIn, mVF)
                Else
                    fillin = mVP(genuCT.QU).FillIns.NextFillIn(mActiveFillIn, mVF)
                End If
                SetCmdFocus(False)
                FillInFocus(fillin)
            End If

        Catch ex As Exception
            ' Any failure is reported at High level and the key event ends there.
            ErrorMsg(genuErrorLevel.High, ex, "", "")

        End Try

    End Sub

#End Region

#Region "SetTheFocus, PauseStopWatch, Button Events"

#Region "SetTheFocus"

    ''' <summary>
    ''' Decides where focus goes and which of the Right/Wrong highlights is lit. With vblnResetCmds
    ''' True no focus moves and all counters stay 0, so both highlights are switched off. When the
    ''' control is hidden it exits before touching the highlights. Any exception is caught and
    ''' ignored.
    ''' </summary>
    Private Sub SetTheFocus(ByVal vblnResetCmds As Boolean)

        Dim shoRR As Short, shoW As Short

        Dim shoR As Short, shoRm As Short 'Right, rightmajor
        Dim shoW2 As Short, shoWm As Short 'Wrong, wrongmajor

        Try

            If Not Visible Then Exit Sub

            shoR = 0 : shoRm = 0
            shoW2 = 0 : shoWm = 0

            If Not vblnResetCmds Then

                If mblnAnswerVisible Then

                    If Not IsNothing(mActiveFillIn) Then

                        ' With the answer shown and a fill-in active, mshoFate 1 marks Right and
                        ' any other value marks Wrong. Oral mode marks neither but still moves
                        ' focus to the commands.
                        If Not meintExactTrainType = menuExactTrainType.Oral Then
                            If mshoFate = 1 Then
                                shoR = 1
                            Else
                                shoW2 = 1
                            End If
                        End If
                        SetCmdFocus(True)

                    Else

                        'major
                        If mshoMajFate <> 0 Then
                            ' mshoMajFate -1 marks Wrong and 1 marks Right. Any other non-zero
                            ' value highlights nothing but still focuses the commands; 0 leaves
                            ' focus where it is.
                            Select Case mshoMajFate
                                Case -1 : shoWm = 1
                                Case 1 : shoRm = 1
                            End Select
                            SetCmdFocus(True)
                        End If

                    End If

                Else
                    'Question or translation

                    SecureSetFocus(rtfInput)

                End If

            End If

            ' The fill-in branch and the major branch exclude each other, so each sum is 0 or 1
            ' and becomes the on/off state of its highlight.
            shoRR = shoR + shoRm
            shoW = shoW2 + shoWm

            mControlBlock.SetHighlight(clsControlBlock.menuType.Right, shoRR > 0)
            mControlBlock.SetHighlight(clsControlBlock.menuType.Wrong, shoW > 0)

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "PauseStopWatch, Button Events"

    ''' <summary>
    ''' Enables the Right/Wrong/Learned buttons. The question stopwatch is paused in every mode
    ''' except Super, where it keeps running.
    ''' </summary>
    Private Sub PauseStopWatchQ()

        mControlBlock.EnableRightWrongLearned(True)
        If meintExactTrainType <> menuExactTrainType.Super Then
            mStopWatchQ.SWPause()
        End If

    End Sub

    ''' <summary>
    ''' Ignored while a game runs. A press during a recording cancels it. Otherwise audio playback
    ''' is stopped, noise is calibrated if needed, and recording starts, with a recognition net when
    ''' UsingHAPI is set.
    ''' </summary>
    Private Sub cmdRecord_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
                            Handles cmdRecordLarge.MouseDown, cmdRecordSmall.MouseDown

        If mblnGameRunning Then Exit Sub

        If Not mWavRecording Is Nothing _
                    AndAlso mWavRecording.Status = clsWavRecording.menuStatus.Recording Then

            'Cancel recording - Würde nur stören, wenn es gematcht wird, die Aufnahme aber nicht gehört hat
            StopRecording(clsWavRecording.menuStopReason.UserCancel)
            Exit Sub

        End If

        'Tonabspielen deaktivieren
        clsMedia.StopAudio()

        'Stumpfintensität ermitteln
        If gOptionsOpt.mdtmNoiseRecorded <= DtmMinValue() Then
            ' Runs only while mdtmNoiseRecorded is at or below DtmMinValue(). It stores the result
            ' in the options, so later presses skip this step.
            clsWavRecording.RecordNoiseAndSaveToOptions(gUser, gOptionsOpt, gMusic, True, gInstallInfo)
        End If


        If UsingHAPI Then

            Dim shoAdr As Integer
            Dim vintOtherSide As Integer

            Dim mVMeds As clsVMeds, mVMedType As clsVMedType
            Dim showMed As Integer, shoMed As Integer

            Dim hapiNet As clsHAPINet = New clsHAPINet(True, mHalfAN.mshoLang)

            ' Without an active fill-in the net stays empty, and the net overload then falls back
            ' to a plain recording.
            If Not mActiveFillIn Is Nothing Then

                'Lösungs- oder Hilfswörter mit HAPI bekannt machen                
                vintOtherSide = mActiveFillIn.mintRightMin : shoAdr = mActiveFillIn.mintRightMax

                ' Walks the fill-in's mFillRight indices from mintRightMin to mintRightMax.
                ' Example: 2 and 4 visit 2, 3 and 4. The walk is skipped when the minimum is 0 or
                ' less or the maximum is below it. Media come from the answer entry when the
                ' question half is a translation, otherwise from the question entry, and every
                ' element of their Pho type is added to the net.
                If shoAdr >= vintOtherSide And vintOtherSide > 0 Then

                    For shoMed = vintOtherSide To shoAdr
                        If mHalfQU.meintCont = clsAbf.menuCont.Translation Then
                            mVMeds = mVP(genuCT.AN).VEntry.VMedsOfSignature(mVP(genuCT.QU).FillIns.mFillRight(shoMed).mVMedsSignature)
                        Else
                            mVMeds = mVP(genuCT.QU).VEntry.VMedsOfSignature(mVP(genuCT.QU).FillIns.mFillRight(shoMed).mVMedsSignature)
                        End If
                        'Speziell Phonemfür HAPImitteilen
                        If Not mVMeds Is Nothing Then
                            mVMedType = mVMeds.mType(genuMT.Pho)
                            For showMed = 0 To mVMedType.mintNElem - 1
                                hapiNet.Add(mVMedType.mElem(showMed), Nothing)
                            Next
                        End If
                    Next
                End If

            End If

            StartRecording(hapiNet)

        Else
            StartRecording()

        End If

    End Sub

    ''' <summary>
    ''' Works as a toggle: a running recording is cancelled; otherwise any old recorder is disposed
    ''' and a new one records into RecRawPathFile. meintLastRecType is set so cmdRecord_MouseUp
    ''' knows this was a replay-only recording. Failures are reported at Medium level with the raw
    ''' file path.
    ''' </summary>
    Private Sub StartRecording()

        If Not mWavRecording Is Nothing AndAlso mWavRecording.Status = clsWavRecording.menuStatus.Recording Then
            'Cancel recording - Würde nur stören, wenn es gematcht wird, die Aufnahme aber nicht gehört hat
            StopRecording(clsWavRecording.menuStopReason.UserCancel)
        Else
            Try

                If Not mWavRecording Is Nothing Then mWavRecording.Dispose()
                meintLastRecType = menuRecType.WavRecForReplay
                mWavRecording = New clsWavRecording(gUser.RecRawPathFile, gOptionsOpt, _
                                                    clsWavRecording.menuTimerAction.FrmTraining_PicHapi, _
                                                    clsWavRecording.menuAutoStopAction.FrmTraining_StopRecording, _
                                                    clsWavRecording.menuOverflowAction.FrmTraining_StopRecording)

                ' The Record highlight goes on before recording starts. StopRecording switches it
                ' off again.
                mControlBlock.SetHighlight(clsControlBlock.menuType.Record, True)
                mWavRecording.StartRecordingInTraining(gOptionsOpt, 20, True)

                PicHapiInvalidate()

            Catch ex As Exception
                ErrorMsg(genuErrorLevel.Medium, ex, gUser.RecRawPathFile, Ty("Fehler{{error}} bei der Aufnahme§03526§"))
            End Try

        End If

    End Sub

    ''' <summary>
    ''' A Nothing or empty net clears mHAPINet and falls back to the plain overload, which keeps
    ''' StopRecording from trying recognition later. Otherwise the net is stored in mHAPINet for
    ''' StopRecording and CallHapiRecognize to use.
    ''' </summary>
    Private Sub StartRecording(ByVal vHapiNet As clsHAPINet) Implements IMediaForm.StartRecording

        If vHapiNet Is Nothing OrElse vHapiNet.IsEmpty Then
            mHAPINet = Nothing
            StartRecording()
            Exit Sub
        End If

        ' Same toggle as the plain overload, checked only after the net test, so an empty net
        ' still reaches the plain overload's own cancel check.
        If Not mWavRecording Is Nothing _
                    AndAlso mWavRecording.Status = clsWavRecording.menuStatus.Recording Then

            'Cancel recording - Würde nur stören, wenn es gematcht wird, die Aufnahme aber nicht gehört hat
            StopRecording(clsWavRecording.menuStopReason.UserCancel)
            Exit Sub

        End If

        ' The user's HAPI picture is marked clear while recording. StopRecording or
        ' CallHapiRecognize sets the flag back to False when there is something to show.
        mblnPicTextClear(mshoPicHAPIUser) = True

        ' A result from an earlier recording is disposed, so the picture cannot show stale
        ' recognition data.
        If Not mHAPIResult Is Nothing Then
            mHAPIResult.Dispose()
            mHAPIResult = Nothing
        End If
        mHAPINet = vHapiNet

        If Not mWavRecording Is Nothing Then mWavRecording.Dispose()
        meintLastRecType = menuRecType.WavRecForHapi
        ' gHAPI.PreRecording runs before the new recorder is created. StopRecording pairs it with
        ' gHAPI.PostRecording when UsingHAPI is set.
        gHAPI.PreRecording(gMusic, gOptionsOpt)
        mControlBlock.SetHighlight(clsControlBlock.menuType.Record, True)
        mWavRecording = New clsWavRecording(gUser.RecRawPathFile, gOptionsOpt, _
                                            clsWavRecording.menuTimerAction.FrmTraining_PicHapi, _
                                            clsWavRecording.menuAutoStopAction.FrmTraining_StopRecording, _
                                            clsWavRecording.menuOverflowAction.FrmTraining_StopRecording)

        mWavRecording.StartRecordingInTraining(gOptionsOpt, 20, True)

        PicHapiInvalidate()

    End Sub

    ''' <summary>
    ''' Does nothing without a recorder. Otherwise it stops recording and reads the raw file back.
    ''' It trims it with the noise gate taken from the options, normalizes it with the preferred
    ''' convert options, and saves it to RecNormPathFile, the file Replay plays. A cancel goes
    ''' through the same processing, so replay becomes available either way.
    ''' </summary>
    Friend Sub StopRecording(ByVal veintStopReason As clsWavRecording.menuStopReason)

        Dim wnoNoise As clsWavNoiseGate, ptfNew As clsWavFile, ptcOpt As clsWavConvertOpt


        If mWavRecording Is Nothing Then Exit Sub

        mControlBlock.SetHighlight(clsControlBlock.menuType.Record, False)
        mWavRecording.StopRecording()

        wnoNoise = clsWavRecording.NoiseGate(gOptionsOpt)
        ptfNew = New clsWavFile(gUser.RecRawPathFile, False, True)
        ptfNew.Trim(wnoNoise, False)
        ptcOpt = New clsWavConvertOpt : ptcOpt.SetPrefs()
        ptfNew.Normalize(ptcOpt, 0)
        ptfNew.Save(gUser.RecNormPathFile, Nothing, True) : ptfNew.Close()
        mControlBlock.EnableReplay(True)

        If UsingHAPI Then

            gHAPI.PostRecording(gMusic)

            ' The short-circuit order means the format conversion runs only when there is a
            ' non-empty net. Recognition follows only if the conversion returns a value above 0.
            If Not mHAPINet Is Nothing AndAlso Not mHAPINet.IsEmpty _
                                        AndAlso clsHAPI.ConvertWavFormat(gUser.RecNormPathFile, gUser.RecHapiPathFile, 0F) > 0 Then
                CallHapiRecognize(gUser.RecHapiPathFile, gUser.RecNormPathFile)

            End If

        Else

            ' Without HAPI, Speak mode keeps the processed file as mWavFileUser, computes its
            ' smoothed pitch and repaints the user picture. If the answer is not yet visible, it
            ' then solves automatically.
            If meintExactTrainType = menuExactTrainType.Speak Then
                'richtig gesprochen ?
                mWavFileUser = ptfNew
                mWavFileUser.mPitch = mWavFileUser.SmoothenedPitch(False, True, True, Nothing)
                mblnPicTextClear(mshoPicHAPIUser) = False : picHAPIUser.Invalidate()

                If Not mblnAnswerVisible Then
                    'Solve
                    cmdSolve_Click(cmdSolve, New EventArgs)
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Needs a non-empty mHAPINet and reports an unexpected case otherwise. Three outcomes follow:
    ''' no active fill-in or not an answer net repaints the picture; nothing recognized repaints
    ''' without clearing the text flag; a real result grades the active fill-in and then solves.
    ''' </summary>
    Private Sub CallHapiRecognize(Optional ByVal vstrRecHapiPathFile As String = "", _
                                  Optional ByVal vstrRecNormPathFile As String = "")

        Dim intLogBlockID As Integer

        If mHAPINet Is Nothing OrElse mHAPINet.IsEmpty Then
            UnexpectedCase("")
            Exit Sub
        End If

        ' Only answer nets outside Speak mode pass the rich text, input box and log block ID to
        ' gHAPI.Record. The log block ID comes from the active fill-in's mintScaleAddOfCT(1), and
        ' is 0 when no fill-in is active.
        If mHAPINet.IsAnswer And Not meintExactTrainType = menuExactTrainType.Speak Then
            If Not mActiveFillIn Is Nothing Then intLogBlockID = mActiveFillIn.mintScaleAddOfCT(1)
            mHAPIResult = gHAPI.Record(mHAPINet, 1, True, mVF, gOptionsOpt, gMusic, gUser, mUnitOpt, mRTF, gColors, _
                               rtfInput, intLogBlockID, vstrRecHapiPathFile, "")
        Else
            'answer is in vAN, record return value has no attributes
            mHAPIResult = gHAPI.Record(mHAPINet, 1, True, mVF, gOptionsOpt, gMusic, gUser, mUnitOpt, Nothing, Nothing, Nothing, 0, vstrRecHapiPathFile, "")
        End If

        ' In Speak mode the recognition result also feeds mSpeech's match calculation.
        If meintExactTrainType = menuExactTrainType.Speak And Not mSpeech Is Nothing Then
            mSpeech.CalcMatch(mHAPIResult)
        End If

        If mUnitOpt.mblnHapiUse And gHAPI.HasRecorded Then
            mControlBlock.EnableReplay(True)
        End If

        If mActiveFillIn Is Nothing Or Not mHAPINet.IsAnswer Then
            'When playing, user had not yet pressed Solve
            mblnPicTextClear(mshoPicHAPIUser) = False
            picHAPIUser.Invalidate()

        ElseIf mHAPIResult Is Nothing OrElse mHAPIResult.NothingRecognized Then
            picHAPIUser.Invalidate()

        Else
            'Determine grade here, so that ShowSpellCheck can use the Perc to calculate decimals
            Dim ff As clsFillIn = mActiveFillIn
            ' The grade is stored on the fill-in before ShowSpellCheck runs, because
            ' ShowSpellCheck uses mshoPerc. The fill-in is marked as graded by HAPI and gets the
            ' answer language and the current input text.
            ff.mshoPerc = mHAPIResult.mshoTotalQual
            ff.mblnPercByHAPI = True
            ff.mintLang = mHalfAN.mshoLang
            ff.mstrCurrent = rtfInput.Text
            ' Clears only the local alias. The fill-in itself stays in mActiveFillIn.
            ff = Nothing

            ShowSpellCheck() 'shows Popup underneath
            mblnPicTextClear(mshoPicHAPIUser) = False
            picHAPIUser.Invalidate()

            ' Set just before the Solve click so that cmdSolve_Click can tell the answer was
            ' graded by recognition. It is meant to be used once.
            mblnSolveHAPI = True 'Use Once for next Trainings::cmdSolve
            cmdSolve_Click(cmdSolve, New EventArgs)

        End If

    End Sub

    ''' <summary>
    ''' Only inspects the last recording type, and that branch has no statements. Releasing the
    ''' button therefore changes nothing, and a recording runs until a later press, Replay or a
    ''' StopRecording call.
    ''' </summary>
    Private Sub cmdRecord_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
                          Handles cmdRecordLarge.MouseUp, cmdRecordSmall.MouseUp

        If UsingHAPI Then
            If meintLastRecType = menuRecType.HapiDirect Then
                'alle Medien spielen schon an, während ein Phonem erkannt wird
            End If
        End If
    End Sub

    ''' <summary>
    ''' During a recording, Replay only cancels it and plays nothing. Otherwise it plays
    ''' RecNormPathFile, the file written by the last StopRecording.
    ''' </summary>
    Private Sub cmdReplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                        Handles cmdReplayLarge.Click, cmdReplaySmall.Click

        Dim fileReplay As String

        If Not mWavRecording Is Nothing AndAlso mWavRecording.Status = clsWavRecording.menuStatus.Recording Then
            'Cancel recording - Würde nur stören, wenn es gematcht wird, die Aufnahme aber nicht gehört hat
            StopRecording(clsWavRecording.menuStopReason.UserCancel)
            Exit Sub
        End If

        fileReplay = gUser.RecNormPathFile
        clsMedia.PlayFile(fileReplay, True, gOptionsOpt, -1, -1)

    End Sub

#End Region
#End Region

#Region "EnableSent"

    ''' <summary>
    ''' Returns the half's word and sentence matrices through the ByRef arguments, with the sentence
    ''' matrix adjusted for display, and counts the sentences that can be added after
    ''' mintShowTillSent. The first such position becomes the next-sentence index for the chosen
    ''' side. The count enables the Q or A sentence buttons.
    ''' </summary>
    Private Sub EnableSent(ByVal vHalf As clsHalf, ByVal veintControls As menuControls, ByVal veintCT As genuCT, _
                           Optional ByRef rintEnableSentCount As Integer = 0, Optional ByRef rstrVocMx As String = "", _
                           Optional ByRef rstrSentMx As String = "")

        Dim blnVisible As Boolean

        rstrVocMx = vHalf.mstrVocMx : rstrSentMx = vHalf.mstrSentMx

        Select Case veintControls
            ' Integer.MaxValue stands for "no next sentence". Only the first matching position
            ' overwrites it.
            Case menuControls.Left : mControlBlock.mintNextSentQ = Integer.MaxValue
            Case menuControls.Right : mControlBlock.mintNextSentA = Integer.MaxValue
            Case Else : UnexpectedCase("")
        End Select

        rintEnableSentCount = 0

        ' Only word blocks count or change sentences. Other blocks keep the matrix as is and
        ' enable sentences with a count of 0.
        If vHalf.meintBlock = clsAbf.menuBlock.Wrd Then

            ' The display goal depends on mblnHasCont1 and comes from one of two options. 0 hides
            ' every sentence, 1 keeps only those up to mintShowTillSent, and 2 marks each
            ' countable position with "4".
            Dim shoGoal As Short = IIfSho(mUnitOpt.mblnHasCont1, gOptionsOpt.mshoDispSentGap, gOptionsOpt.mshoDispSentAbf)
            Dim shoPos As Integer, maxPos As Integer


            ' mintShowTillSent must lie between 0 and Len-1. The loop then runs over the 1-based
            ' Mid$ positions after it; otherwise nothing is counted.
            If vHalf.mintShowTillSent >= 0 And vHalf.mintShowTillSent < Len(rstrSentMx) Then
                For shoPos = vHalf.mintShowTillSent + 1 To Len(rstrSentMx)
                    If Not StrContainsAt(rstrSentMx, shoPos, "0", True, 0) Then
                        Select Case veintControls
                            Case menuControls.Left
                                If mControlBlock.mintNextSentQ = Integer.MaxValue Then
                                    mControlBlock.mintNextSentQ = shoPos
                                End If
                            Case menuControls.Right
                                If mControlBlock.mintNextSentA = Integer.MaxValue Then
                                    mControlBlock.mintNextSentA = shoPos
                                End If
                            Case Else : UnexpectedCase("")
                        End Select
                        rintEnableSentCount = rintEnableSentCount + 1

                        ' Rewrites the character in place with Mid$, so the returned matrix
                        ' differs from vHalf.mstrSentMx while the half itself keeps its own
                        ' string.
                        If shoGoal = 2 Then
                            'Convert to todo
                            Mid$(rstrSentMx, shoPos, 1) = "4"
                        End If
                    End If
                Next
            End If

            ' This trim runs after counting, so the count and the next index still reflect every
            ' sentence found. Example for goal 1: "0120" with mintShowTillSent 2 gives "01" & "00"
            ' = "0100". Goal 0 gives "0000".
            Select Case shoGoal
                Case 0
                    If Len(rstrSentMx) > 0 Then
                        rstrSentMx = New String("0"c, Len(rstrSentMx)) 'AngezeigTill = 0 otherwise
                    Else
                        rstrSentMx = ""
                    End If
                Case 1
                    maxPos = vHalf.mintShowTillSent
                    If maxPos >= 0 And maxPos < Len(rstrSentMx) Then
                        rstrSentMx = Microsoft.VisualBasic.Left(rstrSentMx, maxPos) & New String("0"c, Len(rstrSentMx) - maxPos)
                    End If

            End Select

        End If

        ' The right side also passes whether the answer or translation is visible. Any other CT
        ' leaves blnVisible False.
        Select Case veintControls
            Case menuControls.Left
                mControlBlock.EnableSentQ(rintEnableSentCount)
            Case menuControls.Right
                If veintCT = genuCT.AN Then
                    blnVisible = mblnAnswerVisible
                ElseIf veintCT = genuCT.TR Then
                    blnVisible = mblnTranslationVisible
                End If
                mControlBlock.EnableSentA(rintEnableSentCount, blnVisible)
            Case Else : UnexpectedCase("")
        End Select

    End Sub

#End Region

#Region "EnableInfo"

    ''' <summary>
    ''' Counts the entries 1 to mintNPrePrin of the given CT's mPrePrin whose content is SymbolInf.
    ''' The count enables the left info buttons, or the right ones together with the answer or
    ''' translation visibility.
    ''' </summary>
    Private Sub EnableInfo(ByVal veintControls As menuControls, ByVal veintCT As genuCT, _
                           Optional ByRef rintEnableInfoCount As Integer = 0)

        Dim shoPri As Integer, blnVisible As Boolean

        rintEnableInfoCount = 0
        For shoPri = 1 To mVP(veintCT).mintNPrePrin
            If mVP(veintCT).mPrePrin(shoPri).meintCont = clsVP.menuCont.SymbolInf Then
                rintEnableInfoCount = rintEnableInfoCount + 1
            End If
        Next

        Select Case veintControls
            Case menuControls.Left
                mControlBlock.EnableInfoQ(rintEnableInfoCount)
            Case menuControls.Right
                If veintCT = genuCT.AN Then
                    blnVisible = mblnAnswerVisible
                ElseIf veintCT = genuCT.TR Then
                    blnVisible = mblnTranslationVisible
                End If
                mControlBlock.EnableInfoA(rintEnableInfoCount, blnVisible)
            Case Else : UnexpectedCase("")
        End Select

    End Sub

#End Region

#Region "CallPPP, CallLayout"

    Private Sub CallPPP(ByVal vHalf As clsHalf, ByVal veintControls As menuControls, _
                        ByVal veintCT As genuCT, ByVal vblnFirstTime As Boolean)
        'Puts Q and A together into a ParaPhrasePackage and shows both by calling PPP.Layout

        ' Voc and Sent union remains fully concealed
        ' Q, Sent show code always as 0
        ' at 1st Q the Sent code is reduced to the minimum
        ' Each answer adds medium code of 1 interlocutor
        ' each correct answer in dictation and oral adds 1 complete phrase plus InsideInf

        Dim blnHideText As Boolean, blnShowIPA As Boolean
        Dim intNTodoSent As Integer
        Dim ptpComp As clsVPComposeFormat
        Dim strVocMx As String, strSentMx As String

        Try

            strVocMx = "" : strSentMx = ""

            EnableSent(vHalf, veintControls, veintCT, intNTodoSent, strVocMx, strSentMx)

            ptpComp = New clsVPComposeFormat

            'Structure of QU is also used in AN
            Select Case veintCT
                Case genuCT.QU : blnHideText = mUnitOpt.mblnHideTextQU : blnShowIPA = mUnitOpt.mblnShowIPAQU
                Case genuCT.AN
                    ' With mblnMayShowTranslation the answer appears as a translation without
                    ' gaps, so the options for hidden text and IPA are ignored.
                    If mblnMayShowTranslation Then
                        'Translation without gap
                        blnHideText = False : blnShowIPA = False
                    Else
                        blnHideText = mUnitOpt.mblnHideTextAN : blnShowIPA = mUnitOpt.mblnShowIPAAN
                    End If
                Case genuCT.TR
                    blnHideText = mUnitOpt.mblnHideTextAN : blnShowIPA = mUnitOpt.mblnShowIPAAN
                Case Else : UnexpectedCase("")
            End Select

            With ptpComp

                .Clear()
                .SetLinMainForTrain(mVP(veintCT).VEntry, strVocMx, strSentMx)
                .SetLinAddForTrain(mVF.Stys)
                .SetLinMediaForTrain(mUnitOpt.mblnHapiUse, blnShowIPA, gOptionsOpt.mblnHideIPAPhr, _
                                     gOptionsOpt.mblnShowMedSymbolAud Or blnHideText, mVF.Stys)

                .SetMedStyle(True, False, clsVP.menuMedStyle.SmallSymbol, clsVP.menuIPAStyle.Text, True, clsVP.menuSortStyle.Delete, "")
                ' Taken for the translation CT, and for any half whose content is a translation
                ' unless the mode is Dictation.
                If veintCT = genuCT.TR Or (vHalf.meintCont = clsAbf.menuCont.Translation _
                                            And meintExactTrainType <> menuExactTrainType.Dictation) Then
                    .SetGapStyle(False, True, clsVP.menuGapCont.Empty, clsVP.menuGapStyle.Block, _
                            "", "")
                    mVP(veintCT).Compose(genuCT.Irrelevant, ptpComp, clsVP.menuGapWizard.DontUse, _
                                    intNTodoSent, vHalf.meintCont, blnHideText)

                    If veintCT = genuCT.AN And vblnFirstTime Then

                        ' Both halves' translation matrices are built here. FillInForTranslation
                        ' needs the answer's matrix and, when rating twins, the question's.
                        mHalfQU.mstrTransMx = mVP(genuCT.QU).VEntry.TransMatrix(mHalfQU.mstrVocMx, mHalfQU.mstrSentMx)
                        mHalfAN.mstrTransMx = mVP(genuCT.AN).VEntry.TransMatrix(mHalfAN.mstrVocMx, mHalfAN.mstrSentMx)
                        If mUnitOpt.meintTrainType = genuTT.Train And gOptionsOpt.mblnRateTwins Then
                            ' The index is built before FillInForTranslation because that call
                            ' receives mIndex and mstrIndexPathFile. This happens only in Train
                            ' mode with RateTwins on.
                            CreateIndex()
                            mVP(veintCT).FillInForTranslation(mHalfAN.mshoLang, mHalfAN.meintBlock, mHalfAN.mstrTransMx, mVF, gOptionsOpt, _
                                                        mAbfCur.mintVocID, mHalfQU.mshoLang, mIndex, mstrIndexPathFile, _
                                                        mVP(genuCT.QU).VEntry, mHalfQU.mstrTransMx)
                        Else
                            mVP(veintCT).FillInForTranslation(mHalfAN.mshoLang, mHalfAN.meintBlock, mHalfAN.mstrTransMx, mVF, gOptionsOpt, _
                                                        0, 0, Nothing, "", Nothing, "")
                        End If

                        ' From now on CallLayout draws non-scrollable, until mblnTransTask is
                        ' cleared elsewhere.
                        mblnTransTask = True
                    End If
                Else

                    'Last parm determines how text behaves after insertion of solution text: e.gl. Accordance becomes Accord
                    If veintCT = genuCT.QU Then
                        ' Question gaps show what the user has typed, while answer gaps show the
                        ' solution.
                        .SetGapStyle(True, True, clsVP.menuGapCont.Current, clsVP.menuGapStyle.Block, _
                                        "", "")
                    Else
                        .SetGapStyle(True, True, clsVP.menuGapCont.Solution, clsVP.menuGapStyle.Block, _
                                    "", "")
                    End If

                    Dim shoWiz As clsVP.menuGapWizard = clsVP.menuGapWizard.UseFillIns

                    ' The first question composition always creates fresh fill-ins. Later calls
                    ' reuse the existing ones, and a CT without fill-ins gets new ones created
                    ' first.
                    If veintCT = genuCT.QU And vblnFirstTime Then
                        shoWiz = clsVP.menuGapWizard.CreateFillIns

                    ElseIf mVP(veintCT).FillIns Is Nothing Then
                        'Not created when loading XML file
                        mVP(veintCT).CreateNewFillIns()
                        shoWiz = clsVP.menuGapWizard.CreateFillIns
                    End If

                    mVP(veintCT).Compose(veintCT, ptpComp, shoWiz, intNTodoSent, vHalf.meintCont, blnHideText)

                End If

            End With

            ' Runs after Compose, so the info count reflects the CT's current mPrePrin entries.
            EnableInfo(veintControls, veintCT)


            ControlVis()

            If veintCT = genuCT.QU And vblnFirstTime Then
                ' Clears the active and last fill-ins, so Tab navigation and recording start with
                ' no fill-in until one is chosen.
                mActiveFillIn = Nothing : mLastActiveFillIn = mActiveFillIn
            End If

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Draws the CT's content into the picText chosen by mshoPicOfCT, using that CT's layout
    ''' arguments and the current scale. Scrolling is allowed except for the translation CT and
    ''' during a translation task.
    ''' </summary>
    Private Sub CallLayout(ByVal veintCT As genuCT)

        Dim blnScrollable As Boolean

        blnScrollable = veintCT <> genuCT.TR And Not mblnTransTask
        mVP(veintCT).Layout(veintCT, picText(mshoPicOfCT(veintCT)), mVPLayoutArgs(veintCT), _
                            mCurVPLayoutScale, blnScrollable, gColors)

    End Sub

#End Region

End Class
