' Keeps the training control's timing, autosave, superlearning schedule, input-box keys and
' picture painting in step. PauseEnd moves every stored deadline forward by the paused time, so
' the last break, the last key, the exam offset and the superlearning dates ignore the pause.
' PreOutputFrame and PostOutputFrame bracket an output by calling PauseBegin and PauseEnd, and
' PauseEnd expects mPause to exist. Every rtfInput event first checks for a running game, which
' takes focus back to picScreen, or a Traz key lock, which swallows the key. Only then do the
' handlers reach the style, special-character, solve and spell-check helpers. The Paint handlers
' pick what to draw from the content type of the sender.
Partial Friend Class uctTraining
	Inherits System.Windows.Forms.UserControl
	Implements IMediaForm
	
	''' <summary>
	''' Adds the pause length to each time reference, so intervals measured from them leave out the
	''' pause. For example, a 30 s pause moves the last-break date, the last-key date and, in
	''' superlearning, all four next-super dates 30 s later, and it adds 30 to the exam offset.
	''' </summary>
	Private Sub PauseEnd()
		
		Dim vdtmTotalElapsed As System.TimeSpan
		Dim vintType As Short
		
		If mPause Is Nothing Then
			
			' Reached when PauseEnd runs without a matching pause object; no date is shifted then.
			UnexpectedCase("")
			
		Else
			
			vdtmTotalElapsed = mPause.TimeElapsed
			
			mdtmLastBreakDate = mdtmLastBreakDate.Add(vdtmTotalElapsed)
			mdtmLastKeyDate = mdtmLastKeyDate.Add(vdtmTotalElapsed)
			' The offset takes whole seconds, so CInt rounds the pause; for example 12.6 s adds
			' 13.
			mUnitOpt.ExamOffsetAdd(CInt(vdtmTotalElapsed.TotalSeconds))
			
			If mUnitOpt.meintTrainType = genuTT.Super Then
				' Indices 0 to 3 are the four scheduled superlearning steps, the same range that
				' NextSuperDelay reschedules.
				For vintType = 0 To 3
					mdtmNextSuperDate(vintType) = mdtmNextSuperDate(vintType).Add(vdtmTotalElapsed)
				Next vintType
			End If
			
			' Finish runs only after every date has been shifted and receives the timers,
			' stopwatches, game and unit options.
			mPause.Finish(tmrExam, tmrSuper, mStopWatchQ, mStopWatchQA, mGame, mUnitOpt)
			
		End If
		
	End Sub
	
	''' <summary>
	''' Saves only when autosave is on and at least the set number of minutes has passed since the
	''' last save; with 5 minutes the threshold is 300 seconds.
	''' </summary>
	Private Sub AutoSaveCheck()
		
		If gOptionsOpt.mblnAutoSaveUnit Then
			
			If Now.Subtract(gNotify.Train_mdtmSaveUnitDate).TotalSeconds >= 60 * gOptionsOpt.mshoAutoSaveUnitMin Then
				
				SaveUnitLocal()
				
			End If
			
		End If
		
	End Sub
	
	''' <summary>
	''' Writes the unit and the vocabulary file options, passing True as the first SaveVFOpt
	''' argument only for a tutorial unit.
	''' </summary>
	Private Sub SaveUnitLocal()
		
		mUnitOpt.Save(gNotify.Train_mstrSaveUnitPathFile, mAct.mTutorial, True)
		If mUnitOpt.mblnThisIsTutUnit Then
			mAct.SaveVFOpt(True, True)
		Else
			mAct.SaveVFOpt(False, True)
		End If
		
		' Resetting this date restarts the autosave interval that AutoSaveCheck measures,
		' whichever path led to the save.
		gNotify.Train_mdtmSaveUnitDate = Now
		
	End Sub
	
	
	''' <summary>
	''' Lights only the verdict button that matches mshoSuperFate: 1 is right, -1 wrong and 2
	''' learned. Any other value leaves all three off.
	''' </summary>
	Private Sub SuperEnableCmd(ByVal vblnFromAskNextVoc As Boolean)
		
		mControlBlock.Button(clsControlBlock.menuButton.SuperRight).State = IIfInt(mshoSuperFate = 1, 1, 0)
		mControlBlock.Button(clsControlBlock.menuButton.SuperWrong).State = IIfInt(mshoSuperFate = -1, 1, 0)
		mControlBlock.Button(clsControlBlock.menuButton.SuperLearned).State = IIfInt(mshoSuperFate = 2, 1, 0)
		
		' While the superlearning timer runs, or when called from asking the next item, the button
		' gets state 0 and the stop caption; otherwise it gets state 1 and the resume caption.
		mControlBlock.Button(clsControlBlock.menuButton.SuperPauseResume).State = IIfInt(tmrSuper.Enabled Or vblnFromAskNextVoc, 0, 1)
		mControlBlock.Button(clsControlBlock.menuButton.SuperPauseResume).Text = IIfStr(tmrSuper.Enabled Or vblnFromAskNextVoc, Ty("{{Superlearning-Ablauf}} Anhalten§03549§"), Ty("{{Superlearning-Ablauf}} Fortsetzen§03550§"))
		
	End Sub
	
	''' <summary>
	''' Restarts the superlearning timer. If the current step's due time has already passed, that
	''' step moves to now, and the gaps to the later steps are kept.
	''' </summary>
	Private Sub NextSuperDelay()
		
		Dim vstySuperDelay(0 To 3) As Double
		Dim vdouSuperDelayElapsed As Double
		Dim vintCtr As Integer
		Dim vintIndex As Integer
		
		' Clamping to 0..2 guarantees that at least one later step exists; for example, an index
		' of 5 becomes 2.
		vintIndex = MinMaxInt(mintSuperIndex, 0, 2)
		
		vdouSuperDelayElapsed = mdtmNextSuperDate(vintIndex).Subtract(Now).TotalSeconds
		' A negative value means the step is overdue. Example: index 1 with t1 = now-10s, t2 =
		' now+20s, t3 = now+50s gives gaps of 30 s and 30 s, so t1 becomes now, t2 now+30s and t3
		' now+60s.
		If vdouSuperDelayElapsed < 0 And vintIndex < 3 Then
			
			' The gaps are captured before any date is overwritten, because each gap is measured
			' from the previous date.
			For vintCtr = vintIndex + 1 To 3
				vstySuperDelay(vintCtr) = mdtmNextSuperDate(vintCtr).Subtract(mdtmNextSuperDate(vintCtr - 1)).TotalSeconds
			Next vintCtr
			
			mdtmNextSuperDate(vintIndex) = Now
			For vintCtr = vintIndex + 1 To 3
				mdtmNextSuperDate(vintCtr) = mdtmNextSuperDate(vintCtr - 1).AddSeconds(vstySuperDelay(vintCtr))
			Next vintCtr
			
		End If
		
		' Records when this delay started, and the timer then ticks every 50 ms.
		mdtmSuperStartDate = Now
		
		tmrSuper.Interval = 50
		tmrSuper.Enabled = True
		
	End Sub
	
	''' <summary>
	''' Starts from the base layout scale. Unless the option is 0, it lays out the question, then
	''' the answer (not in a running exam), then the visible translation, and after each layout it
	''' lets ReduceTo lower the current scale from that pane. SetMaximum applies last.
	''' </summary>
	Friend Sub EqualizeScale()

        ' Copying first means the early exit still leaves the current scale equal to the base
        ' scale.
        mCurVPLayoutScale.CopyFrom(mVPLayoutScale)
		
		If gOptionsOpt.mshoEqualizeScale = 0 Then
			Exit Sub
		End If
		
		CallLayout(genuCT.QU)
        mCurVPLayoutScale.ReduceTo(mVP(genuCT.QU))
        If Not mUnitOpt.IsRunningExam Then
			CallLayout(genuCT.AN)
            mCurVPLayoutScale.ReduceTo(mVP(genuCT.AN))
        End If
		If mblnTranslationVisible Then
			CallLayout(genuCT.TR)
            mCurVPLayoutScale.ReduceTo(mVP(genuCT.TR))
        End If
		
		mCurVPLayoutScale.SetMaximum(gOptionsOpt)
		
	End Sub
	
	''' <summary>
	''' Adds the time since the previous key to mdblKeyTimeSub, capped at 0.6 s, so long pauses for
	''' thought are not counted. Keys 0.25 s apart add 0.25, and keys 3 s apart add 0.6. While the
	''' date is still at its minimum, the call only sets the date.
	''' </summary>
	Friend Sub AddKeyTime()
		
		If mdtmLastKeyDate > DtmMinValue() Then
			mdblKeyTimeSub = mdblKeyTimeSub + MinMaxDbl(Now.Subtract(mdtmLastKeyDate).TotalSeconds, 0, 0.6)
		End If
		mdtmLastKeyDate = Now
		
	End Sub
	
	''' <summary>
	''' Reveals the solution in rtfInput one character at a time, or one word at a time when
	''' vblnWord is True. It walks the typed text (index 0) and the solution (index 1) side by side,
	''' takes a bracketed tag as one unit and remembers the latest [sty ...] tag on each side. At
	''' each mismatch it removes the extra typed unit or inserts the solution unit.
	''' </summary>
	Friend Sub SolveChar(ByVal vblnWord As Boolean)
		
		Dim vstrFillIn(0 To 1) As String
		Dim vstrPart(0 To 1) As String
		Dim vstrPartSty(0 To 1) As String
		Dim vintLoc(0 To 1) As Integer
		Dim vintLocOld(0 To 1) As Integer
		Dim vintCurPos As Integer
		Dim vintENPos As Integer
		Dim val As Integer
		Dim vblnHope As Boolean
		
		' Without a visible input box and an active gap there is nothing to solve, so only the
		' error sound plays.
		If Not rtfInput.Visible Or IsNothing(mActiveFillIn) Then
			
			clsAudio.PlayErrorSound()
			
		Else
			
			mRTF.FromControl(rtfInput, mVF.Stys)
			vstrFillIn(0) = mRTF.ToVocFormat(mVF.Stys, False, False, False)
			vstrFillIn(1) = mActiveFillIn.mstrSolve
			' Paragraph tags in the solution become "; " so that they can match typed text.
			vstrFillIn(1) = SReplace(vstrFillIn(1), "[par]", "; ", False)
			
			For val = 0 To 1
				' Both sides start in the default style for the gap's language and context, at
				' position 1 because Mid is 1-based.
				vstrPartSty(val) = mVF.DefSty(mActiveFillIn.mintLang, DefStyContext, True)
				vstrPart(val) = ""
				vintLoc(val) = 1
				vintENPos = 0
			Next val
			vintCurPos = 0
			vblnHope = False
			
			Do 
				
				' Reads the next unit of each side: a single character or a whole [..] tag. Style
				' tags are stored and skipped, other tags end the read as one unit, and past the
				' end the unit is empty.
				For val = 0 To 1
					vintLocOld(val) = vintLoc(val)
					Do 
						
						If vintLoc(val) > Len(vstrFillIn(val)) Then
							vstrPart(val) = ""
							Exit Do
						Else
							vstrPart(val) = Mid(vstrFillIn(val), vintLoc(val), 1)
						End If
						
						If vstrPart(val) <> "[" Then
							vintLoc(val) = vintLoc(val) + 1
							Exit Do
						Else
							vintENPos = InStr(vintLoc(val) + Len("["), vstrFillIn(val), "]")
							' If there is no closing bracket, the unit is just the "[" character;
							' otherwise it runs through the "]".
							vintENPos = IIfInt(vintENPos > 0, vintENPos, vintLoc(val)) + 1
							vstrPart(val) = Mid(vstrFillIn(val), vintLoc(val), vintENPos - vintLoc(val))
							vintLoc(val) = vintENPos
							
							If StrBeginsWith(vstrPart(val), "[sty ", True) Then
								vstrPartSty(val) = vstrPart(val)
							Else
								Exit Do
							End If
							
						End If
					Loop 
				Next val
				
				' Counts the compared units; the count becomes the caret position afterwards.
				vintCurPos = vintCurPos + 1
				
				If vstrPart(0) <> vstrPart(1) Then
					
					' In word mode, once something has changed, a typed space meeting the end of
					' the solution ends the word.
					If vblnWord And vblnHope And vstrPart(1) = "" And vstrPart(0) = " " Then
						Exit Do
					End If
					
					' When the solution has ended but the typed text goes on, the extra typed unit
					' is replaced by its style tag and so removed, and the count does not advance.
					If vstrPart(1) = "" Then
						
						vstrFillIn(0) = Strings.Left(vstrFillIn(0), vintLocOld(0) - 1) & vstrPartSty(0) & Mid(vstrFillIn(0), vintLoc(0))
						vintLoc(0) = vintLocOld(0) + Len(vstrPartSty(0))
						vintCurPos = vintCurPos - 1
						
					Else
						
						' Otherwise the solution unit goes in front of the typed unit, wrapped in
						' the solution's style and followed by the typed text's style. The typed
						' unit stays and is compared again in the next round.
						vstrFillIn(0) = Strings.Left(vstrFillIn(0), vintLocOld(0) - 1) & vstrPartSty(1) & vstrPart(1) & vstrPartSty(0) & Mid(vstrFillIn(0), vintLocOld(0))
						vintLoc(0) = vintLocOld(0) + Len(vstrPartSty(1) & vstrPart(1) & vstrPartSty(0))
						
					End If
					
					' Character mode stops at the first inserted non-space, or else at the second
					' change. Word mode stops right after inserting a space that follows an
					' earlier change.
					If vblnWord Then
						If vblnHope And vstrPart(1) = " " Then
							Exit Do
						End If
					ElseIf vblnHope Or vstrPart(1) <> " " Then 
						vblnHope = True
						Exit Do
					End If
					vblnHope = True
					
				End If
				
			Loop Until vstrPart(0) = "" And vstrPart(1) = ""
			
			' Reaching the end without any change means the input already matched, and the error
			' sound plays.
			If Not vblnHope Then
				clsAudio.PlayErrorSound()
			End If
			
			' The edited tag text is simplified and rendered back with the gap's scale and,
			' outside a running exam, with its special-character marks.
			mRTF.FromVocFormat(StyleSimplify(vstrFillIn(0)), mVF.DefSty(mActiveFillIn.mintLang, DefStyContext, True), True, False, mVF.Stys)
			mRTF.ToControl(rtfInput, -1, mActiveFillIn.mintScaleAddOfCT(genuCT.QU), IIfStr(mUnitOpt.IsRunningExam, "", mActiveFillIn.mstrSpChMark), mVF.Stys, mVF.MainCS(mActiveFillIn.mintLang), gColors, False)
			
			' Places the caret after the last compared unit, and never below 0.
			rtfInput.SelectionStart = MaxInt(vintCurPos, 0)
			rtfInput.SelectionLength = 0
			
			SecureSetFocus(rtfInput)
			
		End If
		
	End Sub
	
	''' <summary>
	''' Simulates a click on the pause/resume button, but only in superlearning while its timer
	''' runs.
	''' </summary>
	Friend Sub SuperPause()
		
		If meintExactTrainType = menuExactTrainType.Super And tmrSuper.Enabled Then
			cmdSuperPauseResume_Click(cmdSuperPauseResume, New System.EventArgs())
		End If
		
	End Sub
	
	Friend Sub PicHapiInvalidate()
		
		picHAPIUser.Invalidate()
		
	End Sub
	
	''' <summary>
	''' One handler paints all the text and speech pictures. CTOfPic maps the sender to its content
	''' type, and that type decides what is drawn.
	''' </summary>
	Private Sub picText_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picHAPIUser.Paint, picTextMC.Paint, picTextQU.Paint, picTextAN.Paint, picTextTR.Paint, picHAPIGiven.Paint
		
		Dim vintCT As genuCT
		Dim vintPic As Short
		Dim vblnOscShown As Boolean
		Dim vSpeechMatch As clsSpeechMatch
		Dim vWavPaintArgs As clsWavPaintArgs
		
		vintCT = CTOfPic(sender)
		vintPic = mshoPicOfCT(vintCT)
		
		Select Case vintCT
			
			Case genuCT.HAPIGiven
				
				If Not mSpeech Is Nothing Then
					mSpeech.Paint(e.Graphics, picHAPIGiven)
				End If
				
			Case genuCT.HAPIUser
				
				' The box counts as empty until a branch draws recording progress, a recognition
				' result or the user's waveform; only an empty box gets the hint text.
				vblnOscShown = True
				
				If Not mWavRecording Is Nothing AndAlso mWavRecording.Status = clsWavRecording.menuStatus.Recording Then
					
					mWavRecording.PaintProgress(picHAPIUser, e.Graphics)
					vblnOscShown = False
					
				ElseIf UsingHAPI Then
					
					If Not mHAPINet Is Nothing Then
						If Not mHAPINet.IsEmpty Then
							If Not mHAPIResult Is Nothing Then
								vSpeechMatch = Nothing
								' The speech match is passed only in Speak mode; in every other
								' mode the result is painted with Nothing.
								If meintExactTrainType = menuExactTrainType.Speak And Not mSpeech Is Nothing Then
									vSpeechMatch = mSpeech.Match
								End If
								mHAPIResult.Paint(e.Graphics, picHAPIUser, True, vSpeechMatch)
								vblnOscShown = False
							End If
						End If
					End If
					
				Else
					
					If Not mWavFileUser Is Nothing Then
						If mWavFileUser.mblnHeaderLoaded Then
							vWavPaintArgs = New clsWavPaintArgs(picHAPIUser, True, 0, 0, mWavFileUser, -1, -1)
							mWavFileUser.PaintOscillation(e.Graphics, vWavPaintArgs, 1, False, True, False, True, False, -1, -1, Nothing, Nothing, Nothing, 1, Nothing, Nothing, True)
							vblnOscShown = False
						End If
					End If
					
				End If
				
				If vblnOscShown And Not mSpeech Is Nothing Then
					If cmdRecordLarge.Visible Or cmdRecordSmall.Visible Then
						
						' The hint renderer is built once, on first need. Its maximum width is
						' fixed at 90% of the box width at that moment.
						If mTextRendererSpeak Is Nothing Then
							mTextRendererSpeak = New clsTextRendererMultiLine(1, 1)
							With mTextRendererSpeak
								.Font = NewSecureFont("Arial", 8)
								.Text = Ty("Bitte klicken Sie auf das Mikrofon-Symbol und sprechen Sie den Text nach!§08833§") & vbNewLine & Ty("Anschließend können Sie Ihre Aufnahme mit der vorgegebenen Vertonung vergleichen.§08834§")
								.WidthMax = CInt(0.9 * picHAPIUser.ClientRectangle.Width)
							End With
						End If
						
						' Centres the hint by halving the leftover space; a 200x100 box with
						' 150x40 text is drawn at 25,30.
						mTextRendererSpeak.DrawText(e.Graphics, (picHAPIUser.ClientRectangle.Width - mTextRendererSpeak.RealXMaxExtent(Integer.MinValue, Integer.MinValue)) \ 2, (picHAPIUser.ClientRectangle.Height - mTextRendererSpeak.RealYMaxExtent(Integer.MinValue, Integer.MinValue)) \ 2, Color.Gray, clsTextRendererMultiLine.menuAlignX.Left, False)
						
					End If
				End If
				
			Case Else
				
				' A pane marked as cleared gets only its back colour.
				If mblnPicTextClear(vintPic) Then
					
					e.Graphics.Clear(picText(vintPic).BackColor)
					Exit Sub
					
				Else
					
					Dim vblnWithCaret As Boolean
					
					' Only typing and speaking modes draw a caret; any other mode leaves the flag
					' False.
					Select Case meintExactTrainType
						Case menuExactTrainType.Super, menuExactTrainType.Oral
							vblnWithCaret = False
						Case menuExactTrainType.Written, menuExactTrainType.Dictation, menuExactTrainType.Speak
							vblnWithCaret = True
					End Select
					
					Dim vintCol As Short
					' The same picture index, clamped to 0..3, selects the scrollbar and the
					' drawing size.
					vintCol = MinMaxSho(mshoPicOfCT(vintCT), 0, 3)
					
					Dim vsngFadeFac As Single
					' Without a fader, the factor is 1 and the text is drawn fully.
					If Not mFader Is Nothing Then
						vsngFadeFac = mFader.FadeFacOfPic(picText(vintPic))
					Else
						vsngFadeFac = 1
					End If
					
					mVP(vintCT).Paint(vintCT, False, e.Graphics, vsbText(vintCol), 0, 0, mVPLayoutArgs(vintCT), clsVPPaintArgs.menuOutOfCanvasAction.StopAtSBottom, picText(vintCol).ClientRectangle.Width, picText(vintCol).ClientRectangle.Height, mblnTransTask, mHalfQU.mstrTransMx, mHalfAN.mstrTransMx, False, rtfInput.Visible, vblnWithCaret, True, vsngFadeFac, picText(vintCol).BackColor, mActiveFillIn, mintActiveMChoice, Nothing, 0, 1, 1, Nothing)
					
				End If
				
		End Select
		
	End Sub
	
	''' <summary>
	''' Exam units paint the exam panel; other units paint the box graph.
	''' </summary>
	Private Sub picBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picBox.Paint
		
		If mUnitOpt.IsExam Then
			mExam.Paint(e.Graphics, picBox, mAbfs, ToolTip1)
		Else
			mGraphStateLearn.Paint(e.Graphics, mGraphData, gGraphStyleLearn, Nothing, True, False)
		End If
		
	End Sub
	
	Private Sub picSpecialChar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picSpecialChar.Paint
		
		If Not mSpecialChar Is Nothing Then
			mSpecialChar.Paint(e.Graphics, mVF.Stys)
		End If
		
	End Sub
	
	''' <summary>
	''' The card jump between boxes animates only with the animation option on, the box visible, and
	''' outside superlearning and Traz units. The length option is divided by 100, so 150 gives 1.5.
	''' </summary>
	Private Sub GraphJumpCall(ByVal vintBoxFrom As Integer, ByVal vintBoxTo As Integer, ByVal vblnDoubleCard As Boolean)
		
		If gOptionsOpt.mblnBoxAnim And picBox.Visible And mUnitOpt.meintTrainType <> genuTT.Super And Not mUnitOpt.IsTraz Then
			mGraphStateLearn.Jump(picBox, mGraphData, gGraphStyleLearn, gOptionsOpt.mblnBoxShowNums, vintBoxFrom, vintBoxTo, 1, vblnDoubleCard, gOptionsOpt.msngBoxAnimLen / 100)
		End If
		
	End Sub
	
	''' <summary>
	''' While a game runs, focus goes back to picScreen; otherwise the style display follows the
	''' caret.
	''' </summary>
	Private Sub rtfInput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtfInput.Click
		
		If mblnGameRunning Then
			SecureSetFocus(picScreen)
		Else
			ShowStyle()
		End If
		
	End Sub
	
	''' <summary>
	''' On entry outside a game, the style display is refreshed and SetCmdFocus(False) is called.
	''' </summary>
	Private Sub rtfInput_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtfInput.Enter
		
		If mblnGameRunning Then
			SecureSetFocus(picScreen)
		Else
			ShowStyle()
			SetCmdFocus(False)
		End If
		
	End Sub
	
	''' <summary>
	''' Works in this order: key timing, the solve and learned shortcuts, Delete and Shift+Enter,
	''' then the special-character function keys. Any exception is reported through ErrorMsg and not
	''' passed on out of the event.
	''' </summary>
	Private Sub rtfInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtfInput.KeyDown
		
		Dim vstrChar As Char
		Dim vintFound As Integer
		Dim vintWordEN As Integer
		Dim vintIndex As Integer
		Dim vsngPerCent As Single
		
		If mblnGameRunning Then
			
			SecureSetFocus(picScreen)
			
		ElseIf mUnitOpt.IsTraz AndAlso mGame.KeyLock Then
			
			' A key lock in a Traz unit swallows the key.
			e.Handled = True
			
		Else
			
			Try
				
				' Pressing only a modifier key does not count as typing time.
				Select Case e.KeyCode
					
					Case Keys.ShiftKey, Keys.ControlKey, Keys.Menu
						' ignore those keys
					Case Else
						AddKeyTime()
					
				End Select
				
				If gOptionsOpt.KeyMatch(e, clsOptionsOpt.menuKey.Solve) Then
					
                    cmdSolve_Click(cmdSolve, New System.EventArgs())
                    SetCmdFocus(Not mUnitOpt.IsExam)
					e.Handled = True
					
				ElseIf gOptionsOpt.KeyMatch(e, clsOptionsOpt.menuKey.Learned) And mUnitOpt.IsExam Then 
					
                    cmdLearned_Click(cmdLearned, New System.EventArgs())
                    SetCmdFocus(False)
					e.Handled = True
					
				End If
				
				If mVP(genuCT.QU).FillIns.Count <= 1 AndAlso Not e.Handled Then
					If gOptionsOpt.KeyMatch(e, clsOptionsOpt.menuKey.Solve) Then
						cmdSolve_Click(cmdSolve, New System.EventArgs())
                        SetCmdFocus(Not mUnitOpt.IsExam)
                        e.Handled = True
                    ElseIf mUnitOpt.IsExam AndAlso gOptionsOpt.KeyMatch(e, clsOptionsOpt.menuKey.Learned) Then
                        cmdLearned_Click(cmdLearned, New System.EventArgs())
                        SetCmdFocus(False)
                        e.Handled = True
                    End If
				End If
				
				If e.KeyCode = Keys.Delete And e.Shift And Not e.Control And Not e.Alt Then
					' (keymatch does not work)
					' Shift+Entf in der Tutorial-Lernung löscht die Vokabel
					mmuTutRemove_Click(mmuTutRemove, New System.EventArgs())
					
				ElseIf e.KeyCode = Keys.Delete And Not e.Shift And Not e.Control And Not e.Alt Then 
					' Delete in an empty input plays the error sound and is swallowed.
					If Len(rtfInput.Text) = 0 Then
						clsAudio.PlayErrorSound()
						e.Handled = True
					End If
					
				ElseIf e.KeyCode = Keys.Enter And e.Shift And Not e.Control And Not e.Alt Then 
					' Shift+Enter in der Eingabe zeigt das PerCent an, wenn sich die Eingabe
					' von der vorgegebenen Lösung unterscheidet.
					' Außerdem wird im SC-Evaluationsmodus auch das nächste Sonderzeichen markiert.
					If gOptionsOpt.mblnInputMarkShEnter Then
						' Selects the next special character: the first "x" in mstrSpChMark, up to
						' the next space or the end. For the mark "  xxx  " the selection starts
						' at offset 2 with length 3.
						ShowSpellCheck()
						' Das nächste Sonderzeichen markieren, falls vorhanden
						vintFound = InStr(mActiveFillIn.mstrSpChMark, "x")
						If vintFound > 0 Then
							rtfInput.SelectionStart = vintFound - 1
							vintWordEN = InStr(vintFound, mActiveFillIn.mstrSpChMark, " ")
							If vintWordEN = 0 Then
								rtfInput.SelectionLength = MaxInt(Len(mActiveFillIn.mstrSpChMark) - vintFound + 1, 0)
							Else
								rtfInput.SelectionLength = MaxInt(vintWordEN - vintFound, 0)
							End If
						End If
						rtfInput.Refresh()
					Else
						' Otherwise it computes the spelling percentage of the typed text against
						' the question's gaps, clamps it to 0..100 and turns on the percent
						' display.
						mRTF.FromControl(rtfInput, mVF.Stys)
                        vsngPerCent = mSpelling.Check(mRTF.mstrText, mVP(genuCT.QU).FillIns, mActiveFillIn, mVF.Lang(mActiveFillIn.mintLang).ISOLang, mVF.mshoMainCS(mActiveFillIn.mintLang), mVF.Stys, gOptionsOpt, "")
                        vsngPerCent = MinMaxSng(vsngPerCent, 0, 100)
                        mblnPerCentActive = True
                        ShowPercent()
                    End If
					e.Handled = True
					
				Else
					
					' A function key mapped in the special-character column inserts its character
					' and is swallowed.
					vstrChar = vbNullChar
					If Not mSpecialChar Is Nothing Then vstrChar = mSpecialChar.CharOfFuncKey(e, True, False, vintIndex)
					If vstrChar <> vbNullChar Then
						SpecialCharClicked(vstrChar)
						e.Handled = True
					End If
					
				End If
				
			Catch vExc As Exception
				
				ErrorMsg(genuErrorLevel.High, vExc, "", "")
				
			End Try
			
		End If
		
	End Sub
	
	''' <summary>
	''' Returns the phrase context only when a current query asks for a phrase; with no current
	''' query, or any other query, it returns the word context.
	''' </summary>
	Private Function DefStyContext() As clsVF.menuDefStyContext
		
		If Not mAbfCur Is Nothing Then
			If mAbfCur.AsksForPhr Then
				Return clsVF.menuDefStyContext.Phr
			End If
		End If
		Return clsVF.menuDefStyContext.Wrd
		
	End Function
	
	''' <summary>
	''' Passes each typed character to the RTF helper with the current style and the default style.
	''' Without an active gap, the default style comes from language 1 and the character set from
	''' entry 0.
	''' </summary>
	Private Sub rtfInput_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtfInput.KeyPress
		
		Dim vintLang As Integer
		Dim vintDefSty As Integer
		
		If mblnGameRunning Then
			
			SecureSetFocus(picScreen)
			
		ElseIf mUnitOpt.IsTraz AndAlso mGame.KeyLock Then
			
			e.Handled = True
			
		Else
			
			vintLang = 1
			If Not mActiveFillIn Is Nothing Then vintLang = mActiveFillIn.mintLang
			vintDefSty = mVF.DefStyInd(vintLang, DefStyContext)
			
			If Not IsNothing(mActiveFillIn) Then
				mRTF.RTFKeyPress(rtfInput, e, False, mintCurStyleAbf, -1, mActiveFillIn.mintScaleAddOfCT(genuCT.QU), False, mVF.Stys, vintDefSty, mVF.MainCS(mActiveFillIn.mintLang), gColors)
			Else
				mRTF.RTFKeyPress(rtfInput, e, False, mintCurStyleAbf, -1, 0, False, mVF.Stys, vintDefSty, mVF.MainCS(0), gColors)
			End If
			
		End If
		
	End Sub
	
	Private Sub rtfInput_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtfInput.KeyUp
		
		Dim vstrChar As Char
		Dim vintIndex As Integer
		
		vstrChar = vbNullChar
		
		If mblnGameRunning Then
			
			SecureSetFocus(picScreen)
			
		ElseIf mUnitOpt.IsTraz AndAlso mGame.KeyLock Then
			
			e.Handled = True
			
		Else
			
			' Sonderzeichen-Spalte emulieren
			If Not mSpecialChar Is Nothing Then vstrChar = mSpecialChar.CharOfFuncKey(e, False, True, vintIndex)
			If vstrChar <> vbNullChar Then
				SpecialCharClicked(vstrChar)
				e.Handled = True
			End If
			
			' Bei IME die Unterstriche nicht dazwischen malen, weil Tastendruck nicht erkennbar
			If Not IsNothing(mActiveFillIn) Then
				' With IME input, only Snapshot goes on to the spell-mark and style updates.
				If mVF.IMESupport(mActiveFillIn.mintLang) Then
					If e.KeyCode <> Keys.Snapshot Then
						
						Exit Sub
						
					End If
				End If
			End If
			
			' beim Learned-OK (Testzentrum)
			If Not IsNothing(mActiveFillIn) Then
				' Refreshes spell marks for a solved gap when permanent marking is on and either
				' Shift+Enter marking is off or a percent is shown. A finished exam refreshes them
				' whatever these options are.
				If mActiveFillIn.mblnSolved And ((gOptionsOpt.mblnInputMarkShEnter = False Or mUnitStat.lblPerCent.Text <> "") And gOptionsOpt.mblnInputMarkPerm) Or (mUnitOpt.IsFinishedExam) Then
					ShowSpellCheck()
				End If
			End If
			
			ShowStyle()
			
		End If
		
	End Sub
	
	Private Sub rtfInput_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtfInput.MouseUp
		
		If mblnGameRunning Then
			
			SecureSetFocus(picScreen)
			
		Else
			
			ShowStyle()
			
		End If
		
	End Sub
	
	''' <summary>
	''' Exam progress comes from the query list. Otherwise the value is the share of box steps
	''' already done, summed over all queries. Two queries in 5-box systems (10 steps) with 4
	''' remaining give 100 - 40 = 60%. With no boxes the label is cleared and 0 is stored.
	''' </summary>
	Private Sub ShowProgress(ByVal vGraphState As clsGraphState, ByVal lbl As Label)
		
		Dim vsngProgress As Single
		
		If mUnitOpt Is Nothing Or mAbfs Is Nothing Then
			Exit Sub
		End If
		
		If mUnitOpt.IsExam Then
			
			vsngProgress = mAbfs.Progress
			
		Else
			
			Dim vintBoxFrom As Integer
			Dim vintBoxTo As Integer
			Dim vAbf As clsAbf
			Dim vSys As clsSys
			Dim val As Integer
			
			vintBoxFrom = 0
			vintBoxTo = 0
			For val = 1 To mAbfs.Count
				vAbf = mAbfs.mAbf(val)
				vSys = mSysGroup.Sys(vAbf)
				vintBoxFrom = vintBoxFrom + vSys.mintNBox
				vintBoxTo = vintBoxTo + vSys.RemainingQueries(vAbf.mintBox)
			Next val
			
			If vintBoxFrom > 0 Then
                vsngProgress = MinMaxSng(CSng(100 - vintBoxTo / vintBoxFrom * 100), 0, 100)
            Else
				vsngProgress = -1
			End If
			
		End If
		
		If vsngProgress >= 0 Then
			lbl.Text = CultStr(vsngProgress, 0, False) & "%"
		Else
			lbl.Text = ""
			vsngProgress = 0
		End If
		mUnitOpt.msngProgress = vsngProgress
		lbl.Refresh()
		
	End Sub
	
	''' <summary>
	''' Only QU, AN and TR have a half; any other type returns Nothing.
	''' </summary>
	Private Function HalfOfCT(ByVal veintCT As genuCT) As clsHalf
		
		Select Case veintCT
			Case genuCT.QU
				HalfOfCT = mHalfQU
			Case genuCT.AN
				HalfOfCT = mHalfAN
			Case genuCT.TR
				HalfOfCT = mHalfTR
			Case Else
				HalfOfCT = Nothing
		End Select
		
	End Function
	
	''' <summary>
	''' Returns False without calling the base, so this level never performs the standard dialog-key
	''' handling such as Tab or arrow navigation.
	''' </summary>
	Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
		
		Return False
		
	End Function
	
	Private Sub picDrag_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picDrag.Paint
		
		If Not mPicDrag Is Nothing Then
			mPicDrag.Paint(e.Graphics)
		End If
		
	End Sub
	
	''' <summary>
	''' Scrolling a pane reprints it. Scrolling the question first copies any changed typed text
	''' into the active gap and recalculates the question layout. It then drops the active gap,
	''' hides the input box and clears the multiple-choice pane.
	''' </summary>
	Private Sub vsbText_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsbTextMC.ValueChanged, vsbTextAN.ValueChanged, vsbTextQU.ValueChanged, vsbTextTR.ValueChanged
		
		Dim vintCT As genuCT
		Dim vintPic As Short
		Dim vstrTransCurrent As String
		Dim vblnNoRtf As Boolean
		
		If Not mblnInitializeDone Then Exit Sub
		
		vintCT = CTOfVsb(sender)
		vintPic = mshoPicOfCT(vintCT)
		
		' Skips the handler while scroll values are being set by code, whether through the global
		' flag or through this control's counter.
		If gNotify.All_mblnChangingVsb Or mintChangingVsb > 0 Then Exit Sub
		
		If vintCT = genuCT.QU And Not IsNothing(mActiveFillIn) Then
			
			If rtfInput.Visible And Not IsNothing(mActiveFillIn) Then
				mRTF.FromControl(rtfInput, mVF.Stys)
				vstrTransCurrent = mRTF.ToVocFormat(mVF.Stys, False, False, vblnNoRtf)
				
				If mActiveFillIn.mstrCurrent <> vstrTransCurrent Then
					mActiveFillIn.mstrCurrent = vstrTransCurrent
					CalcVP(genuCT.QU, False, -1, True)
				End If
				
			End If
			
			mActiveFillIn = Nothing
			If rtfInput.Visible Then rtfInput.Visible = False
			ClearText(genuCT.MC)
			
		End If
		
		PrintVoc(vintCT, True, False)
		
	End Sub
	
	''' <summary>
	''' Starting the pause before the selection is filled, and ending it in PostOutputFrame, keeps
	''' the output time out of all timing.
	''' </summary>
	Friend Sub PreOutputFrame(ByVal vSelection As clsSelection)
		
		ValidateControls(Me)
		
		PauseBegin()
        vSelection.GetFromAbfs(mVF, mAbfs)
        vSelection.mstrCaption = mUnitOpt.mstrTopic
    End Sub
	
	Friend Sub PostOutputFrame()
		
		PauseEnd()
		
	End Sub
	
	''' <summary>
	''' Builds the index only once. The first try starts with the flag True for personal files, and
	''' an outdated index gets a second call with the fifth argument True. A failed try without the
	''' flag is repeated once with it. Any result other than OK, or no dictionary index, leaves
	''' mIndex Nothing and the path empty.
	''' </summary>
	Private Sub CreateIndex()
		
		Dim vMenuIndexCreateResult As clsIndex.menuIndexCreateResult
		Dim vDictIndex As clsDictIndex
		Dim vblnMissedLast As Boolean
		
		If Not mIndex Is Nothing Then
			Exit Sub
		End If
		
		mIndex = New clsIndex
        vDictIndex = New clsDictIndex
        mstrIndexPathFile = ""
        vblnMissedLast = mAct.meintLocation = clsFile.menuLocation.Personal
        Do
            vMenuIndexCreateResult = mIndex.CreateFromVF(mVF, mAct.FileWithoutSuffix, vblnMissedLast, True, False, vDictIndex)
            If vMenuIndexCreateResult = clsIndex.menuIndexCreateResult.IndexOutdated _
                And vMenuIndexCreateResult <> clsIndex.menuIndexCreateResult.CancelByUser Then
                vMenuIndexCreateResult = mIndex.CreateFromVF(mVF, mAct.FileWithoutSuffix, vblnMissedLast, True, True, vDictIndex)
            End If
            If vMenuIndexCreateResult = clsIndex.menuIndexCreateResult.OK _
                Or vblnMissedLast Or vMenuIndexCreateResult = clsIndex.menuIndexCreateResult.CancelByUser Then
                Exit Do
            Else
                vblnMissedLast = True
            End If
        Loop
        If vMenuIndexCreateResult <> clsIndex.menuIndexCreateResult.OK Or vDictIndex Is Nothing Then
            mIndex = Nothing
            mstrIndexPathFile = ""
		Else
            mstrIndexPathFile = vDictIndex.mstrIndexPathFile
        End If
		
	End Sub

    ''' <summary>
    ''' Returns whether phrase positions were aligned. Nothing is aligned in a running exam, with
    ''' option 0 or 1, in dictation when it is excluded, or with the option off. In Speak mode, or
    ''' for form/gap content in superlearning or oral mode, only question and translation are
    ''' aligned, and only when the translation is visible. Otherwise question and answer are
    ''' aligned, plus the translation when visible.
    ''' </summary>
    Friend Function AdjustPhrYPos() As Boolean
        If mUnitOpt.IsRunningExam Then Return False
        If gOptionsOpt.mshoPosQa = 0 Or gOptionsOpt.mshoPosQa = 1 Then Return False
        If (gOptionsOpt.mblnPosQaDict And mUnitOpt.meintTrainType = genuTT.Dictation) Then Return False

        If gOptionsOpt.mblnAdjustPhrYPos = False Then Return False
        If meintExactTrainType = menuExactTrainType.Speak _
            Or (mHalfQU.meintCont = clsAbf.menuCont.FormOrGap _
            And (meintExactTrainType = menuExactTrainType.Super _
                Or meintExactTrainType = menuExactTrainType.Oral)) Then
            If mblnTranslationVisible Then
                clsVP.AdjustPhrYPos(mVP(genuCT.QU), mVP(genuCT.TR), Nothing)
                Return True
            Else
                Return False
            End If
        Else
            If mblnTranslationVisible Then
                clsVP.AdjustPhrYPos(mVP(genuCT.QU), mVP(genuCT.AN), mVP(genuCT.TR))
            Else
                clsVP.AdjustPhrYPos(mVP(genuCT.QU), mVP(genuCT.AN), Nothing)
            End If
            Return True
        End If
    End Function

    ''' <summary>
    ''' Clears the layouts of the question, answer, translation and multiple-choice panes together.
    ''' </summary>
    Private Sub ClearVP()
        mVP(genuCT.QU).Clear()
        mVP(genuCT.AN).Clear()
        mVP(genuCT.TR).Clear()
        mVP(genuCT.MC).Clear()
    End Sub

    ''' <summary>
    ''' The IMediaForm accessors return the control's own picture, text and container controls.
    ''' </summary>
    Friend ReadOnly Property IPicBitmap() As PictureBox Implements IMediaForm.IPicBitmap
        Get
            Return picBitmap
        End Get
    End Property

    Friend ReadOnly Property IPicAvi() As PictureBox Implements IMediaForm.IPicAvi
        Get
            Return picAvi
        End Get
    End Property

    Friend ReadOnly Property IPicBox() As PictureBox Implements IMediaForm.IPicBox
        Get
            Return picBox
        End Get
    End Property

    Friend ReadOnly Property IRtfDisplay() As RichTextBox Implements IMediaForm.IRtfDisplay
        Get
            Return rtfDisplay
        End Get
    End Property

    Friend ReadOnly Property IContainerControl() As ContainerControl Implements IMediaForm.IContainerControl
        Get
            Return Me
        End Get
    End Property
End Class
