Partial Friend Class uctConnect
	Inherits System.Windows.Forms.UserControl
	Implements IMediaForm ' Needed for HAPI
#Region " Own Properties "
#End Region ' Own Properties

#Region " Set Options "
	''' <summary>
	''' Setzt die Option zur Entwurfszeit, oder wird aufgerufen, wenn in Frmmain die Optionen geändert wurden.
	''' </summary>
	''' <remarks></remarks>
	Private Sub OptionsSet()

		' Pans with panels
		Me.BringControlToFront(Me.pnlControls, False)

		' buttons' size and positions
		Me.mVPLayoutScale.CalcExpCon(Me.mVF, modMain.gOptionsOpt)
		' Layouts: Scale depends on chosen pic
		Me.mVPLayoutArgs(1).SetAlignmentCon(modMain.gOptionsOpt, Me.mVF.Stys(clsStys.menuParaFactType.Connect))
		' Both layout entries get the connect style, because picText_Paint picks one by the CT
		' of the half.
		Me.mVPLayoutArgs(2).SetAlignmentCon(modMain.gOptionsOpt, Me.mVF.Stys(clsStys.menuParaFactType.Connect))

		' InitializeVP runs after the layout arguments are set.
		Me.InitializeVP()

		If mGame IsNot Nothing Then mGame.SetOptions(gOptionsOpt)

		' (Re-)adjust size and background
		Me.mVF.ShowChapter(Me.mAct, 0, Me.mUnitOpt, gOptionsOpt, gUser)

		' Display Infobox Text in correct language
		Me.MakeLblInfoCapts(False)

		' Shortcut infos
		Me.mControlBlock.SetShortcutKeyDisplay(gOptionsOpt)

		Me.ControlVis()
	End Sub
#End Region ' Set Options

#Region " Show Statistics "

	''' <summary>
	''' Trägt die angefangene aber nicht beendete Abfrage in den Statistikbaum ein
	''' </summary>
	''' <remarks></remarks>
	Private Sub TimeAdd()

		Dim sngMaxTotTri As Double = Me.mintThisConQu
		' With no question halves on screen there is nothing to charge, and returning here
		' also keeps the division below from dividing by zero.
		If sngMaxTotTri = 0.0F Then Exit Sub
		Dim sngThisConTime As Double = Me.mStopWatchQ.SWTime

		' Time change
		sngThisConTime = MinMaxDbl(sngThisConTime, 0, 60 * sngMaxTotTri)

		' Time Vok
		For i As Integer = 1 To Me.mintThisConQu
			' Each question half on screen gets an equal share of the clamped time, scaled by
			' 100 and rounded by CInt. For example, 4 halves and a time of 30 add CInt(30 / 4
			' * 100) = 750 to each.
			Me.mAbfs.mAbf(Me.mHalfQU(i).mintAbfNum).mintTime += CInt(sngThisConTime / sngMaxTotTri * 100)
		Next


		' Time Abf
		Dim sngThisTotTime As Double = Me.mStopWatchQA.SWTime

		' Time change
		sngThisTotTime = MinMaxDbl(sngThisTotTime, 0, 60 * sngMaxTotTri)

		' The total time is clamped by the same limit and added once to the unit, scaled by
		' 100.
		Me.mUnitOpt.mintTimeSum += CInt(sngThisTotTime * 100)

	End Sub
#End Region ' Show Statistics


#Region " Recording "

	''' <summary>
	''' Starts a new recording or stops recording
	''' </summary>
	Private Sub cmdRecord_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdRecordSmall.MouseDown, cmdRecordLarge.MouseDown

		' Exit if in main process of learning
		If Me.mblnGameRunning Then Exit Sub


		' A second press while recording acts as stop.
		If Me.mWavRecording IsNot Nothing AndAlso Me.mWavRecording.Status = clsWavRecording.menuStatus.Recording Then
			Me.StopRecording(clsWavRecording.menuStopReason.UserCancel)
			Exit Sub
		End If

		' Preparations for noise
		If gOptionsOpt.mdtmNoiseRecorded <= DtmMinValue Then
			clsWavRecording.RecordNoiseAndSaveToOptions(gUser, gOptionsOpt, gMusic, True, gInstallInfo)
		End If

		' Order pronounciation for Hapi
		Dim oHapiNet As clsHAPINet = Nothing

		If gHAPI.IsInitialized And Me.mUnitOpt.mblnHapiUse Then
			' Declare object for result
			Dim oHalfs() As clsHalf = Nothing
			Dim intThisCon As Integer

			' Determine 'ConID' in which audio is being recorded
			Select Case Me.mUnitOpt.meintTrainType
				' View supplies no halves, so oHapiNet stays Nothing and a plain replay
				' recording is started.
				Case genuTT.View

				Case genuTT.MChoice
					oHalfs = mHalfAN
					intThisCon = mintThisConAn

				Case genuTT.Connect
					' Zero means no left half is chosen yet, so the words expected are the
					' left halves. Otherwise the answers are expected.
					If Me.mintLinkFrom = 0 Then
						oHalfs = mHalfQU
						intThisCon = mintThisConQu
					Else
						oHalfs = mHalfAN
						intThisCon = mintThisConAn
					End If

				Case Else ' Not possible in this form
					UnexpectedCase()
					' No Hapi Expected...
			End Select

			' Fill object
			If oHalfs IsNot Nothing Then

				' The language of the first half is used for the whole net. This also requires
				' oHalfs to have an element at index 1.
				oHapiNet = New clsHAPINet(True, oHalfs(1).mshoLang)

				Dim astrVMedsSignatures() As String ' Independing of the portion, some of the following vocs are always expected to be pronounced

				For iPic As Integer = 1 To intThisCon
					' The signature sum is a NUL-separated list. Empty pieces, such as those
					' from a trailing separator, are skipped below.
					astrVMedsSignatures = Split(oHalfs(iPic).mstrVMedsSignatureSum, vbNullChar)
					For Each strVMedsSignature As String In astrVMedsSignatures
						If String.IsNullOrEmpty(strVMedsSignature) Then Continue For

						' Pronounciation required for this pic? We do need to know the pron to verify that
						Dim oVMedsSignature As New clsVMedsSignature(strVMedsSignature)

						' Find Media, and if existing, add its Phon Ids
						Dim oVMeds As clsVMeds = oHalfs(iPic).mVP.VEntry.VMedsOfSignature(oVMedsSignature)

						If oVMeds IsNot Nothing Then
							If oVMeds.HasPho Then
								oHapiNet.Add(CType(oVMeds.mType(4).mElem(0), clsVPhon), oHalfs(iPic))
							End If
						End If

					Next
				Next
			End If
		End If


		' Start recording
		StartRecording(oHapiNet)
	End Sub

	Private Sub StartRecording()
		If Me.mWavRecording IsNot Nothing AndAlso Me.mWavRecording.Status = clsWavRecording.menuStatus.Recording Then
			Me.StopRecording(clsWavRecording.menuStopReason.UserCancel)
			Exit Sub
		End If

		Try
			If Me.mWavRecording IsNot Nothing Then Me.mWavRecording.Dispose()
			meintLastRecType = menuRecType.WavRecForReplay
			Me.mWavRecording = New clsWavRecording(gUser.RecRawPathFile, gOptionsOpt, clsWavRecording.menuTimerAction.None, clsWavRecording.menuAutoStopAction.FrmConnect_StopRecording, clsWavRecording.menuOverflowAction.FrmConnect_StopRecording)
			Me.mControlBlock.SetHighlight(clsControlBlock.menuType.Record, True)
			Me.mWavRecording.StartRecordingInTraining(gOptionsOpt, 20, True) ' Call this after import
		Catch ex As Exception
			ErrorMsg(genuErrorLevel.Medium, ex, gUser.RecRawPathFile, Ty("Fehler{{error}} bei der Aufnahme§00228§"))
			Exit Sub
		End Try
	End Sub

	Private Sub StartRecording(ByVal vHapiNet As clsHAPINet) Implements IMediaForm.StartRecording
		' Once the task is solved, recognition is not used and only a replay recording is
		' made. The plain overload handles its own stop toggle.
		If Me.mintSolved > 0 Then
			mHAPINet = Nothing
			Me.StartRecording()
			Exit Sub
		ElseIf vHapiNet Is Nothing OrElse vHapiNet.IsEmpty Then
			mHAPINet = Nothing
			Me.StartRecording()
			Exit Sub
		ElseIf Me.mWavRecording IsNot Nothing AndAlso Me.mWavRecording.Status = clsWavRecording.menuStatus.Recording Then
			Me.StopRecording(clsWavRecording.menuStopReason.UserCancel)
			Exit Sub
		End If

		If Me.mHAPIResult IsNot Nothing Then
			Me.mHAPIResult.Dispose()
			Me.mHAPIResult = Nothing
		End If

		Me.mHAPINet = vHapiNet

		If Me.mWavRecording IsNot Nothing Then Me.mWavRecording.Dispose()
		meintLastRecType = menuRecType.WavRecForHapi

		' Prepare audio
		gHAPI.PreRecording(gMusic, gOptionsOpt)
		Me.mControlBlock.SetHighlight(clsControlBlock.menuType.Record, True)

		Try
			Me.mWavRecording = New clsWavRecording(gUser.RecRawPathFile, gOptionsOpt, clsWavRecording.menuTimerAction.None, clsWavRecording.menuAutoStopAction.FrmConnect_StopRecording, clsWavRecording.menuOverflowAction.FrmConnect_StopRecording)
			' Like the plain overload, errors on start are reported here, and the highlight
			' and audio state are restored.
			Me.mWavRecording.StartRecordingInTraining(gOptionsOpt, 20, True) ' Call this after import
		Catch ex As Exception
			Me.mControlBlock.SetHighlight(clsControlBlock.menuType.Record, False)
			gHAPI.PostRecording(gMusic)
			ErrorMsg(genuErrorLevel.Medium, ex, gUser.RecRawPathFile, Ty("Fehler{{error}} bei der Aufnahme§00228§"))
		End Try
	End Sub

	''' <summary>
	''' Stops recording and calls voice recognition based on HAPI
	''' </summary>
	Friend Sub StopRecording(ByVal veintStopReason As clsWavRecording.menuStopReason)

		If Me.mWavRecording Is Nothing Then Exit Sub

		Me.mControlBlock.SetHighlight(clsControlBlock.menuType.Record, False)

		' Actually stop the ongoing recording:
		Me.mWavRecording.StopRecording()

		' Trim and polish recording:
		Dim oWavNoiseGate As clsWavNoiseGate = clsWavRecording.NoiseGate(gOptionsOpt)

		' The file is trimmed by the noise gate and then normalized before saving. Replay and
		' recognition both read the normalized file.
		Dim oWavFileTrimmed As New clsWavFile(gUser.RecRawPathFile, False, True)
		'                                                            ^Don't close file afterwards
		oWavFileTrimmed.Trim(oWavNoiseGate, True)

		Dim oWavConvertOpt As New clsWavConvertOpt
		oWavConvertOpt.SetPrefs()

		oWavFileTrimmed.Normalize(oWavConvertOpt)

		oWavFileTrimmed.Save(gUser.RecNormPathFile, , True)
		oWavFileTrimmed.Close()

		Me.mControlBlock.EnableReplay(True)

		' Call voice recognition
		gHAPI.PostRecording(gMusic)

		' requires mWavFile.Save for possible convert of raw to wav:
		If mHAPINet IsNot Nothing AndAlso Not mHAPINet.IsEmpty Then
			' Recognition runs only when the conversion returns a positive value.
			If clsHAPI.ConvertWavFormat(gUser.RecNormPathFile, gUser.RecHapiPathFile) > 0 Then
				' Only an end-of-speech stop continues with a new recording. A user cancel
				' recognizes once and stops.
				Me.CallHapiRecognize(veintStopReason = clsWavRecording.menuStopReason.EndOfSpeech, gUser.RecHapiPathFile)
			End If
		End If


	End Sub

       Private Sub CallHapiRecognize(ByVal vblnContinueRecording As Boolean, Optional ByVal vstrPathFile As String = "") ' HAPI: recognize
           ' Stops a pending error delay from firing while a new result is analysed.
           Me.tmrHapiError.Enabled = False
           If Me.meintRecResult <> menuRecResult.None Then
               Me.meintRecResult = menuRecResult.None
               Me.picConnect.Invalidate()
           End If

           If mHAPINet Is Nothing OrElse mHAPINet.IsEmpty Then UnexpectedCase("") : Exit Sub

           Me.mHAPIResult = gHAPI.Record(mHAPINet, clsHAPI.menuVocOrSent.Voc, False, Me.mVF, gOptionsOpt, gMusic, gUser, Me.mUnitOpt, Nothing, Nothing, Nothing, 0, vstrPathFile)
           If Me.mUnitOpt.mblnHapiUse And gHAPI.HasRecorded Then Me.mControlBlock.EnableReplay(True)

           If Me.mHAPINet.IsAnswer Then

               'Analyse HapiResult
               Dim intIPic As Integer
               Dim oHalf As clsHalf
               Dim oHalfLast As clsHalf
               Dim oDifferentHalfs As Boolean = False
               Dim oWordsBuf As New System.Text.StringBuilder

               oHalfLast = Nothing
               If Me.mHAPIResult IsNot Nothing AndAlso Me.mHAPIResult.WordCount > 0 Then

                   ' Words that match no half are ignored. The result is accepted only when all
                   ' matched words point to the same half, so that words A, unmatched B and A
                   ' again still give A.
                   For intIWord As Integer = 1 To Me.mHAPIResult.WordCount
                       If oWordsBuf.Length > 0 Then oWordsBuf.Append("; ")
                       oWordsBuf.Append(mHAPIResult.mWord(intIWord).mstrText)

                       Dim intVPhonID As Integer = mHAPIResult.VPhonIDOfWord(intIWord)

                       ' Search Half by its phon ID
                       oHalf = mHAPINet.HalfOfVPhon(intVPhonID)
                       If oHalf IsNot Nothing Then
                           If oHalfLast Is Nothing Then oHalfLast = oHalf
                           If oHalfLast Is oHalf Then
                               ' fine
                           Else
                               oDifferentHalfs = True
                           End If
                       End If
                   Next

               End If


               If oHalfLast Is Nothing Or oDifferentHalfs Then

                   ' After a user cancel, nothing is shown or reset.
                   If vblnContinueRecording = False Then
                       Exit Sub
                   End If

                   ' Error handling
                   If Me.mUnitOpt.meintTrainType = genuTT.Connect Then
                       ' Mark the error in the connection picture
                       Me.mblnPicConnectClear = False
                       If mintLinkFrom = 0 Then
                           Me.meintRecResult = menuRecResult.ErrorLeft
                       Else
                           Me.meintRecResult = menuRecResult.ErrorRight
                       End If
                       Me.picConnect.Invalidate()
                   End If

                   Dim strBox As String = ""
                   If oHalfLast Is Nothing Then
                       strBox = Ty("Die Aufnahme konnte nicht zugeordnet werden.§00225§")
                       Select Case Me.mUnitOpt.meintTrainType
                           Case genuTT.View
                               MsgBoxWithProgramTitle(strBox)
                           Case genuTT.MChoice
                               strBox &= vbNewLine & vbNewLine & Ty("Bitte sprechen Sie eine der Lösungsalternativen ins Mikrofon.§07978§")
                               MsgBoxWithProgramTitle(strBox)

                           Case genuTT.Connect
                               strBox &= vbNewLine & vbNewLine & Ty("Bitte sprechen Sie zuerst eine V+{{keyword}} der linken Hälfte ins Mikrofon, warten Sie dann, bis diese V+{{keyword}} markiert wird, und sprechen Sie anschließend die zugehörige V+{{keyword}} der rechten Hälfte ins Mikrofon.§07979§")

                               ' Print only at the 1st attempt that the user didn't say a Voc
                               mintConnectHapiErrorCount += 1
                               ' The hint text is shown only on the first unrecognized attempt,
                               ' since the counter keeps counting.
                               If mintConnectHapiErrorCount <= 1 Then MsgBoxWithProgramTitle(strBox)

                               ' Give the user some time to read the error message before start next recording
                               Me.tmrHapiError.Enabled = True

                           Case genuTT.Super, genuTT.Train, genuTT.Dictation

                       End Select

                   ElseIf oDifferentHalfs Then
                       If oWordsBuf.Length = 0 Then
                           MsgBoxWithProgramTitle(Ty("Die Aufnahme konnte nicht eindeutig zugeordnet werden.§00226§"))
                       Else
                           MsgBoxWithProgramTitle(Tx(Ty("Die Aufnahme '~1' konnte nicht eindeutig zugeordnet werden.§00227§"), oWordsBuf.ToString))
                       End If
                       If Me.mUnitOpt.meintTrainType = genuTT.Connect Then
                           Me.meintRecResult = menuRecResult.None
                           Me.picConnect.Invalidate()
                       End If
                   Else
                       UnexpectedCase()
                   End If


                   ' Check what to do next
                   If Me.mUnitOpt.meintTrainType = genuTT.Connect Then
                       ' Reset connection step:
                       mintLinkFrom = 0
                       mintLinkTo = 0
                       ConnectDraw(True, False)

                       ' Continue recording by starting a fresh recording:
                       cmdRecord_MouseDown(Nothing, Nothing)
                   End If

               Else

                   ' Find pic of the recognized half
                   intIPic = oHalfLast.mintPicIndex
                   ' A half without a positive pic index is not on screen, so nothing is linked.
                   If intIPic <= 0 Then Exit Sub

                   Select Case Me.mUnitOpt.meintTrainType
                       Case genuTT.View
                       Case genuTT.MChoice

                           ' Correct: the player's voc is displayed and checked
                           Me.mintLinkFrom = 1
                           Me.mintLinkTo = intIPic
                           Me.mintLinkLR(1) = intIPic
                           Me.MChoiceDrawDot(mintLinkTo, menuMChoiceBorderType.Selected)
                           ' mintSolved is reset before the solve click because the solve handler
                           ' runs on the state set here.
                           Me.mintSolved = 0
                           Me.cmdSolve_Click(cmdSolve, New System.EventArgs)

                       Case genuTT.Connect
                           If mintLinkFrom = 0 Then
                               ' Player says left tag: Display and wait
                               ConnectSetLinkFrom(intIPic, True)
                               If vblnContinueRecording Then cmdRecord_MouseDown(Nothing, Nothing)
                           Else
                               ' Player says right tag: Display, continue process (check success and start new recording)
                               Me.mintLinkFrom = Math.Abs(Me.mintLinkFrom)
                               Me.mintLinkTo = intIPic
                               Me.ConnectDraw(True, False)
                               Me.ConnectSetLinkTo(True)

                               If vblnContinueRecording Then
                                   ' Once all required links exist, solving starts instead of
                                   ' another recording.
                                   If Me.CurLinkCount >= Me.mintThisConQuR Then
                                       ' complete
                                       Me.cmdSolve_Click(Me.cmdSolve, New System.EventArgs)
                                   Else
                                       ' Recording of next link
                                       Me.cmdRecord_MouseDown(Nothing, Nothing)
                                   End If
                               End If

                           End If
                   End Select

               End If


           End If


       End Sub

	Private Sub cmdRecord_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdRecordSmall.MouseUp, cmdRecordLarge.MouseUp
		If gHAPI.IsInitialized And Me.mUnitOpt.mblnHapiUse And Me.meintLastRecType = menuRecType.HapiDirect Then
			Exit Sub
		End If
	End Sub

	Private Sub cmdReplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReplayLarge.Click, cmdReplaySmall.Click

		' Pressing replay during a recording only stops the recording and does not play
		' anything.
		If Me.mWavRecording IsNot Nothing AndAlso Me.mWavRecording.Status = clsWavRecording.menuStatus.Recording Then
			Me.StopRecording(clsWavRecording.menuStopReason.UserCancel)
			Exit Sub
		End If


		' This is the normalized file written by StopRecording.
		Dim strPathFile As String = gUser.RecNormPathFile

		clsMedia.PlayFile(strPathFile, True, gOptionsOpt)

	End Sub

	Friend Sub ClearRecording()

		If Me.mWavRecording Is Nothing Then Exit Sub

		' PostRecording is needed only when recording was still running, to undo PreRecording.
		If Me.mWavRecording.Status = clsWavRecording.menuStatus.Recording Then

			Me.mWavRecording.StopRecording()

			' HAPI audio restore
			gHAPI.PostRecording(gMusic)

		End If

		Me.mControlBlock.SetHighlight(clsControlBlock.menuType.Record, False)
		Me.mWavRecording.Dispose()

	End Sub

#End Region ' Recording

#Region " Work with groups "

	Private Sub CallShowChapter()
		Select Case Me.mUnitOpt.meintTrainType

			Case genuTT.View, genuTT.Connect
				Me.mVF.ShowChapter(Me.mAct, 0, Me.mUnitOpt, gOptionsOpt, gUser)
			Case genuTT.MChoice

				' Multiple choice passes the vocabulary ID of the first question half, while
				' the other modes pass 0.
				Me.mVF.ShowChapter(Me.mAct, Me.mAbfs.mAbf(Me.mHalfQU(1).mintAbfNum).mintVocID, Me.mUnitOpt, gOptionsOpt, gUser)
		End Select

	End Sub

#End Region ' Work with Groups

#Region " Switch all boxes "

	Friend Sub SwitchBoxStat()
		' Returns while a scroll bar is being reset in code.
		If Me.mblnChangingVsb Then Exit Sub

		' If either view is shown, both are hidden, and both are shown only when both were
		' hidden.
		Dim oblnShow As Boolean = Not (gOptionsOpt.mblnShowBox Or gOptionsOpt.mblnShowStat)
		gOptionsOpt.mblnShowBox = oblnShow
		gOptionsOpt.mblnShowStat = oblnShow
		gOptionsOpt.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)

		Me.RestorePictures()
	End Sub

#End Region ' Switch all boxes


#Region " Clear Vok and statistics for new chapter "

	''' <summary>
	''' Löschen aller Fenster für die nächste Lektion
	''' </summary>
	''' <remarks>Wird an mehreren Stellen benötigt.</remarks>
	Private Sub ToDoShared()

		' To do after NextVoc which is shared for starting chapter
		' ...and each new T in chapter

		' Following may be setting, depending on the grammatic role of the V+
		Me.mblnPicConnectClear = True
		Me.meintRecResult = menuRecResult.None
		Me.picConnect.Invalidate()

		Me.MChoiceClearDot()

		''''''''''''''' Voc Train
		' Pic and objects not shared with exam: hide and clear
		Me.picAvi.Visible = False
		Me.picBitmap.Visible = False
		Me.rtfDisplay.Visible = False
		frmMedShow.Clear()

		' Clear info boxes
		Me.mControlBlock.DisableInfo()

		' Clear statement
           Me.mControlBlock.DisableSent()
           Me.mControlBlock.DisableAudio(gOptionsOpt)

		' Clear texts in vPics (rarely noticable, essential for adding new vocs)
		For intPic As Integer = 1 To Me.mUnitOpt.mshoNConPic
			' The flag makes picText_Paint fill the pic with its background color only.
			Me.mblnPicTextClear(intPic) = True
			Me.picText(intPic).Invalidate()
		Next

		' No current vocs yet
		' (nessessary for Hint-Button and mnuHauptInfo )
		Me.mCurHalfQU = Nothing
		Me.mCurHalfAN = Nothing

		' Set vpTexts invisible
		Me.ClearVP()
		Me.mblnMayRestorePictures = False

	End Sub

#End Region ' Clear Vok and statistics for new chapter

#Region " Window States "
	
	''' <summary>
	''' Setzt die Anzeige für den aktuellen Modus
	''' </summary>
	Private Sub ControlVis()
		Me.mControlBlock.ShowMainAndRecord(gOptionsOpt, mUnitOpt)
		Me.mControlBlock.ShowInfoAndSent(gOptionsOpt, 2)
	End Sub

#End Region ' Window States

#Region " Pause "

	Friend Sub Pause()
		PauseBegin()
		frmPause.CallShow()
		PauseEnd()
	End Sub
	Private Sub PauseBegin()
		' Any running recording is stopped before the pause starts timing.
		Me.ClearRecording()
		Me.mPause = New clsPause(Me.tmrExam, Nothing, Me.mStopWatchQ, Me.mStopWatchQA, Me.mGame, Me.mUnitOpt)
	End Sub

	Private Sub PauseEnd()
		If Me.mPause Is Nothing Then UnexpectedCase() : Exit Sub

		Dim otspTimeOfPause As System.TimeSpan = Me.mPause.TimeElapsed
		' The pause length moves the last break date forward and adds to the exam offset,
		' rounded to whole seconds, so that 90.6 seconds add 91.
		Me.mdtmLastBreakDate = Me.mdtmLastBreakDate.Add(otspTimeOfPause)
		' CInt rounds to the nearest whole number, with halves going to the nearest even
		' value.
		Me.mUnitOpt.ExamOffsetAdd(CInt(otspTimeOfPause.TotalSeconds))

		Me.mPause.Finish(Me.tmrExam, Nothing, Me.mStopWatchQ, Me.mStopWatchQA, Me.mGame, Me.mUnitOpt)
	End Sub

#End Region ' Pause

#Region " Display Percentage "
	Private Sub ShowPercent() ' ShowPercent as seen by the learner
		' Displays percentage of the current voc only
		If Not Me.mblnPerCentActive Then
			Me.mUnitStat.lblPerCent.BackColor = gOptionsOpt.StatBackColor
			Me.mUnitStat.lblPerCent.Text = ""
			Me.mUnitStat.ResetPerCentToolTip(Me.ToolTip1)
			Exit Sub
		End If
	End Sub

#End Region ' Display Percentage

#Region " Save unit "

	Friend Sub SaveUnitLocal()

		' Outside exam and view mode, the questions still on screen are put back at the front
		' of mToAsk so that the saved unit asks them again when resumed.
		If Not Me.mUnitOpt.IsExamOrView Then
			' Add the halves still to be asked in front of mToAsk
			Me.mToAsk.InsertLeadingEntries(Me.mintThisConQu)

			For intPic As Integer = 1 To Me.mintThisConQu
				Me.mToAsk(intPic) = Me.mHalfQU(intPic).mintAbfNum
			Next
			Me.mUnitOpt.Save(gNotify.Train_mstrSaveUnitPathFile, Me.mAct.mTutorial, True)

			' Remove leading to_ask-Entries added only vor saving completely the current stuation
			Me.mToAsk.RemoveLeadingEntries(Me.mintThisConQu)
		Else
			Me.mUnitOpt.Save(gNotify.Train_mstrSaveUnitPathFile, Me.mAct.mTutorial, True)

		End If

		' VF- Options
		If Me.mUnitOpt.mblnThisIsTutUnit Then
			Me.mAct.SaveVFOpt(True, True)
		Else
			Me.mAct.SaveVFOpt(False, True)
		End If


		gNotify.Train_mdtmSaveUnitDate = Now

	End Sub

#End Region ' Save unit


#Region " Connect "

	Private Function IsCorrectLink(ByVal vintIPic As Integer) As Boolean
		' Two Pics are connected correctly if for vintIPic one of the following applies:
		' - Same pic: This is not possible for user, just added for formal completeness

		' - Both pics have been selected and both corresponding vocs
		' are linked correctly.

		Dim intIPicSelected As Integer = Me.mintLinkLR(vintIPic)
		Dim intIPicCorrect As Integer = Me.mintCorrectLink(vintIPic)

		' Equal values also cover the case where both are 0, meaning no link is expected and
		' none was made.
		If intIPicSelected = intIPicCorrect Then
			' This case is possible in 2 manners (both are true):
			' - 1.same pic was given for both
			' - 2.both are 0
			Return True
		ElseIf intIPicSelected <= 0 Or intIPicCorrect <= 0 Then
			' Here was at least one 0 or negative, necessarily this must differ since second 'If'
			Return False
		Else ' This case is very often but pruduces some load, so test pretests before

			Dim oHalfSel As clsHalf = Me.HalfOfPic(intIPicSelected)
			Dim oHalfCorr As clsHalf = Me.HalfOfPic(intIPicCorrect)


			If oHalfSel Is Nothing Or oHalfCorr Is Nothing Then
				Return False
			End If


			' Two different pics still count as a correct link when their halves carry the
			' same sum string, so duplicate answers are accepted interchangeably.
			If oHalfSel.mstrSumStr <> oHalfCorr.mstrSumStr Then Return False

			' Blank sum strings never count as a match, even when they are equal.
			If String.IsNullOrEmpty(Trim(oHalfSel.mstrSumStr)) Then Return False

			Return True
		End If

	End Function

	Private Sub ConnectMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)

		If Me.mintSolved > 0 Or Not Me.mblnAbfRunning Then Exit Sub

		Dim intIPic As Integer = Me.PicOfMousePos(e.X, e.Y, False)

		If intIPic > 0 Then

			' A negative mintLinkFrom marks a pic that is only hovered, and a positive value
			' marks a pic that has been selected. Hovering changes only the highlight.
			If Me.mintLinkFrom <= 0 Then
				' Voc can be selected, not yet selected voc can be dehighlighted here:
				Me.mintLinkFrom = -intIPic
				Me.ConnectDraw(True, False)
			Else
				' A target must lie on the opposite side of mintPicAnOffset from the start
				' pic. Pics on the same side are never offered as targets.
				If (Me.mintLinkFrom > Me.mintPicAnOffset And intIPic <= Me.mintPicAnOffset) _
				Or (Me.mintLinkFrom <= Me.mintPicAnOffset And intIPic > Me.mintPicAnOffset) _
				Then
					' VocTo can be selected:

					' Highlight VocTo and copy its line pos to mousex/y
					Me.mintLinkTo = -intIPic

					' The line end snaps to the centre of the target dot instead of following
					' the cursor.
					Me.ConnectCalcDotMid(1, Math.Abs(Me.mintLinkTo), 0, 0)
					Me.mintMouseX_Px = Me.mintDotMidX_Px(1)
					Me.mintMouseY_Px = Me.mintDotMidY_Px(1)
				Else
					' Dehighlight VocTo
					Me.mintLinkTo = 0
					Me.mintMouseX_Px = e.X
					Me.mintMouseY_Px = e.Y
				End If
				Me.ConnectDraw(False, True)
			End If

		ElseIf Me.mintLinkFrom <> 0 Or Me.mintLinkTo <> 0 Then
			Me.mintLinkFrom = 0
			Me.mintLinkTo = 0
			Me.ConnectDraw(True, False)
		End If

	End Sub

	Private Sub ConnectMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)

		If Me.mintSolved > 0 Or Not Me.mblnAbfRunning Then Exit Sub

		Dim intIPic As Integer = Me.PicOfMousePos(e.X, e.Y, True)

		If intIPic > 0 And e.Button = System.Windows.Forms.MouseButtons.Left Then
			Me.ConnectSetLinkFrom(intIPic)

		ElseIf intIPic > 0 And e.Button = System.Windows.Forms.MouseButtons.Right Then
			Me.mintLinkFrom = intIPic
			Me.mintLinkTo = 0
			Me.cmdHint_Click(Me.cmdHint, New System.EventArgs)
		End If

	End Sub

	Private Sub ConnectMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)

		If Me.mintSolved > 0 Or Not Me.mblnAbfRunning Then Exit Sub

		Dim intIPic As Integer = Me.PicOfMousePos(e.X, e.Y, False)

		If intIPic <= 0 Or Me.mintLinkFrom <= 0 Then
			Me.ShowLinks()
			Exit Sub
		End If


		' Here left pics are those up to mintThisConQu, while the move handler tests against
		' mintPicAnOffset.
		If (Me.mintLinkFrom > Me.mintPicAnOffset And intIPic <= Me.mintThisConQu) _
		Or (Me.mintLinkFrom <= Me.mintThisConQu And intIPic > Me.mintPicAnOffset) _
		Then
			' VocTo can be selected:
			Me.mintLinkTo = Math.Abs(intIPic)
			Me.ConnectDraw(True, False)
			Me.ConnectSetLinkTo()
		ElseIf intIPic = Me.mintLinkFrom Then
			' Delete mintLinkFrom record. This can be both saved in mintLinkFrom and mintLinkTo
			If Me.mintLinkFrom <= Me.mintThisConQu Then
				Me.mintLinkLR(Me.mintLinkFrom) = 0
			Else
				For intR As Integer = 1 To Me.mintThisConQu
					If Me.mintLinkLR(intR) = Me.mintLinkFrom Then Me.mintLinkLR(intR) = 0
				Next
			End If
			Me.mintLinkFrom = 0
			Me.mintLinkTo = 0

		Else
			' Select new mintLinkFrom
			Me.mintLinkFrom = -intIPic
			Me.mintLinkTo = 0
		End If

		Me.ShowLinks()

	End Sub

	Private Sub ConnectDraw(ByVal vblnOnlyIfLinkChanged As Boolean, ByVal vblnMouseMove As Boolean)

		' Redrawing is skipped when neither link end changed since the last recorded state.
		If vblnOnlyIfLinkChanged AndAlso Me.mintLinkFrom = Me.mintLastLinkFrom _
			And Me.mintLinkTo = Me.mintLastLinkTo _
			Then Exit Sub

		If Not vblnMouseMove Then Me.mintMouseX_Px = 0 : Me.mintMouseY_Px = 0

		Me.mblnPicConnectClear = False
		Me.picConnect.Invalidate()

	End Sub
#End Region ' Connect

#Region " Set next Voc "

	''' <summary>
	''' Setzt den nächsten Halben. Dieser soll nicht unbedingt als nächster Voc gefragt werden.
	''' </summary>
	''' <param name="vHalf"></param>
	''' <remarks></remarks>
	Private Sub AskNextVocDisplayHalf(ByVal vHalf As clsHalf)


		' Pic of the half
		Dim intIPic As Integer = vHalf.mintPicIndex

		' Reset the scroll bar
		Me.mblnChangingVsb = True
		' The flag is raised around the scroll reset and must be lowered again right after it.
		Me.vsbText(intIPic).Value = 0 ' Must call scrolls before voc
		Me.mblnChangingVsb = False


		' In view mode, a half not meant for showing yet is hidden before printing, and one
		' meant for showing is made visible only after printing.
		If Me.mUnitOpt.meintTrainType = genuTT.View And Not vHalf.mblnViewNow Then Me.picText(vHalf.mintPicIndex).Visible = False

		Me.PrintVoc(vHalf, intIPic, True)

		If Me.mUnitOpt.meintTrainType = genuTT.View And vHalf.mblnViewNow Then
			Me.picText(vHalf.mintPicIndex).Visible = True
		End If

		Me.PreserveHalf(vHalf)
		Me.ShowProgress(Me.mGraphStateLearn, Me.mUnitStat.lblProgress)


	End Sub


	''' <summary>
	'''Setzt für Connect den LsgSolvedDot.
	''' </summary>
	''' <remarks></remarks>
	Private Sub ConnectSetLinkTo(Optional ByVal vblnSuppressAudio As Boolean = False)

		Me.mintLinkTo = Math.Abs(Me.mintLinkTo)

		Dim intNPicOfCorrect As Integer = Me.mintLinkTo

		' Rem old dots
		For intR As Integer = 1 To Me.mintThisConQu
			' Any existing link that uses either pic is removed first, so each pic takes part
			' in at most one link.
			If Me.mintLinkLR(intR) = Me.mintLinkFrom Then Me.mintLinkLR(intR) = 0
			If Me.mintLinkLR(intR) = Me.mintLinkTo Then Me.mintLinkLR(intR) = 0
		Next

		' Save in mintLinkLR the number of the pics linked to mintLinkFrom
		' Connect must be stored in the left pic has been linked
		Dim blnIsCorrect As Boolean
		' Left pics have lower numbers than right pics, so the link is always stored at the
		' index of the left pic, whichever side the drag started from.
		If Me.mintLinkFrom < Me.mintLinkTo Then
			Me.mintLinkLR(Me.mintLinkFrom) = Me.mintLinkTo
			blnIsCorrect = IsCorrectLink(Me.mintLinkFrom)
		Else
			Me.mintLinkLR(Me.mintLinkTo) = Me.mintLinkFrom
			blnIsCorrect = IsCorrectLink(Me.mintLinkTo)
		End If

		Me.mintLinkFrom = 0
		Me.mintLinkTo = 0


		' Audio-User-Feedback
		With gOptionsOpt
			' And binds tighter than Or. Mode 1 plays on every link, mode 2 plays only on a
			' correct one, and vblnSuppressAudio overrides both.
			If (.mshoAudioPlayMode(3) = 1 _
				Or .mshoAudioPlayMode(3) = 2 And blnIsCorrect) _
				AndAlso Not vblnSuppressAudio Then
				' The target pic saved before the reset is played, because mintLinkTo is
				' already 0 at this point.
				Me.PlayMedOfFirstMx3Call(intNPicOfCorrect, True, True, True)
			End If
		End With


	End Sub


	Private Sub ConnectSetLinkFrom(ByVal vintNewLinkFrom As Integer, Optional ByVal vblnSuppressAudio As Boolean = False)

		Me.mintLinkFrom = vintNewLinkFrom
		Me.mintLinkTo = 0
		Me.ConnectDraw(True, False)

		' Audio-user-feed
		With gOptionsOpt
			If .mshoAudioPlayMode(3) <> 0 _
					AndAlso Not vblnSuppressAudio Then
				Me.PlayMedOfFirstMx3Call(Me.mintLinkFrom, True, True, True)
			End If
		End With

	End Sub

	Private Sub PlayMedOfFirstMx3Call(ByVal vintIPic As Integer, ByVal vblnClickedByUser As Boolean, ByVal vblnMaySuppressAudio As Boolean, Optional ByVal vblnSetBookAndCorrectVocID As Boolean = True)

		' Ohne -Hide sind linking und springing im Bild vor anderen Bildern solange nicht möglich, bis die Avi-Datei gestoppt wird... 
		Me.picAvi.Visible = False
		Me.picBitmap.Visible = False
		Me.rtfDisplay.Visible = False
		frmMedShow.Clear()

		Dim oHalf As clsHalf = Me.HalfOfPic(vintIPic)
		If oHalf IsNot Nothing Then
			Me.ActivateHalf(oHalf, False, vblnSetBookAndCorrectVocID)
			clsMedia.PlayFirstMx3(Me.mAct, Me.mVF, oHalf.mVP, oHalf.mshoLang, oHalf.meintCT, oHalf.mstrVocMx, oHalf.mstrSentMx, vblnClickedByUser, False, vblnMaySuppressAudio, oHalf.meintCont, True, mUnitOpt, gOptionsOpt, oHalf.meintCT, Me.mControlBlock, TriState.UseDefault, False, Nothing)
			' plays audio and clicks on the first mx3 only

		End If

	End Sub

	Private Sub picBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picBox.Paint

		If Me.mUnitOpt.IsExamOrView Then
			Me.mExam.Paint(e.Graphics, Me.picBox, Me.mAbfs, Me.ToolTip1)
		Else
			Me.mGraphStateLearn.Paint(e.Graphics, Me.mGraphData, gGraphStyleLearn, Nothing, True, False)
		End If

	End Sub

#End Region ' Set next Voc


	Private Sub GraphJumpCall(ByVal vintBoxFrom As Integer, ByVal vintBoxTo As Integer)

		If gOptionsOpt.mblnBoxAnim _
				And Me.picBox.Visible _
				And Not Me.mUnitOpt.IsTraz Then

			' jump
			Me.mGraphStateLearn.Jump(Me.picBox, Me.mGraphData, gGraphStyleLearn, gOptionsOpt.mblnBoxShowNums, vintBoxFrom, vintBoxTo, Me.mUnitOpt.mshoNConQuR, False, gOptionsOpt.msngBoxAnimLen / 100)

		End If

	End Sub

	Private Sub picText_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picText_1.Paint

		Dim vblnPaintSol As Boolean
		Dim vblnIsTrans As Boolean

		'Locate current pic
		Dim intIPic As Integer = modCommonControl.IndexOfName(CType(sender, PictureBox).Name)

		Dim oVPPaintBorderArgs As clsVPPaintBorderArgs = Nothing

		' Clear vps that have been deleted
		If Me.mblnPicTextClear(intIPic) Then
			' Clear screen
			e.Graphics.Clear(Me.picText(intIPic).BackColor)
			Exit Sub
		End If
		Dim oHalf As clsHalf = Me.HalfOfPic(intIPic)
		If oHalf Is Nothing Then Exit Sub
		vblnIsTrans = oHalf.meintCont = clsAbf.menuCont.Translation

		Select Case Me.mUnitOpt.meintTrainType
			Case genuTT.View
				vblnPaintSol = Not vblnIsTrans
			Case genuTT.MChoice
				' In multiple choice, the solution is painted only on question halves that are
				' not translations.
				vblnPaintSol = Not vblnIsTrans And oHalf.meintCT = genuCT.QU
				Select Case Me.meintMChoiceBorderTypeOfPic(intIPic)
					Case menuMChoiceBorderType.None
					Case Else
						' The border arguments are indexed by the numeric value of the border
						' type.
						oVPPaintBorderArgs = Me.mVPPaintBorderArgsOfType(CInt(Me.meintMChoiceBorderTypeOfPic(intIPic)))
				End Select


			Case genuTT.Connect
				vblnPaintSol = True

		End Select

		' The layout arguments are indexed by the CT value of the half, and both entries 1 and
		' 2 are set in OptionsSet.
		oHalf.mVP.Paint(oHalf.meintCT, False, e.Graphics, Me.vsbText(intIPic),
		 0, 0, Me.mVPLayoutArgs(CInt(oHalf.meintCT)), clsVPPaintArgs.menuOutOfCanvasAction.PrintIfPartlyVisible,
		 Me.picText(intIPic).ClientRectangle.Width, Me.picText(intIPic).ClientRectangle.Height,
		 vblnIsTrans, oHalf.mstrTransMx, oHalf.mstrTransMx,
		 False, False, vblnPaintSol, True, 1, Me.picText(intIPic).BackColor, Nothing, -1, oVPPaintBorderArgs)

	End Sub

End Class
