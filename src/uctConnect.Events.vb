Imports Vokabeltrainer.BreakOut

Partial Friend Class uctConnect
	Inherits System.Windows.Forms.UserControl
	Implements IMediaForm

	Private Sub cmdSolve_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSolve.Click
		Dim x, y, intNRightLinks, intNWrongLinks, i_BoAbf, intSysBox As Integer
		Dim boWrongLink, boMoveOn As Boolean
		Dim oAbf As clsAbf
		Dim sngMarkBase As Single
		Dim intMarkHalfLearned As Integer
		Dim oHalf As clsHalf
		Dim oSys As clsSys
		Dim i As Integer 'i wird Halbbild-Index

		' While the game runs it owns all input, so every answer button and mouse handler returns
		' at once.
		If mblnGameRunning Then Exit Sub

		'*********** Exam & Learn mode ****************************
		If mUnitOpt.IsExamOrView Then
			' In exam and view mode this button only pages forward. On the last screen, view mode
			' shows a notice and exam mode does nothing.
			If mintIScreen < mintNScreens Then
				mScreens.mintNextScreen = mintIScreen + 1
				ToDoExam(False)
			Else
				If mUnitOpt.meintTrainType = genuTT.View Then
					MsgBoxWithProgramTitle(Ty("Sie sind am Ende der Liste angelangt. Wenn Sie die Lektion beenden und diese V+einträge nicht weiter ansehen möchten, verwenden Sie das Menü 'Lektion / Abbrechen'.§00188§"), MsgBoxStyle.OkOnly)
				End If
			End If
			Exit Sub
		End If

		'**** handle learn mode ****************************************
		Select Case mUnitOpt.meintTrainType
			Case genuTT.View
			Case genuTT.Connect
				' mintSolved steps 0, then 1 (solution shown), then 2 (continue). A click below 2
				' only changes the display and exits. Scoring below runs only on the click made at
				' 2.
				If mintSolved <> 2 Then
					'This is solve or continue or return to line selection
					intNRightLinks = 0
					intNWrongLinks = 0
					For i = 1 To mintThisConQu
						' This counts every set link, right or wrong. Only positive targets that
						' fail IsCorrectLink are counted as wrong.
						If mintLinkLR(i) <> 0 Then intNRightLinks += 1
						If mintLinkLR(i) > 0 And Not IsCorrectLink(i) Then
							intNWrongLinks += 1
						End If
					Next i

					cmdHint.Visible = False
					' With no links at all, right and wrong can still be chosen by hand. Once
					' something is linked, only learned stays open.
					If intNRightLinks = 0 Then
						mControlBlock.EnableRightWrongLearned(True)
					Else
						mControlBlock.EnableLearned(True)
					End If
					mStopWatchQ.SWPause()

					' The extra solution step appears only when something is linked and at least
					' one link is wrong. All-right or nothing-linked goes straight to continue.
					If mintSolved = 0 And intNRightLinks > 0 And intNWrongLinks > 0 Then
						'This is solve
						mintSolved = 1
						mControlBlock.Button(clsControlBlock.menuButton.Solve).Text = mstrSolveText
						mintLinkFrom = 0
						mintLinkTo = 0

					Else
						'This is continue or return to line selection
						mintSolved = 2
						mControlBlock.Button(clsControlBlock.menuButton.Solve).Text = mstrContText
						mintLinkFrom = 0
						mintLinkTo = 0
					End If
					ShowLinks()
					'If this procedure is not exited a duplicate return is suppressed
					SetFocusAwayFromCmd()
					Exit Sub
				End If

			Case genuTT.MChoice
				If mintSolved <> 2 Then
					'This is solve or continue
					mintSolved = 2
					cmdHint.Visible = False
					mControlBlock.Button(clsControlBlock.menuButton.Solve).Text = mstrContText
					mControlBlock.EnableRightWrongLearned(True)
					mStopWatchQ.SWPause()
					mintLinkFrom = 0
					mintLinkTo = 0
					ShowLinks()
					mControlBlock.SetHighlight(clsControlBlock.menuType.Right, IsCorrectLink(1))
					mControlBlock.SetHighlight(clsControlBlock.menuType.Wrong, Not IsCorrectLink(1))
					'If this procedure is not exited a duplicate return is suppressed
					SetFocusAwayFromCmd()
					'AudioMode SolveContinue
					Select Case gOptionsOpt.mshoAudioPlayMode(6)
						Case 1 : PlayMedOfFirstMx3Call(mintCorrectLink(1), False, True, True)
						Case 2 : If IsCorrectLink(1) Then PlayMedOfFirstMx3Call(mintLinkLR(1), False, True, True)
						Case 3 : PlayMedOfFirstMx3Call(mintLinkLR(1), False, True, True)
						Case Else
					End Select
					Exit Sub
				End If
		End Select

		'**** answer all links*************************************
		For i = 1 To mintThisConQu
			oHalf = HalfOfPic(i)
			intMarkHalfLearned = HalfQUIndex(oHalf)
			' Halves beyond mintThisConQuR are not scored. They still count toward the percentage
			' when left unlinked.
			If intMarkHalfLearned > mintThisConQuR Then
				If mintLinkLR(i) <= 0 Then x += 1
				Continue For
			End If
			oAbf = mAbfs.mAbf(oHalf.mintAbfNum)
			oSys = mSysGroup.Sys(oAbf)

			' A correct link counts as wrong once a hint was given for that picture.
			If IsCorrectLink(i) And Not mblnHintGiven(i) Then
				x += 1
				' The sign of mintBox is only a marker. The box number is its absolute value, so
				' the sign is cleared before promoting.
				oAbf.mintBox = Math.Abs(oAbf.mintBox)
				i_BoAbf = oAbf.mintBox
				' The learned-box count is synced from mintLearned before GraphJumpCall runs.
				mGraphStateLearn.mintVocCount(mSysGroup.BoxLearned) = mUnitOpt.mintLearned

				If Not oSys.RBoxLeadsToLearned(i_BoAbf) Then
					'Do not erase after last recall, only change half file entries
					GraphJumpCall(i_BoAbf, oSys.RBox(i_BoAbf))
					'Reihenfolge extrem wichtig
					'An den alten Ort wieder eine Stelle frei
					mGraphStateLearn.mintVocCount(i_BoAbf) += -1
					' The delay is counted in questions, for example RDelay 1.5 with mshoNConQuR 4
					' gives Int(6.0) = 6.
					mintDelayHalf(intMarkHalfLearned) = Int(oSys.RDelay(i_BoAbf) * mUnitOpt.mshoNConQuR)
					oAbf.mintBox = oSys.RBox(i_BoAbf)
					mGraphStateLearn.mintVocCount(oAbf.mintBox) += 1

				Else
					'Al directly to learned
					GraphJumpCall(i_BoAbf, mSysGroup.BoxLearned)
					'An den alten Ort wieder eine Stelle frei
					mGraphStateLearn.mintVocCount(i_BoAbf) += -1
					oAbf.mintBox = mSysGroup.BoxLearned
					mintDelayHalf(intMarkHalfLearned) = 0
					mUnitOpt.mintLearned += 1
					mGraphStateLearn.mintVocCount(mSysGroup.BoxLearned) = mUnitOpt.mintLearned
					' Reaching learned earns 3 extra points on top of the base points below.
					mUnitOpt.mintPoints += 3
				End If
				' Base points are 7 plus PassiveRDelay/5 clamped to 0..5. For example delay 12
				' gives 12/5 = 2.4, rounded to 2, so 9 points. The most is 12, or 15 when the word
				' becomes learned.
				mUnitOpt.mintPoints += 7 + MinMaxInt(CInt(CSng(oSys.PassiveRDelay(i_BoAbf) / 5)), 0, 5)

			Else
				'***** Is Wrong *********************************************
				boWrongLink = oAbf.mintBox < 0
				i_BoAbf = Math.Abs(oAbf.mintBox)

				'Bei Te-Files kann eine Frage richtig und die Antwort falsch sein
				If oSys.RBoxAndWBoxLeadToLearned(i_BoAbf, gOptionsOpt.mblnMisThrowBack) Then
					boWrongLink = False
				End If
				If Not boWrongLink Or gOptionsOpt.mshoMisCountFirst > 0 Then
					sngMarkBase = 5
					If boWrongLink And gOptionsOpt.mshoMisCountFirst = 2 Then sngMarkBase = sngMarkBase / 2
					mUnitOpt.mintPoints -= sngMarkBase

					' Miss weight example: box 3 with throw-back and extra on gives 100*(3-1)+100
					' = 300. Halving by mshoMisCountFirst = 2 gives 150. Box 1 always starts at
					' 100.
					y = 100
					If Math.Abs(i_BoAbf) > 1 Then
						If gOptionsOpt.mblnMisThrowBack Then
							y = 100 * (Math.Abs(i_BoAbf) - 1)
						End If
						If gOptionsOpt.mblnMisExtra Then y += 100
					End If
					If boWrongLink And gOptionsOpt.mshoMisCountFirst = 2 Then y = y \ 2

					oAbf.mintMis += y
				End If

				oAbf.mintBox = Math.Abs(oAbf.mintBox)
				i_BoAbf = oAbf.mintBox
				If Not oSys.WBoxLeadsToLearned(i_BoAbf, gOptionsOpt.mblnMisThrowBack) Then
					intSysBox = oSys.WBox(i_BoAbf, gOptionsOpt.mblnMisThrowBack)
					' The graph and the counts change only when the wrong-answer box differs from
					' the current one.
					If i_BoAbf <> intSysBox Then
						oAbf.mintBox = intSysBox
						GraphJumpCall(i_BoAbf, intSysBox)
						'Reihenfolge extrem wichtig
						mGraphStateLearn.mintVocCount(i_BoAbf) += -1
						mGraphStateLearn.mintVocCount(intSysBox) += 1
					End If
					' The delay is looked up for the box the word was in, not the box it moves to.
					mintDelayHalf(intMarkHalfLearned) = Int(oSys.WDelay(i_BoAbf, gOptionsOpt.mblnMisThrowBack) * mUnitOpt.mshoNConQuR)
				Else
					mGraphStateLearn.mintVocCount(mSysGroup.BoxLearned) = mUnitOpt.mintLearned
					GraphJumpCall(i_BoAbf, mSysGroup.BoxLearned)
					oAbf.mintBox = mSysGroup.BoxLearned
					mGraphStateLearn.mintVocCount(i_BoAbf) += -1
					mUnitOpt.mintLearned += 1
					mGraphStateLearn.mintVocCount(mSysGroup.BoxLearned) = mUnitOpt.mintLearned
					mintDelayHalf(intMarkHalfLearned) = 0
				End If
			End If
			' mintTry grows once per scored picture, whether the answer was right or wrong.
			oAbf.mintTry += 1
			If mUnitStat.HasPoints Then mUnitStat.ShowPoints(mUnitOpt.mintPoints)
			If mUnitStat.HasProgress Then ShowProgress(mGraphStateLearn, mUnitStat.lblProgress)
		Next i
		' mintThisConQu must be at least 1 here. For example 3 counted out of 4 gives 75.
		mintLastAnswerPercentage = CInt((x / mintThisConQu) * 100)

		'*****call to do
		picBox.Invalidate()
		ToDo(boMoveOn)
	End Sub

	Private Sub cmdSolve2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSolve2.Click
		If mblnGameRunning Then Exit Sub
		If mUnitOpt.IsExamOrView Then
			' In exam and view mode this jumps straight to the last screen.
			mScreens.mintNextScreen = mintNScreens
			ToDoExam(False)
			Exit Sub
		End If
		cmdSolve_Click(sender, e)
	End Sub

	Private Sub cmdWrong_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdWrong.Click
		If mblnGameRunning Then Exit Sub
		If mUnitOpt.IsExamOrView Then
			If mScreens.SetPreviousScreen(mintIScreen, mintNScreens, mUnitOpt) Then ToDoExam(False)
			Exit Sub
		End If
		' For multiple choice, mintSolved is 2 here, so cmdSolve_Click scores at once with -1 as
		' the chosen answer.
		If mUnitOpt.meintTrainType = genuTT.MChoice And mintSolved > 0 Then
			mintLastAnswerPercentage = 0
			mintLinkLR(1) = -1
			cmdSolve_Click(cmdSolve, New EventArgs)
		End If
		If mUnitOpt.meintTrainType = genuTT.Connect And mintSolved > 0 Then
			mintLastAnswerPercentage = 0
			cmdWrong2_Click(cmdWrong2, New EventArgs)
		End If
	End Sub

	Private Sub cmdWrong2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdWrong2.Click
		If mblnGameRunning Then Exit Sub
		If mUnitOpt.IsExamOrView Then
			If mScreens.SetFirstScreen(mintIScreen, mintNScreens, mUnitOpt) Then ToDoExam(False)
			Exit Sub
		End If
		' cmdWrong calls back here only for Connect with mintSolved > 0, and that case is handled
		' above, so the two handlers cannot loop.
		If mUnitOpt.meintTrainType = genuTT.Connect And mintSolved > 0 Then
			mintLastAnswerPercentage = 0
			For i As Integer = 1 To mintThisConQu
				' Every link is cleared before scoring, so the whole screen is answered with no
				' links.
				mintLinkLR(i) = 0
			Next i
			cmdSolve_Click(cmdSolve, New EventArgs)
		Else
			cmdWrong_Click(sender, e)
		End If
	End Sub

	Friend Sub frmConnect_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
		If mblnGameRunning Then
			mGame.Form_KeyDown(sender, e)
			Exit Sub
		End If
		' While the Traz game holds its key lock, keys are swallowed instead of reaching
		' KeyCommand.
		If mUnitOpt.IsTraz Then
			If mGame.KeyLock Then
				e.Handled = True
				Exit Sub
			End If
		End If
		KeyCommand(e, True)
	End Sub

	Friend Sub ViewNextAudioFile()
	End Sub
	Friend Sub frmConnect_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
		If mblnGameRunning Then Exit Sub
		If mUnitOpt.IsTraz Then
			If mGame.KeyLock Then
				e.Handled = True
				Exit Sub
			End If
		End If
		KeyPressCmd(e)
	End Sub
	Friend Sub frmConnect_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp
		If mblnGameRunning Then
			mGame.Form_KeyUp(sender, e)
			Exit Sub
		End If
		If mUnitOpt.IsTraz Then
			If mGame.KeyLock Then
				e.Handled = True
				Exit Sub
			End If
		End If
		KeyCommand(e, False)
	End Sub

	Private Sub frmConnect_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
	End Sub

	Private Sub frmConnect_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
		' Linking stops once a solution step is reached or while no query is running.
		If mintSolved > 0 Or Not mblnAbfRunning Then Exit Sub
		If mblnGameRunning Then Exit Sub
		Select Case mUnitOpt.meintTrainType
			Case genuTT.Connect : ConnectMouseDown(e)
			Case genuTT.MChoice
				Dim i As Integer = PicOfMousePos(e.X, e.Y, True)
			Case Else
		End Select
	End Sub

	Private Sub frmConnect_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove
		Dim i As Integer

		Try
			If Not mblnAbfRunning Then Exit Sub
			If WavRecordingRunning Then Exit Sub
			If mblnGameRunning Then Exit Sub

			Select Case mUnitOpt.meintTrainType
				Case genuTT.Connect : ConnectMouseMove(e)
				Case genuTT.MChoice 'Nothing
				Case genuTT.View
					'deactivate all abfs but the current one
					i = PicOfMousePos(e.X, e.Y, False)
					' AndAlso keeps picText from being indexed with 0 when the mouse is over no
					' picture.
					If i > 0 AndAlso Not (picText(i).Visible) Then
						Select Case gOptionsOpt.mshoAudioPlayMode(0)
							Case 1, 2 : PlayMedOfFirstMx3Call(i, False, True, False)
						End Select
					End If
					Dim oHalf As clsHalf = HalfOfPic(i)
					If oHalf IsNot Nothing Then
						' The flag is raised only for the ViewVisibles call and then restored, so
						' hovering never marks the half as viewed.
						Dim oldActiveStatus As Boolean = oHalf.mblnViewNow
						'This is to fool the checking that activation is needed and all has to be viewed
						oHalf.mblnViewNow = True
						ViewVisibles()
						oHalf.mblnViewNow = oldActiveStatus
					Else
						ViewVisibles()
					End If
				Case genuTT.Super 'nothing
				Case genuTT.Train 'nothing
				Case genuTT.Dictation 'nothing
			End Select

		Catch ex As Exception

		End Try
	End Sub

	Private Sub frmConnect_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
		If mblnGameRunning Then Exit Sub
		If mUnitOpt.meintTrainType = genuTT.Connect Then
			ConnectMouseUp(e)
		End If
	End Sub

	Friend Sub Form_Layout(ByVal sender As Object, ByVal e As LayoutEventArgs) Handles Me.Layout
		' Layout events before initialisation or while hidden would call RestorePictures on
		' controls not yet set up.
		If Not mblnInitializeDone Then Exit Sub
		If Not Me.Visible Then Exit Sub
		If Not LayoutAffectsControl(e, Me) Then Exit Sub
		RestorePictures()
	End Sub

	Private Sub imgBitmap_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picBitmap.Click
		picBitmap.Visible = False
		picBox.Visible = gOptionsOpt.mblnShowBox
		BringControlToFront(picBox, True)
	End Sub

	Private Sub lblKeyCode_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblKeyCode_1.MouseDown
		Dim intIndex As Integer = IndexOfName(CType(sender, Label).Name)
		If mblnGameRunning Then Exit Sub

		'this is code from Connect.ActivatePicBx.Click
		If mUnitOpt.meintTrainType = genuTT.MChoice And mintSolved = 0 And intIndex > 1 Then
			mintLinkFrom = 1
			mintLinkTo = intIndex
			mintLinkLR(1) = intIndex
			MChoiceDrawDot(mintLinkTo, menuMChoiceBorderType.Selected, -1, menuMChoiceBorderType.None)
			cmdSolve_Click(cmdSolve, New EventArgs)
		End If

		If mUnitOpt.meintTrainType = genuTT.View Then
			' In view mode a label acts like pressing its first character. An empty label is
			' ignored.
			If Not String.IsNullOrEmpty(lblKeyCode(intIndex).Text) Then
				KeyPressCmd(New KeyPressEventArgs(lblKeyCode(intIndex).Text.Chars(0)))
			End If
		End If
	End Sub


	Friend Sub mmuCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuCancel.Click
		' Any failing statement is reported and skipped, so cancelling always runs to the end.
		On Error GoTo ErrH
		Dim i As Integer, boShowEval As Boolean, boDoSave As Boolean

		PauseBegin()

		'Before any pauses on the stack fill the stack
		'with correct new pauses because a video stop during save
		'on the stack may stop the save procedure by passing
		'the video dialog modal during the dialog modal save file
		'and since there is a timer called all the time
		'that preserves the video view and that covers the dialog
		'the dialog or message dialog is not visible and
		'the programm pends forever.
		'Hence for safety reasonas the pause resume stack of
		'clsMedia is cleared as soon as possible:
		ClearRecording() 'this is file based so that safe against low memory
		clsMedia.ClearReplayStacks()

		'Check in all Values before Saving
		ValidateControls(Me)

		'**************** Todo all messaging and default values before clear ************************
		'<<<NIEMALS Saveunit einzeln testen. Es muss immer TimeAdd vorher sein: 
		'An dieser Stelle erhält die Statistik nur die Bestätigung, dass die benötigte Zeit in mUnitOpt erfasst ist>>>
		TimeAdd()  'if my pause is down to 30 minutes this might decrease the stored times
		boShowEval = False

		If gNotify.Frame_mAction.Type = clsFrameAction.menuType.CorrectEntry Then
			'this is a correct entry of a user voc list file just created
			boShowEval = True 'this is not an evaluation but the return code to con
			' In this branch boShowEval means "continue with the unit", not evaluation.
			gNotify.Frame_mAction.SetContUnit(gNotify.Train_mstrSaveUnitPathFile, mUnitOpt.mblnThisIsTutUnit)
		ElseIf mUnitOpt.IsRunningExam Or Not mUnitOpt.IsExam Then
			' The save prompt appears only while words are left unlearned. Otherwise boShowEval
			' stays False.
			If mUnitOpt.mintLearned < mAbfs.Count Then
				Select Case mUnitOpt.SaveUnitMsg()
					' Cancel keeps the lesson running: the pending frame action and shutdown
					' request are dropped, and the pause is ended.
					Case MsgBoxResult.Cancel
						gNotify.Frame_mAction.Clear()
						gNotify.Frame_mblnShutDown = False
						PauseEnd()
						Exit Sub
					Case MsgBoxResult.Yes : boShowEval = True
					Case Else : boShowEval = False 'because boDoSave and boSaveDone must be the same in th below code
				End Select
			End If
		End If

		If mUnitOpt.IsExamOrView Then PreserveScreen()


		'************** Beaw not to terminate threads and tasks of mGapScreenIsActive ***********
		mblnAbfRunning = False
		tmrExam.Enabled = False
		tmrHapiError.Enabled = False

		clsMedia.StopAudio()

		clsMedia.StopVideo()
		If frmMedShow.Visible Then
			frmMedShow.HideForm()
		End If
		If mUnitOpt.IsTraz Then
			mGame.StopTimer()
			mGame.SendToBack()
			mGame.Dispose()
			mGame = Nothing
		End If
		gMusic.Play(clsMusic.menuEvent.Session, gOptionsOpt, gUser, genuTT.None)

		If boShowEval Then
			' ------------------------
			'Moved down here so that the nothing screen appears first
			' ---------------------
			SaveUnitLocal()
			'we can later make a finer selection in filter after evaluation is done
			mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Filter
			FormHide(Me, genuForm.Connect)
		Else
			' Without a save, the unit file is deleted.
			SecureKill(gNotify.Train_mstrSaveUnitPathFile)
		End If

		' Evaluation opens only when at least one word is learned. It runs modeless, so nothing
		' here can wait for its result.
		If Not gNotify.Frame_mblnShutDown And Not boShowEval Then
			If mUnitOpt.IsFinishedExam And mUnitOpt.meintTrainType <> genuTT.View Then
				mAbfs.RestoreExamResult()
				mUnitOpt.mintLearned = mAbfs.PrepareEvalForConnectExam
			End If
			If mUnitOpt.mintLearned > 0 And Not boShowEval Then
				'Gemacht wird hier die Konnexitätssstatistik
				boDoSave = True
				If mUnitOpt.meintTrainType = genuTT.View Then
					mUnitOpt.mintPoints = mAbfs.PrepareEvalForView(15)
				End If
			Else
				'Sometimes interest in would be too big as shown because relation
				'points passive delay is more or less constant, so this is used here
				'as a default
				mUnitOpt.mintTimeSum = 0
				boDoSave = False
			End If

			If boDoSave Then
				frmEvaluate.CallShow(mAct, mUnitOpt, mSysGroup)
			End If

			'The evaluation form can not be shown modal here
			'so save stuff cannot be done after return from there
		End If

		'************************* Clear before hide trick ********************
		'Delete inner vps to save memory and angular shape of connect picture
		MousePointerHourglass()

		'This is inserted since otherwise other screens may
		'be visible for a short time
		SuspendLayout()

		MChoiceClearDot()

		' The picture arrays are 1-based up to mintNPicLoaded.
		For i = 1 To mintNPicLoaded
			mblnPicTextClear(i) = True
			picText(i).Visible = False
			vsbText(i).Visible = False
		Next i

		ClearVP()

		mVF.ShowChapter(mAct, 0, mUnitOpt, gOptionsOpt, gUser)

		mExam.Hide()
		mGraphStateLearn.mblnVisible = False

		mblnPicConnectClear = True
		meintRecResult = menuRecResult.None

		picConnect.Invalidate()
		ResumeLayout()

		FormHide(Me, genuForm.Connect)

		' Shutdown takes precedence. Otherwise the next screen depends on whether the unit was
		' saved, evaluated or discarded.
		If gNotify.Frame_mblnShutDown Then
			gfrmFrame.ShutDown()
		ElseIf boShowEval Then
			'After end of creation of a correct user list entry
			'start editing of voc file
			If gNotify.Frame_mAction.Type = clsFrameAction.menuType.CorrectEntry Then
				gfrmFrame.mmuEditVoc_Click(gfrmFrame.mmuEditVoc, New EventArgs)
			ElseIf mUnitOpt.mblnThisIsTutUnit And Not gShow.FilterNormal Then
				gfrmFrame.SaveVFOptAndDispose()
				gfrmFrame.ShowMenu(1, 2)
			Else
				gfrmFrame.ShowMenu(3, 3)
			End If
		ElseIf boDoSave Then
			gfrmFrame.ShowMenu(3, 3)
		Else
			If mUnitOpt.mblnThisIsTutUnit Then
				mAct.LoadTutResultsAndTutorial()
				mAct.SaveVFOpt(True, True)
			Else
				mAct.SaveVFOpt(False, True)
			End If
			FormClose(Me)
			gfrmFrame.ShowMenu(3, 3)
		End If

		Exit Sub
ErrH:
		'Not yet reached somehow the notifier
		ErrorMsg(genuErrorLevel.OnlyForDeveloper, New ApplicationException(Ty("Fehler{{error}} beim Abbrechen der Lektion§00201§")), "", "")
		Resume Next
	End Sub
	Private Sub AutoSaveCheck()
		If gOptionsOpt.mblnAutoSaveUnit Then
			' For example 5 minutes gives a 300-second gap since the last save. A setting of 0
			' saves on every check.
			If Now.Subtract(gNotify.Train_mdtmSaveUnitDate).TotalSeconds >= 60 * gOptionsOpt.mshoAutoSaveUnitMin Then
				SaveUnitLocal()
			End If
		End If
	End Sub

	Friend Sub mmuOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mmuOptions.Click
		PauseBegin()
		MousePointerHourglass()
		clsMedia.StopAudio()
		clsMedia.StopVideo()
		If Not (frmOptions.Visible) Then
			frmOptions.CallShow(False)
			OptionsSet()
		End If
		PauseEnd()
		'No resize of Vps  necessary since other pictures are further down
		RestorePictures()
		If mUnitOpt.IsExamOrView Then picBox.Invalidate()
		MousePointerDefault()
	End Sub

	Friend Sub RefreshTextAndIPA()
		'Notice that if resize is hidden by hourglass users will be confused
		'and interprete Hourglass as not reacted
		RestorePictures()
	End Sub

	Private Sub picBox_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picBox.MouseDown
		If mblnGameRunning Then Exit Sub
		Dim i As Integer
		If mUnitOpt.IsExamOrView Then
			mScreens.mintNextScreen = mExam.TaskOfPos(e.X, e.Y)
			Select Case mScreens.mintNextScreen
				' -1 restores the current task highlight, a positive value opens that screen, and
				' 0 does nothing.
				Case -1 : mExam.CurTask = mintIScreen : picBox.Invalidate() : Exit Sub
				Case Is > 0 : ToDoExam(False) : Exit Sub
			End Select
		Else
			' Dropping into a box is allowed only after the solve step, or when solving is turned
			' off.
			If mintSolved > 0 Or gOptionsOpt.mblnSolveOmit Then
				' Box from x, clamped to 0..BoxLearned. For example gap 40, WSum 100, PicXMin 10
				' and x 150 give (150+40-100-10)/40 = 2.
				i = MinMaxInt(Int((e.X + mGraphData.mintBaseGapX - mGraphData.mintBaseWSum - mGraphData.msngPicXMin) _
				 / mGraphData.mintBaseGapX), 0, mSysGroup.BoxLearned)
				PutIntoBox(i)
			End If
		End If
	End Sub

	Private Sub picConnect_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picConnect.MouseDown
		If mblnGameRunning Then Exit Sub
		' Child coordinates are shifted by Left and Top so the shared handlers always work in this
		' control's frame.
		frmConnect_MouseDown(Me, New MouseEventArgs(e.Button, 0, e.X + picConnect.Left, e.Y + picConnect.Top, 0))
	End Sub

	Private Sub picConnect_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picConnect.MouseMove
		If mblnGameRunning Then Exit Sub
		frmConnect_MouseMove(Me, New MouseEventArgs(e.Button, 0, e.X + picConnect.Left, e.Y + picConnect.Top, 0))
	End Sub

	Private Sub picConnect_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picConnect.MouseUp
		If mblnGameRunning Then Exit Sub
		frmConnect_MouseUp(Me, New MouseEventArgs(e.Button, 0, e.X + picConnect.Left, e.Y + picConnect.Top, 0))
	End Sub


	Private Sub picText_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles picText_1.DoubleClick
		If mblnGameRunning Then Exit Sub
		' The mouse down event always Follows After the doubleclick event
	End Sub

	Private Sub picText_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picText_1.MouseDown
		Dim boAction As Boolean, intNPic As Integer, oHalf As clsHalf
		Dim intAbsX As Integer, intAbsY As Integer, intIPrin As Integer
		Dim eintCont As clsMedia.menuCheckFor

		intNPic = IndexOfName(CType(sender, PictureBox).Name)

		If mblnGameRunning Then Exit Sub
		' The picture is only marked here. Solving follows further down, for a left click, if no
		' media or symbol action used the click.
		If mUnitOpt.meintTrainType = genuTT.MChoice And mintSolved = 0 And intNPic > 1 And e.Button = MouseButtons.Left Then
			mintLinkFrom = 1
			mintLinkTo = intNPic
			mintLinkLR(1) = intNPic
			MChoiceDrawDot(mintLinkTo, menuMChoiceBorderType.Selected, -1, menuMChoiceBorderType.None)
			Refresh()
		End If

		oHalf = HalfOfPic(intNPic)
		If oHalf Is Nothing Then Exit Sub

		'The current line in the box is invisible and
		'can be viewed yet and text may not be directed to or created from hidden text
		ActivateHalf(oHalf, False, True)

		' These convert to content coordinates: insets are removed and the scroll offset
		' mintCurTop is added.
		intAbsX = e.X - mVPLayoutArgs(oHalf.meintCT).mintInsetX_Px
		intAbsY = e.Y + oHalf.mVP.mintCurTop - mVPLayoutArgs(oHalf.meintCT).mintInsetY_Px


		If oHalf.mVP.mintNPrin = 0 Then Exit Sub
		'this reacts to clicking mouse on a masker symbol and  / or translation

		boAction = False
		' Symbols are tried on every layer before text, and the first hit ends the search.
		For intIPrin = 1 To 2 Step 1 'Versuche zunächst bei allen die masker auszuführen
			Select Case intIPrin
				Case 1 : eintCont = clsMedia.menuCheckFor.Symbol
				Case 2 : eintCont = clsMedia.menuCheckFor.Text
			End Select
			Select Case clsMedia.PlayMediaOrInfo(mAct, mVF, oHalf.mVP, oHalf.mshoLang, intAbsX, intAbsY, e.Button _
			 , eintCont, Me, mUnitOpt, gOptionsOpt, oHalf.meintCT, mControlBlock)
				Case clsMedia.menuResult.MediaPlayed : boAction = True : Exit For
				Case clsMedia.menuResult.SymbolInf : boAction = True : CalcVP(oHalf, True, -1) : Exit For
				Case clsMedia.menuResult.SymbolPhr
					boAction = True
					If oHalf.meintCT = genuCT.QU Then
						cmdAddSent_Click(mControlBlock.cmdAddSentQ1, New EventArgs)
					Else
						cmdAddSent_Click(mControlBlock.cmdAddSentA1, New EventArgs)
					End If
					Exit For
			End Select
		Next intIPrin
		If boAction Then Exit Sub

		Select Case mUnitOpt.meintTrainType
			Case genuTT.View
				' A left click marks the half as viewed, and any other button clears the mark.
				oHalf.mblnViewNow = e.Button = MouseButtons.Left
				If e.Button = MouseButtons.Left Then
					Select Case gOptionsOpt.mshoAudioPlayMode(0)
						Case 3, 4 'we must give the click a chance
							clsMedia.PlayFirstMx3(mAct, mVF, oHalf.mVP, oHalf.mshoLang, oHalf.meintCT, oHalf.mstrVocMx, oHalf.mstrSentMx, True, False, False, oHalf.meintCont, True, mUnitOpt, gOptionsOpt, oHalf.meintCT, mControlBlock, TriState.UseDefault, False, Nothing)
					End Select
				End If

			Case genuTT.MChoice
				If e.Button = MouseButtons.Left Then cmdSolve_Click(cmdSolve, New EventArgs)
			Case Else
		End Select

	End Sub

	Private Sub MarkGapsInView2(ByVal vHalf As clsHalf, ByVal vintIPic As Integer, ByVal vintX_px As Integer, ByVal vintY_px As Integer)
	End Sub


	Private Sub picText_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picText_1.MouseMove
		Dim i As Integer
		i = IndexOfName(CType(sender, PictureBox).Name)
		If mblnGameRunning Then Exit Sub

		Dim oHalf As clsHalf = HalfOfPic(i)
		If oHalf Is Nothing Then Exit Sub

		If oHalf.mVP IsNot Nothing Then
			oHalf.mVP.Pic_MouseMove(picText(i), e, mVPLayoutArgs(oHalf.meintCT), True, mUnitOpt.mblnHapiUse)
		End If

		'ConnectMouseMove doesn't give x&y relative to the form
		frmConnect_MouseMove(Me, New MouseEventArgs(e.Button, 0, e.X + picText(i).Left, e.Y + picText(i).Top, 0))
	End Sub

	Private Sub picText_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picText_1.MouseUp
		Dim i As Integer
		i = IndexOfName(CType(sender, PictureBox).Name)

		If mblnGameRunning Then Exit Sub
		'The below is for game events
		'ConnectMouseMovethen can react on the properties of a mouse up event but not provide x&y
		frmConnect_MouseUp(Me, New MouseEventArgs(e.Button, 0, e.X + picText(i).Left, e.Y + picText(i).Top, 0))
	End Sub
End Class
