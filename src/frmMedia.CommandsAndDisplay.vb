' Records, trims and plays back audio for the media form, applies rich-text formatting to
' rtfInput, and shows the current medium of each type. A press on the record button runs
' StartRecording, which may build a noise gate and then a clsWavRecording that writes to a temp
' file. StopRecording stops it and passes that file through TrimAndNormalize. It then registers
' the result in mMedRef(genuMT.Aud) and may play it back before chaining into AudioQueueDone,
' which can advance the mark and re-arm timAutoRec for the next take. Mouse clicks on
' picOscillation store the cut selection as fractions of its width in mdblOscSelMin/mdblOscSelMax,
' and these drive AudioCmdEnable and the cut functions. Any change to the selection clears the
' cached cut results mstrLastFrame and mstrLastMiddle. DisplayMed sends each medium type to its
' own display routine.
Partial Friend Class frmMedia
    Inherits System.Windows.Forms.Form
#Region "Form Globals"
    ''' <summary>
    ''' Clears the audio queue and stops any video before a new recording starts; each player may be
    ''' absent, so each is checked for Nothing.
    ''' </summary>
    Private Sub StopPlayback()
        If mAudioQueue IsNot Nothing Then mAudioQueue.Clear(True)
        If mVideo IsNot Nothing Then mVideo.StopPlayback()
    End Sub
#End Region
#Region "Audio - Commands"
    ''' <summary>
    ''' Plays the file built by AudioFileRemoveMid and caches its path in mstrLastFrame, so repeated
    ''' clicks only queue it again until a selection change in picOscillation_MouseDown empties the
    ''' cache.
    ''' </summary>
    Private Sub cmdPlayNotSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlayNotSel.Click

        ' The queue is cleared only when a new cut file has to be built; a cached file is queued
        ' without clearing first.
        If String.IsNullOrEmpty(mstrLastFrame) Then
            If mAudioQueue IsNot Nothing Then mAudioQueue.Clear(True)
            mstrLastFrame = AudioFileRemoveMid("")
        End If
        ' An empty result means the cut could not be made, so the user gets an error and nothing
        ' is queued; with no queue, a good result is kept but not played.
        If String.IsNullOrEmpty(mstrLastFrame) Then
            MsgBoxWithProgramTitle(Ty("Schneiden fehlgeschlagen!§02280§"), MsgBoxStyle.OkOnly)
        ElseIf mAudioQueue IsNot Nothing Then
            mAudioQueue.AddFile(mstrLastFrame, True, 0, gOptionsOpt.mblnUseDirectXForWav, "", -1, -1)
        End If
    End Sub

    ''' <summary>
    ''' Works like cmdPlayNotSel_Click, but uses AudioFileRemoveFrame and caches the path in
    ''' mstrLastMiddle. That function returns an empty string when no selection exists or the audio
    ''' cannot be loaded.
    ''' </summary>
    Private Sub cmdPlaySel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlaySel.Click
        If String.IsNullOrEmpty(mstrLastMiddle) Then
            If mAudioQueue IsNot Nothing Then mAudioQueue.Clear(True)
            mstrLastMiddle = AudioFileRemoveFrame("")
        End If
        If String.IsNullOrEmpty(mstrLastMiddle) Then
            MsgBoxWithProgramTitle(Ty("Schneiden fehlgeschlagen!§02281§"), MsgBoxStyle.OkOnly)
        ElseIf mAudioQueue IsNot Nothing Then
            mAudioQueue.AddFile(mstrLastMiddle, True, 0, gOptionsOpt.mblnUseDirectXForWav, "", -1, -1)
        End If
    End Sub
    ''' <summary>
    ''' A press while a recording runs stops it as UserCancel. Otherwise it resets the loop flags
    ''' and starts a new take. With mintMediRecordEnd = 1, cmdRecord_MouseUp ends the take, so the
    ''' button works as hold-to-record.
    ''' </summary>
    Private Sub cmdRecord_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdRecord.MouseDown
        'Ton aufnehmen
        If mWavRecording IsNot Nothing Then
            If mWavRecording.Status = clsWavRecording.menuStatus.Recording Then
                'Aufnahme abbrechen oder beenden
                StopRecording(clsWavRecording.menuStopReason.UserCancel)
                Exit Sub
            End If
        End If
        ' mblnStopRecordLoop must be False for StopRecording and AudioQueueDone to keep the
        ' auto-record loop going, so each fresh press re-enables the loop.
        mblnStopRecordLoop = False
        mblnPlayBackOldDone = False
        StartRecording()
    End Sub
    ''' <summary>
    ''' Stops playback, clears the wave display, replaces any old recorder, locks the UI, builds an
    ''' optional noise gate, and then starts recording into the temp rec file. The old recorder is
    ''' stopped and disposed first, because the new one writes to the same path.
    ''' </summary>
    Private Sub StartRecording()
        Dim lobjNoiseGate As clsWavNoiseGate

        StopPlayback()

        ClearWavFile()
        If mWavRecording IsNot Nothing Then
            mWavRecording.StopRecording()
            mWavRecording.Dispose()
        End If
        '''''''''''''''''''''''''''''''''''''''''''''
        'UI-Kontrollen
        EnableRecordControls(True)
        '''''''''''''''''''''''''''''''''''''''''''''
        'Noise-Gate
        lobjNoiseGate = Nothing
        ' Mode 2 ends the take automatically through the noise gate. Mode 1 is handled in
        ' cmdRecord_MouseUp. A noise date at or below DtmMinValue means no noise sample exists
        ' yet, so one is recorded first.
        If gWinOpt.mintMediRecordEnd = 2 Then
            'Aufnahme beenden, sobald die Noise ("Stille") vorüber ist
            If gWinOpt.mdtmMediNoiseRecorded <= DtmMinValue() Then
                'Es fehlen Geräuschdaten => fragen
                clsWavRecording.RecordNoiseAndSaveToWinOpt(gUser, gWinOpt, gMusic, True, gInstallInfo)
            End If

            Dim lobjWavCutOpt = New clsWavCutOpt()
            lobjNoiseGate = New clsWavNoiseGate()
            ' The False arguments select the recording presets of GateHeight/GateCloseWidth, the
            ' same switch TrimAndNormalize gets as vblnIsExternalFile. The 44100 Hz, 16-bit format
            ' given to the gate matches the format passed to the recorder below.
            lobjWavCutOpt.SetPrefsNoiseGate(GateHeight(False), GateCloseWidth(False))
            lobjNoiseGate.GetFromOpt(lobjWavCutOpt, 44100, 16)
        End If
        '''''''''''''''''''''''''''''''''''''''''''''
        'WavRecording
        mWavRecording = New clsWavRecording(PathAndFile(gUser.TempPath, mstrFILE_MEDIATEMP_REC), lobjNoiseGate, 44100, 16, 1, clsWavRecording.menuTimerAction.FrmMedia_PicOscillationInvalidate, clsWavRecording.menuAutoStopAction.FrmMedia_StopRecording, clsWavRecording.menuOverflowAction.FrmMedia_StopRecording)
        ' A negative return means the recorder did not start, so the UI is unlocked again;
        ' mWavRecording still holds the failed object.
        If mWavRecording.StartRecordingInMedia(gWinOpt, -1, False) < 0 Then
            MsgBoxWithProgramTitle(Ty("Fehler{{error}} beim Starten der Aufnahme!§02282§"), MsgBoxStyle.OkOnly)
            EnableRecordControls(False)
        End If
        ' Only in the combined move-mark and auto-start mode is the stop-loop button raised above
        ' the other controls, so the user can break the loop.
        If gWinOpt.mblnMediMoveMarkAfterRecord And gWinOpt.mblnMediAutoStartRecording Then
            'sobald man in AudioQueueDone vom Vorwärtsmarkieren zurückkommt, muss man die Aufnahme
            ' wieder stoppen können
            cmdStopRecordLoop.Visible = True
            cmdStopRecordLoop.BringToFront()
        End If
        picOscillation.Invalidate()
    End Sub
    ''' <summary>
    ''' True highlights the record block and disables the commands that could change media,
    ''' selection or the form while recording; False re-enables them. StartRecording calls it with
    ''' True, and again with False if starting fails; StopRecording calls it with False.
    ''' </summary>
    Private Sub EnableRecordControls(ByVal vblnRecording As Boolean)
        mControlBlock.SetHighlight(clsControlBlock.menuType.Record, vblnRecording)
        cmdReplay.Enabled = Not vblnRecording
        cmdOptions.Enabled = Not vblnRecording
        cmdRestoreAud.Enabled = Not vblnRecording
        cmdSaveVF.Enabled = Not vblnRecording
        cmdOK.Enabled = Not vblnRecording
        mFilMed.Enabled = Not vblnRecording
        vsbNum.Enabled = Not vblnRecording
        picView_1.Enabled = Not vblnRecording
        picView_2.Enabled = Not vblnRecording
        EnableCmdMove(Not vblnRecording)
    End Sub
    ''' <summary>
    ''' Stops the recorder and unlocks the UI, then takes one of three branches. vblnIgnoreRecording
    ''' only shows the existing audio again. An overflow keeps nothing and, in auto-loop mode, arms
    ''' timAutoRec. A normal stop trims and normalizes the take, stores it as the audio medium, may
    ''' play it back, and then either advances the mark or offers a cut suggestion. Any exception
    ''' only clears the audio queue.
    ''' </summary>
    Friend Sub StopRecording(ByVal veintStopReason As clsWavRecording.menuStopReason, Optional ByVal vblnIgnoreRecording As Boolean = False)
        Try
            Dim lblnOverflow As Boolean
            Dim lstrNewTempPathFile As String
            Dim lblnShowTrimmedFile As Boolean

            'Aufnahme abbrechen oder beenden
            lblnOverflow = False
            If mWavRecording IsNot Nothing Then
                mWavRecording.StopRecording()
                ' Overflow is read after StopRecording so that it reflects the final state of the
                ' take.
                lblnOverflow = mWavRecording.Overflow
            End If
            '''''''''''''''''''''''''''''''''
            'UI
            EnableRecordControls(False)
            picOscillation.Invalidate()

            '''''''''''''''''''''''''''''''''
            If vblnIgnoreRecording Then
                DisplayMed(genuMT.Aud, False) 'zeigt die ursprüngliche Audio-Datei ohne Trim an
            Else
                If lblnOverflow Then
                    ' In the overflow case the take is not saved. The timer is armed only in
                    ' auto-loop mode, with the message interval mintSHOW_WAV_RECORDING_MSG_ms
                    ' instead of the 100 ms used in AudioQueueDone.
                    If gWinOpt.mblnMediMoveMarkAfterRecord And gWinOpt.mblnMediAutoStartRecording And Not mblnStopRecordLoop Then
                        ' Checking Enabled first keeps an already running timer from having its
                        ' interval reset.
                        If Not timAutoRec.Enabled Then
                            timAutoRec.Interval = mintSHOW_WAV_RECORDING_MSG_ms
                            timAutoRec.Enabled = True
                            'sobald man in AudioQueueDone vom Vorwärtsmarkieren zurückkommt, muss man die Aufnahme
                            ' wieder stoppen können
                            cmdStopRecordLoop.Visible = True
                            cmdStopRecordLoop.BringToFront()
                        End If
                    End If
                Else
                    ' Returns the same temp path when no processing applies, or a new temp file
                    ' that holds the processed audio.
                    lstrNewTempPathFile = TrimAndNormalize(PathAndFile(gUser.TempPath, mstrFILE_MEDIATEMP_REC), False)
                    mMedRef(genuMT.Aud).SetOptNewOrReplace(lstrNewTempPathFile, False)
                    ' Playback needs both the option and an existing queue.
                    lblnShowTrimmedFile = gWinOpt.mblnMediPlayBackRecording And mAudioQueue IsNot Nothing
                    ' Worked cases: with playback on, the audio is shown and played; with playback
                    ' off and move-mark off, it is only shown; with playback off and move-mark on,
                    ' the display is skipped because AudioQueueDone(True) moves the mark at once.
                    If lblnShowTrimmedFile Or Not gWinOpt.mblnMediMoveMarkAfterRecord Then
                        DisplayMed(genuMT.Aud, False)
                    End If
                    If lblnShowTrimmedFile Then
                        mAudioQueue.Clear(True)
                        ' A half-second pause is queued ahead of the new take.
                        mAudioQueue.AddPause(0.5F)
                        mAudioQueue.AddFile(lstrNewTempPathFile, True, gOptionsOpt.msngPlayAudioDelayBetween, gOptionsOpt.mblnUseDirectXForWav, "", -1, -1)
                    End If
                    If gWinOpt.mblnMediMoveMarkAfterRecord Then
                        If lblnShowTrimmedFile Then
                            ' The notification is queued after the file, so the mark moves only
                            ' once playback of the take has finished.
                            mAudioQueue.AddNotification(clsAudioQueueTask.menuNotify.FrmMedia_AudioQueueDone_MoveNext)
                        Else
                            AudioQueueDone(True)
                        End If
                    Else
                        ' Cut mode 1 offers a suggested cut afterwards, but only for non-publisher
                        ' recordings; cut mode 2 has already trimmed in TrimAndNormalize.
                        If Not BlnOfChk(chkRecordForPublisher) And gWinOpt.mintMediRecordCut = 1 Then
                            cmdSuggestCut_Click(Nothing, Nothing)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            'irgendetwas ging schief
            If mAudioQueue IsNot Nothing Then mAudioQueue.Clear(True)
        End Try
    End Sub
    ''' <summary>
    ''' The publisher checkbox forces trimming without normalizing; otherwise the window options
    ''' decide each step. If neither step applies, or GetWavFile returns Nothing, the input path is
    ''' returned unchanged. Otherwise the file is trimmed first, so normalizing works on the trimmed
    ''' audio, and the result is saved to a fresh NextWavTempPathFile path; the input file is not
    ''' written.
    ''' </summary>
    Friend Function TrimAndNormalize(ByVal vstrPF As String, ByVal vblnIsExternalFile As Boolean) As String
        Dim lstrWorkingPathFile As String
        Dim lblnPerformTrimming As Boolean
        Dim lblnPerformNormalizing As Boolean
        Dim lobjWavCutOpt As clsWavCutOpt
        Dim lobjWavConvertOpt As clsWavConvertOpt
        Dim lobjWavFile As clsWavFile

        lstrWorkingPathFile = vstrPF

        If BlnOfChk(chkRecordForPublisher) Then
            lblnPerformTrimming = True
            lblnPerformNormalizing = False
        Else
            lblnPerformTrimming = (gWinOpt.mintMediRecordCut = 2)
            lblnPerformNormalizing = (gWinOpt.mintMediRecordNormalize = 1)
        End If
        If lblnPerformTrimming Or lblnPerformNormalizing Then
            lobjWavFile = GetWavFile(lstrWorkingPathFile)
            If lobjWavFile Is Nothing Then Return lstrWorkingPathFile

            lobjWavCutOpt = New clsWavCutOpt()
            lobjWavConvertOpt = New clsWavConvertOpt()
            If lblnPerformTrimming Then
                Dim lobjNoiseGate As New clsWavNoiseGate()

                ' vblnIsExternalFile chooses which preset of gate height and close width applies.
                lobjWavCutOpt.SetPrefsNoiseGate(GateHeight(vblnIsExternalFile), GateCloseWidth(vblnIsExternalFile))
                ' Unlike StartRecording, which passes fixed 44100/16 values, this gate takes its
                ' format from the loaded file.
                lobjNoiseGate.GetFromOpt(lobjWavCutOpt, lobjWavFile)
                lobjWavFile.Trim(lobjNoiseGate, True)
            End If
            If lblnPerformNormalizing Then
                lobjWavConvertOpt.SetPrefsNormalizer()
                lobjWavFile.Normalize(lobjWavConvertOpt, 0)
            End If

            lstrWorkingPathFile = NextWavTempPathFile()
            lobjWavFile.Save(lstrWorkingPathFile, Nothing, False)
            ' The wave object is disposed only after Save has written the new file.
            lobjWavFile.Dispose(True)
        End If

        TrimAndNormalize = lstrWorkingPathFile
    End Function
    ''' <summary>
    ''' Called directly from StopRecording, or later through the queue notification. While the loop
    ''' has not been stopped, it optionally moves the mark to the next (or first) entry. In
    ''' auto-start mode it then arms timAutoRec at 100 ms. The Enabled check stops a running timer
    ''' from being re-armed.
    ''' </summary>
    Friend Sub AudioQueueDone(ByVal vblnMoveToNext As Boolean)
        If Not mblnStopRecordLoop Then
            If vblnMoveToNext Then cmdMarkNext_Click(Nothing, Nothing)  'zum nächsten, bzw. ersten, weiter
            If gWinOpt.mblnMediAutoStartRecording Then
                If Not timAutoRec.Enabled Then
                    timAutoRec.Interval = 100
                    timAutoRec.Enabled = True
                    'sobald man in AudioQueueDone vom Vorwärtsmarkieren zurückkommt, muss man die Aufnahme
                    ' wieder stoppen können
                    cmdStopRecordLoop.Visible = True
                    cmdStopRecordLoop.BringToFront()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' In mode 1, releasing the button ends the take. StopRecording copes with mWavRecording being
    ''' Nothing.
    ''' </summary>
    Private Sub cmdRecord_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdRecord.MouseUp
        If gWinOpt.mintMediRecordEnd = 1 Then
            'Aufnahme beenden, sobald die Maus losgelassen wird
            StopRecording(clsWavRecording.menuStopReason.UserCancel)
        End If
    End Sub
#End Region
#Region "Text - Commands"
    ''' <summary>
    ''' Copies the dialog colour to the swatch and to the selected text, then marks the input as
    ''' changed; any exception is ignored.
    ''' </summary>
    Private Sub lblColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblColor.Click
        Try
            gfrmFrame.dlgColor.ShowDialog()
            lblColor.BackColor = gfrmFrame.dlgColor.Color
            clsMonoProblem.RTF_SelectionColor_set(rtfInput, gfrmFrame.dlgColor.Color)
            SetFocusToRtfInput(True)
            RtfInputChanged()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Maps index 0, 1 and 2 to the left, centre and right buttons, so cmdAlign_Click can walk
    ''' mblnAlign alongside them. Any other index calls UnexpectedCase and returns Nothing.
    ''' </summary>
    Friend Function CmdAlign(ByVal vintIndex As Integer) As Button
        Select Case vintIndex
            Case 0 : Return cmdAlignLeft
            Case 1 : Return cmdAlignCenter
            Case 2 : Return cmdAlignRight
            Case Else
                UnexpectedCase("")
                Return Nothing
        End Select
    End Function
    Friend Sub cmdAlign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAlignLeft.Click, cmdAlignCenter.Click, cmdAlignRight.Click
        Dim lintIndex As Integer

        ' Only the sender's flag is set and its button highlighted; the other two are reset to the
        ' normal control colour.
        For lintIndex = 0 To UBound(mblnAlign)
            If sender Is CmdAlign(lintIndex) Then
                mblnAlign(lintIndex) = True
                CmdAlign(lintIndex).BackColor = gColors.ColCmd(clsColors.menuType.SystemHighlight)
            Else
                mblnAlign(lintIndex) = False
                CmdAlign(lintIndex).BackColor = gColors.ColCmd(clsColors.menuType.SystemControl)
            End If
        Next lintIndex

        If sender Is cmdAlignLeft Then
            rtfInput.SelectionAlignment = HorizontalAlignment.Left
        ElseIf sender Is cmdAlignRight Then
            rtfInput.SelectionAlignment = HorizontalAlignment.Right
        ElseIf sender Is cmdAlignCenter Then
            rtfInput.SelectionAlignment = HorizontalAlignment.Center
        End If
        SetFocusToRtfInput(True)
        RtfInputChanged()
    End Sub
    ''' <summary>
    ''' The flag's state after SetRTFCmd decides whether Bold is OR-ed into the selection's style or
    ''' masked out, and other style bits are kept. For example, Italic becomes Italic Or Bold when
    ''' the flag is on, and (Italic Or Bold) And Not Bold gives Italic again when it is off.
    ''' </summary>
    Friend Sub cmdBold_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBold.Click
        SetRTFCmd(Not mblnBold, cmdBold, mblnBold)
        If mblnBold Then
            rtfInput.SelectionFont = NewSecureFont(rtfInput.SelectionFont, rtfInput.SelectionFont.Style Or FontStyle.Bold)
        Else
            rtfInput.SelectionFont = NewSecureFont(rtfInput.SelectionFont, rtfInput.SelectionFont.Style And Not FontStyle.Bold)
        End If
        SetFocusToRtfInput(True)
        RtfInputChanged()
    End Sub
    ''' <summary>
    ''' Bullets are set through clsMonoProblem instead of directly on the control, just as colour is
    ''' in lblColor_Click.
    ''' </summary>
    Friend Sub cmdBullet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBullet.Click
        SetRTFCmd(Not mblnBullet, cmdBullet, mblnBullet)
        clsMonoProblem.RTF_SelectionBullet_set(rtfInput, mblnBullet)
        SetFocusToRtfInput(True)
        RtfInputChanged()
    End Sub
    ''' <summary>
    ''' Same pattern as cmdBold_Click, but for the Italic bit.
    ''' </summary>
    Friend Sub cmdItalic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdItalic.Click
        SetRTFCmd(Not mblnItalic, cmdItalic, mblnItalic)
        If mblnItalic Then
            rtfInput.SelectionFont = NewSecureFont(rtfInput.SelectionFont, rtfInput.SelectionFont.Style Or FontStyle.Italic)
        Else
            rtfInput.SelectionFont = NewSecureFont(rtfInput.SelectionFont, rtfInput.SelectionFont.Style And Not FontStyle.Italic)
        End If
        SetFocusToRtfInput(True)
        RtfInputChanged()
    End Sub
    ''' <summary>
    ''' When the stored audio path has no file part, the wave display is cleared; otherwise the
    ''' whole file is queued again from the start. AudioCmdEnable then refreshes the buttons either
    ''' way. Exceptions are ignored.
    ''' </summary>
    Private Sub cmdReplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReplay.Click
        Try
            Dim lstrPathFile As String

            lstrPathFile = mMedRef(genuMT.Aud).DisplayPathFile
            If FileOf(lstrPathFile) = "" Then
                'no file => clear
                ClearWavFile()
            ElseIf mAudioQueue IsNot Nothing Then
                mAudioQueue.Clear(True)
                mAudioQueue.AddFile(lstrPathFile, True, 0, gOptionsOpt.mblnUseDirectXForWav, "", -1, -1)
            End If
            AudioCmdEnable()
        Catch ex As Exception
            'nichts so schlimmes
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as cmdBold_Click, but for the Strikeout bit.
    ''' </summary>
    Friend Sub cmdStrikethru_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStrikethru.Click
        SetRTFCmd(Not mblnStrikeOut, cmdStrikethru, mblnStrikeOut)
        If mblnStrikeOut Then
            rtfInput.SelectionFont = NewSecureFont(rtfInput.SelectionFont, rtfInput.SelectionFont.Style Or FontStyle.Strikeout)
        Else
            rtfInput.SelectionFont = NewSecureFont(rtfInput.SelectionFont, rtfInput.SelectionFont.Style And Not FontStyle.Strikeout)
        End If
        SetFocusToRtfInput(True)
        RtfInputChanged()
    End Sub
    ''' <summary>
    ''' Same pattern as cmdBold_Click, but for the Underline bit.
    ''' </summary>
    Friend Sub cmdUnderline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUnderline.Click
        SetRTFCmd(Not mblnUnderline, cmdUnderline, mblnUnderline)
        If mblnUnderline Then
            rtfInput.SelectionFont = NewSecureFont(rtfInput.SelectionFont, rtfInput.SelectionFont.Style Or FontStyle.Underline)
        Else
            rtfInput.SelectionFont = NewSecureFont(rtfInput.SelectionFont, rtfInput.SelectionFont.Style And Not FontStyle.Underline)
        End If
        SetFocusToRtfInput(True)
        RtfInputChanged()
    End Sub
    ''' <summary>
    ''' The left button sets the start marker and the right button the end marker, each as a
    ''' fraction of the control's width. When the other marker is still unset, it is placed one
    ''' pixel away so a valid selection exists at once. For example, at width 400 a left click at x
    ''' = 100 gives Min 0.25 and Max 101/400 = 0.2525. Each change clears the cached cut files.
    ''' </summary>
    Private Sub picOscillation_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picOscillation.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left And mWavFile IsNot Nothing Then
            'set start marker
            If Not mblnWAVLegible Then
                MsgBoxWithProgramTitle(Ty("Audio-Dateien dieses Typs können leider nicht geschnitten werden!§02283§"), MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            mdblOscSelMin = (e.X) / picOscillation.ClientRectangle.Width
            If mdblOscSelMax = mdblNO_SELECTION Then mdblOscSelMax = (e.X + 1) / picOscillation.ClientRectangle.Width
            mstrLastFrame = ""
            mstrLastMiddle = ""
            AudioCmdEnable()
            picOscillation.Invalidate()
        End If
        If e.Button = Windows.Forms.MouseButtons.Right And mWavFile IsNot Nothing Then
            'set end marker
            If Not mblnWAVLegible Then
                MsgBoxWithProgramTitle(Ty("Sounddateien dieses Typs können leider nicht geschnitten werden!§02284§"), MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            If mdblOscSelMin = mdblNO_SELECTION Then mdblOscSelMin = (e.X) / picOscillation.ClientRectangle.Width
            mdblOscSelMax = (e.X + 1) / picOscillation.ClientRectangle.Width
            mstrLastFrame = ""
            mstrLastMiddle = ""
            AudioCmdEnable()
            picOscillation.Invalidate()
        End If
    End Sub
    Private Sub picOscillation_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picOscillation.MouseMove
        ' While a button is held, each move replays MouseDown at the new X, so the marker follows
        ' the drag.
        If e.Button = Windows.Forms.MouseButtons.Left Or e.Button = Windows.Forms.MouseButtons.Right Then
            'mouse dragged - follow
            picOscillation_MouseDown(picOscillation, New System.Windows.Forms.MouseEventArgs(e.Button, 0, e.X, e.Y, 0))
        End If
    End Sub
    ''' <summary>
    ''' Dragging one marker past the other can leave Min above Max, so the two are swapped on
    ''' release.
    ''' </summary>
    Private Sub picOscillation_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picOscillation.MouseUp
        If mdblOscSelMin > mdblOscSelMax Then SwapDbl(mdblOscSelMin, mdblOscSelMax)
    End Sub
    ''' <summary>
    ''' Does nothing until initialization is done, and switches back to the first tab while a
    ''' recording runs. The Pho type hides the file list and the pattern box. The other types
    ''' reapply pattern index 2 and restore their remembered import path, with mblnChangingFilMed
    ''' raised only while that path is assigned.
    ''' </summary>
    Private Sub tabMedia_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabMedia.SelectedIndexChanged
        If mblnInitializeDone = False Then Exit Sub
        If RecordingInProgress() Then
            tabMedia.SelectedTab = tabMedia.TabPages(0)
        End If
        meintCurMT = CType(tabMedia.SelectedIndex, genuMT)
        'pattern and explore dir
        Dim lblnVisible As Boolean = (meintCurMT = genuMT.Pho)
        mFilMed.Visible = Not lblnVisible
        cboPattern.Visible = Not lblnVisible
        If meintCurMT <> genuMT.Pho Then
            If cboPattern.SelectedIndex = 2 Then cboPattern_SelectedIndexChanged(cboPattern, New System.EventArgs)
            If mstrImportPath(CInt(meintCurMT)) <> "" Then
                mblnChangingFilMed = True
                mFilMed.Path = mstrImportPath(CInt(meintCurMT))
                mblnChangingFilMed = False
            End If
        End If
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub
    ''' <summary>
    ''' Enter validates the size box and applies the size to the selection; if that throws, 12 is
    ''' used instead. Setting Handled stops the key from being processed further.
    ''' </summary>
    Private Sub txtSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSize.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            mTxtSize.Validating(txtSize, New System.ComponentModel.CancelEventArgs)
            Try
                rtfInput.SelectionFont = NewSecureFont(rtfInput.SelectionFont.Name, mTxtSize.ToSng, rtfInput.SelectionFont.Style)
                SetFocusToRtfInput(True)
            Catch ex As Exception
                rtfInput.SelectionFont = NewSecureFont(rtfInput.SelectionFont.Name, 12, rtfInput.SelectionFont.Style)
                SetFocusToRtfInput(True)
            End Try
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Applies the size while typing, but only when the value is within the box's min/max; errors
    ''' from partial entries are ignored.
    ''' </summary>
    Private Sub txtSize_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSize.KeyUp
        Try
            If mTxtSize.ToSng >= mTxtSize.msngMinValue And mTxtSize.ToSng <= mTxtSize.msngMaxValue Then
                rtfInput.SelectionFont = NewSecureFont(rtfInput.SelectionFont.Name, mTxtSize.ToSng, rtfInput.SelectionFont.Style)
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
    ''' <summary>
    ''' A Pho entry holds IPA text instead of a file path, so it skips the file check and only an
    ''' empty string counts as missing. For the other types, an empty or nonexistent path resets
    ''' that type's view instead of loading it.
    ''' </summary>
    Friend Sub DisplayMed(ByVal veintMedType As genuMT, ByVal vblnPlayIt As Boolean)
        Dim lstrPathFile As String
        Dim lblnNulled As Boolean
        Dim lblnFileNotFound As Boolean

        lstrPathFile = mMedRef(veintMedType).DisplayPathFile()
        lblnNulled = String.IsNullOrEmpty(lstrPathFile)
        lblnFileNotFound = (veintMedType <> genuMT.Pho AndAlso Not FileExists(lstrPathFile))
        If lblnNulled Or lblnFileNotFound Then
            Select Case veintMedType
                Case genuMT.Aud
                    ClearWavFile()
                    AudioCmdEnable()
                Case genuMT.Pic : picDisplay.Visible = False
                Case genuMT.Vid : picVideo.Invalidate()
                Case genuMT.Txt
                    ' The text view is reset to empty, with the font and colour of style 0 and
                    ' bullets off.
                    clsMonoProblem.RTF_Rtf_set(rtfInput, "")
                    rtfInput.SelectionFont = mVF.Stys.StyToFontForControl(0, 0, True, 0)
                    clsMonoProblem.RTF_SelectionColor_set(rtfInput, mVF.Stys.mSty(0)(gColors))
                    clsMonoProblem.RTF_SelectionBullet_set(rtfInput, False)
                Case genuMT.Pho : DisplayMedPho("", False)
            End Select
            Exit Sub
        End If
        Select Case veintMedType
            Case genuMT.Aud : DisplayMedAud(lstrPathFile, vblnPlayIt)
            Case genuMT.Pic : DisplayMedPic(lstrPathFile, vblnPlayIt)
            Case genuMT.Vid : DisplayMedVid(lstrPathFile, vblnPlayIt)
            Case genuMT.Txt : DisplayMedTxt(lstrPathFile, vblnPlayIt)
            Case genuMT.Pho : DisplayMedPho(lstrPathFile, vblnPlayIt)
        End Select
    End Sub
    ''' <summary>
    ''' Queues the file for playback only when playing was asked for and the sound-from-list option
    ''' is on. It always loads the file into mWavFile for the oscillation view. mblnWAVLegible comes
    ''' from whether the header loaded, and it gates cutting. On error the queue is cleared and the
    ''' error is reported.
    ''' </summary>
    Private Sub DisplayMedAud(ByVal vstrPathFile As String, ByVal vblnPlayIt As Boolean)
        Try
            If vblnPlayIt And gWinOpt.mblnMediSoundFromFil Then
                If mAudioQueue IsNot Nothing Then
                    'make the user hear the MP3 or WAV file
                    mAudioQueue.Clear(True)
                    mAudioQueue.AddFile(vstrPathFile, True, 0, gOptionsOpt.mblnUseDirectXForWav, "", -1, -1)
                End If
            End If
            ClearWavFile()
            mWavFile = New clsWavFile(vstrPathFile, False, True)
            mblnWAVLegible = mWavFile.mblnHeaderLoaded
            picOscillation.Invalidate()
            AudioCmdEnable()
        Catch ex As Exception
            If mAudioQueue IsNot Nothing Then mAudioQueue.Clear(True)
            ErrorMsg(genuErrorLevel.Medium, ex, vstrPathFile, Ty("Fehler{{error}} beim Abspielen der Audio-Datei§02285§"))
        End Try
    End Sub
    ''' <summary>
    ''' The file image is copied into a new Bitmap, so the Using block can release the file lock
    ''' that Image.FromFile holds. The old image is disposed only after the new one is set. The
    ''' image is scaled by the smaller of the two panel ratios, which keeps its aspect: it shrinks
    ''' when larger than the panel and stretches when mblnPlayPicStretch is set.
    ''' </summary>
    Private Sub DisplayMedPic(ByVal vstrPathFile As String, ByVal vblnPlayIt As Boolean)
        Dim lobjImg As System.Drawing.Image
        Dim lngImgWidth As Integer
        Dim lngImgHeight As Integer
        Dim sngWidthRatio As Single
        Dim sngHeightRatio As Single

        Try
            Using lobjFileImg As System.Drawing.Image = Image.FromFile(vstrPathFile)
                lobjImg = New System.Drawing.Bitmap(lobjFileImg)
            End Using
            lngImgWidth = lobjImg.Width
            lngImgHeight = lobjImg.Height
            With picDisplay
                .Visible = False
                Dim lobjOldImg As System.Drawing.Image = .Image
                .Image = lobjImg
                If lobjOldImg IsNot Nothing Then lobjOldImg.Dispose()
                .SizeMode = PictureBoxSizeMode.StretchImage
            End With

            sngWidthRatio = pnlPic.Width / lngImgWidth
            sngHeightRatio = pnlPic.Height / lngImgHeight
            picDisplay.Width = lngImgWidth
            picDisplay.Height = lngImgHeight
            ' For example, a 400x300 panel and an 800x400 image give ratios 0.5 and 0.75, so the
            ' image becomes 400x200; a 200x100 image with no stretch gives ratios 2 and 3 and
            ' stays 200x100.
            If sngWidthRatio < sngHeightRatio Then
                If sngWidthRatio < 1 Or gOptionsOpt.mblnPlayPicStretch Then
                    picDisplay.Width = pnlPic.Width
                    picDisplay.Height = CInt(lngImgHeight * sngWidthRatio)
                End If
            Else
                If sngHeightRatio < 1 Or gOptionsOpt.mblnPlayPicStretch Then
                    picDisplay.Width = CInt(lngImgWidth * sngHeightRatio)
                    picDisplay.Height = pnlPic.Height
                End If
            End If
            With picDisplay
                ' Centres the image in the panel, offset by Pix(0); for the 400x200 case, Top
                ' becomes Pix(0) + 50.
                .Left = Pix(0) + (pnlPic.Width - picDisplay.Width) \ 2
                .Top = Pix(0) + (pnlPic.Height - picDisplay.Height) \ 2
                .Visible = True
            End With
        Catch ex As Exception
            'so what?
        End Try
    End Sub
    ''' <summary>
    ''' Video is only shown when playing is asked for: the view is invalidated, any current playback
    ''' is stopped, and the file is played in picVideo. On error, playback is stopped.
    ''' </summary>
    Private Sub DisplayMedVid(ByVal vstrPathFile As String, ByVal vblnPlayIt As Boolean)
        Try
            If vblnPlayIt Then
                'play it!
                picVideo.Invalidate()
                If mVideo IsNot Nothing Then
                    mVideo.StopPlayback()
                    mVideo.PlayFile(vstrPathFile, picVideo, False, Nothing)
                End If
            End If
        Catch ex As Exception
            'fehler beim Abspielen
            If mVideo Is Nothing Then
            Else
                mVideo.StopPlayback()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' A .txt file is loaded into a cleared, left-aligned box after the style combo is reset to its
    ''' first entry and applied, so the plain text takes that style. A .rtf file is loaded with its
    ''' own formatting. Other suffixes leave the box untouched.
    ''' </summary>
    Private Sub DisplayMedTxt(ByVal vstrPathFile As String, ByVal vblnPlayIt As Boolean)
        Try
            Dim strExt As String = ""

            strExt = SuffixOfFile(vstrPathFile, False)
            If FileHasSuffix(vstrPathFile, ".txt") Then
                clsMonoProblem.RTF_Rtf_set(rtfInput, "")
                rtfInput.SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Left
                If cboStyle.Items.Count > 0 Then SetCbo(cboStyle, 0)
                cboStyle_SelectedIndexChanged(cboStyle, New System.EventArgs)
                rtfInput.LoadFile(vstrPathFile, RichTextBoxStreamType.PlainText)
            ElseIf FileHasSuffix(vstrPathFile, ".rtf") Then
                rtfInput.LoadFile(vstrPathFile, RichTextBoxStreamType.RichText)
            End If
            'bei nicht-bekannter Endung nicht laden
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The IPA string holds one or two parts split by "//". When a second language is set, the
    ''' second part goes to txtPho(1) and the first to txtPho(0). For example, "abc//def" gives
    ''' lintPos 4, Mid from 6 gives "def" and Left 3 gives "abc". Without a separator, lintPos
    ''' becomes Len + 1, so Mid yields "" and Left keeps the whole string. An empty string clears
    ''' both boxes.
    ''' </summary>
    Private Sub DisplayMedPho(ByVal vstrPathFile As String, ByVal vblnPlayIt As Boolean)
        Dim lintPos As Integer

        Try
            If String.IsNullOrEmpty(vstrPathFile) Then
                txtPho(0).Text = ""
                txtPho(1).Text = ""
            End If

            'alles verschieben
            MoveTxtPho()

            ' With no second language, txtPho(1) is hidden and the whole string goes to txtPho(0).
            If meintRtfPhoIPALang(1) <> clsIPA.menuLang.None Then
                txtPho(1).Visible = True
                If Not String.IsNullOrEmpty(vstrPathFile) Then
                    lintPos = InStr(vstrPathFile, "//")
                    If lintPos = 0 Then lintPos = Len(vstrPathFile) + 1
                    txtPho(1).Text = clsIPA.CaptionOfIPA(Mid(vstrPathFile, lintPos + "//".Length))
                    txtPho_Click(txtPho(1), New System.EventArgs)
                    txtPho(0).Text = clsIPA.CaptionOfIPA(Strings.Left(vstrPathFile, lintPos - 1))
                    txtPho_Click(txtPho(0), New System.EventArgs)
                End If
            Else
                txtPho(1).Visible = False
                If Not String.IsNullOrEmpty(vstrPathFile) Then
                    txtPho(0).Text = clsIPA.CaptionOfIPA(vstrPathFile)
                    txtPho_Click(txtPho(0), New System.EventArgs)
                End If
            End If
            mshoLastRTFPho = 0
        Catch ex As Exception

        End Try
    End Sub


#Region "        Audio        "
    ''' <summary>
    ''' Replay only needs a stored audio path. The cut, play and normalize commands also need a
    ''' readable header and both markers set.
    ''' </summary>
    Private Sub AudioCmdEnable()
        cmdReplay.Enabled = (mMedRef(genuMT.Aud).DisplayPathFile <> "")

        Dim lblnValidSelection As Boolean = ((mblnWAVLegible) And (mdblOscSelMin <> mdblNO_SELECTION) And (mdblOscSelMax <> mdblNO_SELECTION))
        cmdPlaySel.Enabled = lblnValidSelection
        cmdPlayNotSel.Enabled = lblnValidSelection
        cmdCutNotSel.Enabled = lblnValidSelection
        cmdCutSel.Enabled = lblnValidSelection
        cmdSuggestCut.Enabled = lblnValidSelection
        cmdNormalize.Enabled = lblnValidSelection
    End Sub
    ''' <summary>
    ''' Orders the two markers, loads the current audio, and removes LeftSel × Duration from the
    ''' start and (1 − RightSel) × Duration from the end. For example, Duration 10 with a 0.2–0.7
    ''' selection removes 2 and 3, leaving the middle 5. The result goes to the given path, or to
    ''' _MediaTemp_Mid.wav in the temp folder. With no selection or an unreadable file, it returns
    ''' "".
    ''' </summary>
    Private Function AudioFileRemoveFrame(Optional ByVal vstrDestPathFile As String = "") As String
        Dim lobjWavFile As clsWavFile
        Dim lsngLeftSel As Single, lsngRightSel As Single, lsngSelDuration As Single

        If mdblOscSelMin = mdblNO_SELECTION Or mdblOscSelMax = mdblNO_SELECTION Then
            MsgBoxWithProgramTitle(Ty("Bitte markieren Sie zunächst einen Ausschnitt, indem Sie mit der linken und der rechten Maustaste auf die Grafik klicken!§02286§"), MsgBoxStyle.OkOnly)
            Return ""
        End If

        If mdblOscSelMin < mdblOscSelMax Then
            lsngLeftSel = CSng(mdblOscSelMin)
            lsngRightSel = CSng(mdblOscSelMax)
        Else
            lsngLeftSel = CSng(mdblOscSelMax)
            lsngRightSel = CSng(mdblOscSelMin)
        End If
        lsngSelDuration = lsngRightSel - lsngLeftSel
        MousePointerHourglass()

        Dim lstr_Audio_PathFile As String = mMedRef(genuMT.Aud).DisplayPathFile
        If String.IsNullOrEmpty(vstrDestPathFile) Then
            vstrDestPathFile = PathAndFile(gUser.TempPath, "_MediaTemp_Mid.wav")
        End If
        ' Any existing file at the destination is deleted before the new one is saved.
        If FileExists(vstrDestPathFile) Then SecureKill(vstrDestPathFile)
        lobjWavFile = GetWavFile(lstr_Audio_PathFile)
        ' The hourglass is reset on this early return, just as after a successful save.
        If lobjWavFile Is Nothing Then
            MousePointerDefault()
            Return ""
        End If
        lobjWavFile.RemoveFrame(lsngLeftSel * lobjWavFile.Duration, (1 - lsngRightSel) * lobjWavFile.Duration)
        lobjWavFile.Save(vstrDestPathFile, Nothing, False)
        lobjWavFile.Dispose(True)
        MousePointerDefault()
        Return vstrDestPathFile
    End Function

#End Region
End Class
