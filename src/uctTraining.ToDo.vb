Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class uctTraining
    Inherits System.Windows.Forms.UserControl

	'Other
	
	'Visible Status for answers and translation
	'Restore picture is restored only if this is allowed
	
	'Date of last break
	
	
	'To do arguments for break querying
	'Picture displaying the text for each of these CT numbers
	'Vertical scroll bar added only if needed to display all the text
	
	'Current fate and flag for translation task
	'True if training is a translation task
	
	
	Private Sub RestorePictures()
		'Shows pictures and selects visible text parts of shown pictures
		'according to parallel status values of VP, then makes certain that the
		'focus remains unchanged.
		Try
			Positions()
			gfrmFrame.HelpOnFileRefresh()
			
			If Not mblnMayRestorePictures Then Return
			' When none of the three VP entries allows layout, only the focus is reset and nothing
			' is laid out or printed.
			If Not mVP(genuCT.QU).AllowsLayout And Not mVP(genuCT.AN).AllowsLayout And Not mVP(genuCT.TR).AllowsLayout Then
				SetTheFocus(False)
				Return
			End If
			' EqualizeScale runs before any layout, TR is laid out only while a translation is
			' active, and AdjustPhrYPos runs after all layouts.
			EqualizeScale()
			CallLayout(genuCT.QU)
			CallLayout(genuCT.AN)
			If TranslationActive Then CallLayout(genuCT.TR)
			AdjustPhrYPos()
			
			'Print updated text
			If meintExactTrainType <> menuExactTrainType.Dictation Then
				' mintChangingVsb is raised by one only around MakeVsbText, so it is nonzero while
				' the scroll bar is rebuilt at position 0; dictation never prints the question.
				mintChangingVsb = mintChangingVsb + 1
				mVP(genuCT.QU).MakeVsbText(vsbTextQU, 0)
				mintChangingVsb = mintChangingVsb - 1
				PrintVoc(genuCT.QU, True, False)
			End If
			' The answer is reprinted only outside dictation and only when both the visibility
			' flag and the picture itself are visible.
			If Not meintExactTrainType = menuExactTrainType.Dictation And mblnAnswerVisible And picTextAN.Visible Then
				mintChangingVsb = mintChangingVsb + 1
				mVP(genuCT.AN).MakeVsbText(vsbTextAN, 0)
				mintChangingVsb = mintChangingVsb - 1
				PrintVoc(genuCT.AN, True, False)
			End If
			' The translation depends only on its visibility flag, not on the training type.
			If mblnTranslationVisible Then
				mintChangingVsb = mintChangingVsb + 1
				mVP(genuCT.TR).MakeVsbText(vsbTextTR, 0)
				mintChangingVsb = mintChangingVsb - 1
				PrintVoc(genuCT.TR, True, False)
			End If
			SetTheFocus(False)
		Catch ex As Exception
			ErrorMsg(genuErrorLevel.High, ex, "", "")
		End Try
	End Sub
	
	
	''' <summary>
	''' vintIntoBox is the target box: 0 postpones, BoxLearned marks learned, a negative value asks
	''' for a per-line fate, and values above the system's box count become BoxLearned.
	''' vblnRSUnitNoMatch forces learned, skips fill-in scoring and the first graph jump.
	''' vblnAfterBreak skips the break check.
	''' </summary>
	Private Sub ToDo(ByVal vintIntoBox As Integer, ByVal vblnRSUnitNoMatch As Boolean, ByVal vblnAfterBreak As Boolean)
		Dim single100Percentage As Single '100 percent control
		Dim lngDelay As Integer
		Dim intPreviousBox As Integer
		Dim blnRegenerate As Boolean
		Dim blnSptFirst As Boolean
		Dim blnSptWrong As Boolean
		Dim blnSptSecond As Boolean
		Dim fllScan As clsFillIn
		Dim shoPerc As Short
		Dim sglAddRight As Single
		Dim sglAddWrongR As Single
		Dim sglAddWrongL As Single
		'Add right solution points for whole unit in case it solved immediately
		Dim sglAddRightSolve As Single
		Dim intNToAskNew As Integer
		Dim UNo As Integer
		Dim R As Integer
		Dim sysMakingNoMatch As clsSys
		Dim intAddMisses As Integer
		Dim intFirstPhrLine As Integer
		Dim dblFactorWrong As Double
		Dim intAbfNo As Integer
		Dim intWrongFrom As Integer
		Dim intWrongTo As Integer
		Dim intRightFrom As Integer
		Dim intRightTo As Integer
		Dim intLearnedFrom As Integer
		Dim intLearnedTo As Integer
		Dim blnBreakOn As Boolean
		Dim strTMFate As String
		Dim strTMFatePhr As String = ""
		Dim strTMFateGap As String = ""
		
		
		Try
			mControlBlock.DisableInfo()
			mControlBlock.DisableSent()
			mControlBlock.DisableAudio(gOptionsOpt)
			
			ClearRecording()
			clsMedia.ClearReplayStacks()
			ClearWavFileUser()
			
			' A break is offered only when entries remain (more than 5 queued or a positive
			' remaining count), outside Super training, with breaks enabled, enough time passed,
			' and neither a no-match nor a Traz unit.
			If Not vblnAfterBreak Then
				TimeAdd()
				If (mAbfs.Count + mUnitOpt.mintNPostPoned - mUnitOpt.mintAsked - mUnitOpt.mintNAbfSplit > 0 Or mToAsk.CountWithoutGaps > 5) And meintExactTrainType <> menuExactTrainType.Super Then
					blnBreakOn = gOptionsOpt.mblnBreakOn
					' Example: msngBreakMin = 20 needs more than 1200 seconds since
					' mdtmLastBreakDate.
					If blnBreakOn And Now.Subtract(mdtmLastBreakDate).TotalSeconds > gOptionsOpt.msngBreakMin * 60 And Not vblnRSUnitNoMatch And Not mUnitOpt.IsTraz Then
						PauseBegin()
						' The arguments are kept in fields across the modal break dialog; the
						' recursive call passes True so the check is not repeated, and Return
						' stops this call from running the rest a second time.
						mintToDoIntoBox = vintIntoBox
						mblnToDoRSUnitNoMatch = vblnRSUnitNoMatch
						frmBreak.CallShow(mUnitOpt)
						PauseEnd()
						picBox.Invalidate()
						mdtmLastBreakDate = Now
						ToDo(mintToDoIntoBox, mblnToDoRSUnitNoMatch, True)
						Return
					End If
				End If
			End If
			' A target above the system's box count is treated as learned.
			sysMakingNoMatch = mSysGroup.Sys((mAbfCur))
			If vintIntoBox > sysMakingNoMatch.mintNBox Then vintIntoBox = mSysGroup.BoxLearned
			' A negative stored box marks a regenerated entry; the sign is read into blnRegenerate
			' before Abs removes it, and it later softens or skips the wrong penalties.
			blnRegenerate = mAbfCur.mintBox < 0
			blnSptSecond = vintIntoBox = 0
			
			mAbfCur.mintBox = System.Math.Abs(mAbfCur.mintBox)
			If mAbfCur.mintBox > mSysGroup.BoxCount Then UnexpectedCase("")
			intPreviousBox = sysMakingNoMatch.ValidBox(mAbfCur.mintBox, False, False)
			' intNToAskNew is the re-ask delay: 0 means no re-insertion, -1 marks the per-line
			' case.
			If vblnRSUnitNoMatch Then
				vintIntoBox = mSysGroup.BoxLearned
				intNToAskNew = 0
			Else
				If vintIntoBox < 0 Then
					intNToAskNew = -1
				ElseIf vintIntoBox = 0 Then
					intNToAskNew = 0
				ElseIf vintIntoBox = mSysGroup.BoxLearned Then
					intNToAskNew = 0
				ElseIf vintIntoBox = sysMakingNoMatch.RBox((intPreviousBox)) Then
					intNToAskNew = CInt(sysMakingNoMatch.RDelay((intPreviousBox)))
				ElseIf vintIntoBox = sysMakingNoMatch.WBox((intPreviousBox), gOptionsOpt.mblnMisThrowBack) Then
					intNToAskNew = CInt(sysMakingNoMatch.WDelay((intPreviousBox), gOptionsOpt.mblnMisThrowBack))
				Else
					' A target matching neither RBox nor WBox gets a passive delay: the wrong-side
					' one at or below the previous box, the right-side one above it.
					If vintIntoBox <= intPreviousBox Then
						intNToAskNew = CInt(VB.Int(sysMakingNoMatch.PassiveWDelay((vintIntoBox))))
					Else
						intNToAskNew = CInt(VB.Int(sysMakingNoMatch.PassiveRDelay((vintIntoBox))))
					End If
				End If
				
				CalcTMFate(vintIntoBox = 0)
				
				' Traz units store the last answer percentage from the majority fate: 1 or 2 give
				' 100, -1 gives 0, other fates leave it unchanged.
				If mUnitOpt.IsTraz Then
					Select Case mshoMajFate
						Case 1, 2
							mintLastAnswerPercentage = 100
						Case -1
							mintLastAnswerPercentage = 0
					End Select
				End If
				
				' Without the split-fate option a per-line target is collapsed to one box by
				' majority fate; a fate outside 2, 1 and -1 leaves intNToAskNew at -1.
				If vintIntoBox < 0 And Not gOptionsOpt.mblnSplitFate Then
					Select Case mshoMajFate
						Case 2
							vintIntoBox = mSysGroup.BoxLearned
							intNToAskNew = 0
						Case 1
							If sysMakingNoMatch.RBoxLeadsToLearned(intPreviousBox) Then
								vintIntoBox = mSysGroup.BoxLearned
								intNToAskNew = 0
							Else
								vintIntoBox = sysMakingNoMatch.RBox(intPreviousBox)
								intNToAskNew = CInt(sysMakingNoMatch.RDelay(intPreviousBox))
							End If
						Case -1
							If sysMakingNoMatch.WBoxLeadsToLearned(intPreviousBox, gOptionsOpt.mblnMisThrowBack) Then
								vintIntoBox = mSysGroup.BoxLearned
								intNToAskNew = 0
							Else
								vintIntoBox = sysMakingNoMatch.WBox(intPreviousBox, gOptionsOpt.mblnMisThrowBack)
								intNToAskNew = CInt(sysMakingNoMatch.WDelay(intPreviousBox, gOptionsOpt.mblnMisThrowBack))
							End If
					End Select
					vintIntoBox = MinMaxInt(vintIntoBox, 1, mSysGroup.BoxLearned)
				End If
			End If
			
			If vintIntoBox >= 0 Then
				' For a single target: wrong means at or below the previous box, first means
				' higher but not learned, second means learned.
				blnSptWrong = vintIntoBox > 0 And vintIntoBox <= intPreviousBox
				blnSptFirst = vintIntoBox < mSysGroup.BoxLearned And vintIntoBox > intPreviousBox
				blnSptSecond = vintIntoBox = mSysGroup.BoxLearned
			Else
				' Build one fate letter per non-comment line; intFirstPhrLine stays -1 if there is no
				' phrase line.
				strTMFate = ""
				intFirstPhrLine = -1
				For UNo = 0 To mVP(genuCT.QU).VEntry.mintNVLin - 1
					If intFirstPhrLine = -1 And mVP(genuCT.QU).VEntry.LinIsPhr(UNo) Then intFirstPhrLine = UNo
					Select Case mVP(genuCT.QU).VEntry.mVLin(UNo).Type
						Case clsVLin.menuType.Comment, clsVLin.menuType.GeneralComment
						Case Else
							strTMFate = strTMFate & Mid(mstrTMFate, UNo + 1, 1)
					End Select
				Next 
				' Characters before index intFirstPhrLine go to strTMFatePhr and the rest to
				' strTMFateGap; with no phrase line all go to strTMFatePhr.
				If intFirstPhrLine >= 0 Then
					strTMFatePhr = VB.Left(strTMFate, intFirstPhrLine)
					strTMFateGap = Mid(strTMFate, intFirstPhrLine + 1)
				Else
					strTMFatePhr = strTMFate
					strTMFateGap = ""
				End If
				' Each part is padded with spaces or cut to its mask length; example: part "rw"
				' with a 3-character mstrQVocMx becomes "rw ".
				strTMFatePhr = VB.Left(strTMFatePhr & New String(" "c, Len(mAbfCur.mstrQVocMx)), Len(mAbfCur.mstrQVocMx))
				strTMFateGap = VB.Left(strTMFateGap & New String(" "c, Len(mAbfCur.mstrQSentMx)), Len(mAbfCur.mstrQSentMx))
				' Positions where StrContainsAt does not find "3" in the matching mask are
				' blanked, so only those positions keep a fate letter.
				If strTMFatePhr <> "" Then
					For R = 1 To Len(mAbfCur.mstrQVocMx)
						If Not StrContainsAt(mAbfCur.mstrQVocMx, R, "3", True, 0) Then Mid(strTMFatePhr, R, 1) = " "
					Next 
				End If
				If strTMFateGap <> "" Then
					For R = 1 To Len((mAbfCur.mstrQSentMx))
						If Not StrContainsAt(mAbfCur.mstrQSentMx, R, "3", True, 0) Then Mid(strTMFateGap, R, 1) = " "
					Next 
				End If
				strTMFate = strTMFatePhr & strTMFateGap
				' When the right or wrong box already leads to learned, those letters become "l"
				' in all three strings.
				If sysMakingNoMatch.RBoxLeadsToLearned(intPreviousBox) Then
					strTMFate = SReplace(strTMFate, "r", "l", False)
					strTMFatePhr = SReplace(strTMFatePhr, "r", "l", False)
					strTMFateGap = SReplace(strTMFateGap, "r", "l", False)
				End If
				If sysMakingNoMatch.WBoxLeadsToLearned(intPreviousBox, gOptionsOpt.mblnMisThrowBack) Then
					strTMFate = SReplace(strTMFate, "w", "l", False)
					strTMFatePhr = SReplace(strTMFatePhr, "w", "l", False)
					strTMFateGap = SReplace(strTMFateGap, "w", "l", False)
				End If
				' Several flags can be true at once; each true flag later gets its own entry and
				' box.
				blnSptWrong = InStr(strTMFate, "w") > 0
				blnSptFirst = InStr(strTMFate, "r") > 0
				blnSptSecond = InStr(strTMFate, "l") > 0
			End If
			
			sglAddRight = 0
			sglAddWrongL = 0
			sglAddRightSolve = 0
			' Each fill-in that is not a view counts as one try and adds points or penalties by
			' its fate.
			If Not vblnRSUnitNoMatch AndAlso mVP(genuCT.QU).FillIns.Count > 0 Then
				
				For UNo = 1 To mVP(genuCT.QU).FillIns.Count
					fllScan = mVP(genuCT.QU).FillIns.FillIn((UNo))
					If fllScan.IsTypeView Then Continue For
					mAbfCur.mintTry += 1
					Select Case fllScan.mshoFate
						Case 1
							' With system change on, a right answer calls MakeMoreDifficult with
							' dblFactorRight for a previous box above 0.
							If gOptionsOpt.mblnSysChange And intPreviousBox > 0 Then
								mSysGroup.MakeMoreDifficult(sysMakingNoMatch, intPreviousBox, _
								gOptionsOpt.mblnMisThrowBack, gOptionsOpt.dblFactorRight)
							End If
							If (fllScan.meintType = clsFillIn.menuType.Input Or fllScan.meintType = clsFillIn.menuType.Translation) And meintExactTrainType <> menuExactTrainType.Oral And meintExactTrainType <> menuExactTrainType.Super Then
								' A negative mshoPerc becomes the marker 101; mode 0 reads it as
								' 100, mode 1 always uses 100, mode 2 reads it as 0, and other
								' values are limited to 0 to 100.
								shoPerc = IIfSho(fllScan.mshoPerc < 0, 101, fllScan.mshoPerc)
								Select Case gOptionsOpt.mshoAbfMisMode
									Case 0
										single100Percentage = _
										IIfSng(shoPerc = 101, 100.0F, MinMaxSng(shoPerc, 0.0F, 100.0F))
									Case 1
										single100Percentage = 100.0F
									Case 2
										single100Percentage = _
										IIfSng(shoPerc = 101, 0.0F, MinMaxSng(shoPerc, 0.0F, 100.0F))
								End Select
								' Example: PassiveRDelay 15 gives a bonus of 3, so 13 points at
								' 100 percent, or 10.4 points and 20 misses at 80 percent.
								sglAddRight = sglAddRight + (10.0F + _
								MinMaxSng(sysMakingNoMatch.PassiveRDelay(intPreviousBox) / 5, 0.0F, 5.0F)) _
								* (single100Percentage / 100.0F)
								mAbfCur.mintMis += 100 - CInt(single100Percentage)
							Else
								sglAddRight = sglAddRight + (7.0F + MinMaxSng(sysMakingNoMatch.PassiveRDelay(intPreviousBox) / 5, 0.0F, 5.0F))
							End If
							' A right answer whose RBox leads to learned earns 3 extra points.
							If sysMakingNoMatch.RBoxLeadsToLearned((intPreviousBox)) Then sglAddRight = sglAddRight + 3.0F
						Case -1
							' Wrong answers on a regenerated entry count only when
							' mshoMisCountFirst is above 0.
							If Not blnRegenerate Or gOptionsOpt.mshoMisCountFirst > 0 Then
								If gOptionsOpt.mblnSysChange And intPreviousBox > 0 Then
									dblFactorWrong = gOptionsOpt.dblFactorWrong
									' With mshoMisCountFirst = 2 a regenerated entry uses the
									' square root of the wrong factor, e.g. 4 becomes 2.
									If blnRegenerate And gOptionsOpt.mshoMisCountFirst = 2 Then dblFactorWrong = Math.Sqrt(dblFactorWrong)
									mSysGroup.MakeLessDifficult(sysMakingNoMatch, intPreviousBox, gOptionsOpt.mblnMisThrowBack, dblFactorWrong)
								End If
								If (fllScan.meintType = clsFillIn.menuType.Input Or fllScan.meintType = clsFillIn.menuType.Translation) And meintExactTrainType <> menuExactTrainType.Oral And meintExactTrainType <> menuExactTrainType.Super Then
									shoPerc = IIfSho(fllScan.mshoPerc < 0, 101, fllScan.mshoPerc)
									Select Case gOptionsOpt.mshoAbfMisMode
										Case 0
											single100Percentage = IIfSng(shoPerc = 101, 0.0F, MinMaxSng(shoPerc, 0.0F, 100.0F))
										Case 1
											single100Percentage = 0.0F
										Case 2
											single100Percentage = IIfSng(shoPerc = 101, 0.0F, MinMaxSng(shoPerc, 0.0F, 100.0F))
									End Select
									' Example: 40 percent gives a penalty of 3.0 and 60 misses.
									sglAddWrongR = 5.0F * ((100.0F - single100Percentage) / 100.0F)
									intAddMisses = 100 - CInt(single100Percentage)
								Else
									sglAddWrongR = 5.0F
									intAddMisses = 100
									' Outside typed input each box dropped costs 100 misses;
									' example: from box 4 into box 2 gives 200, plus 100 with
									' mblnMisExtra, so 300.
									If vintIntoBox < Math.Abs(intPreviousBox) Then intAddMisses = 100 * (Math.Abs(intPreviousBox) - vintIntoBox)
									If gOptionsOpt.mblnMisExtra And Math.Abs(intPreviousBox) > 1 Then intAddMisses = intAddMisses + 100
								End If
								' Example: with mshoMisCountFirst = 2 a regenerated entry halves
								' 300 misses to 150 and the 5-point penalty to 2.5.
								If blnRegenerate And gOptionsOpt.mshoMisCountFirst = 2 Then
									sglAddWrongR = sglAddWrongR / 2
									intAddMisses = intAddMisses \ 2
								End If
								sglAddWrongL = sglAddWrongL + sglAddWrongR
								mAbfCur.mintMis += intAddMisses
							End If
						' Fate 2 (solved immediately) scores like a right typed answer but goes
						' into sglAddRightSolve, with base 10 also for non-typed fill-ins.
						Case 2
							If (fllScan.meintType = clsFillIn.menuType.Input Or fllScan.meintType = clsFillIn.menuType.Translation) And meintExactTrainType <> menuExactTrainType.Oral And meintExactTrainType <> menuExactTrainType.Super Then
								shoPerc = IIfSho(fllScan.mshoPerc < 0, 101, fllScan.mshoPerc)
								Select Case gOptionsOpt.mshoAbfMisMode
									Case 0
										single100Percentage = _
										IIfSng(shoPerc = 101, 100.0F, MinMaxSng(shoPerc, 0.0F, 100.0F))
									Case 1
										single100Percentage = 100.0F
									Case 2
										single100Percentage = _
										IIfSng(shoPerc = 101, 0.0F, MinMaxSng(shoPerc, 0.0F, 100.0F))
								End Select
								sglAddRightSolve = sglAddRightSolve + (10.0F + MinMaxSng(sysMakingNoMatch.PassiveRDelay(intPreviousBox) / 5, 0.0F, 5.0F)) * (MinMaxSng(single100Percentage, 0.0F, 100.0F) / 100.0F)
								mAbfCur.mintMis += 100 - CInt(single100Percentage)
							Else
								sglAddRightSolve = sglAddRightSolve + 10.0F + MinMaxSng(sysMakingNoMatch.PassiveRDelay(intPreviousBox) / 5, 0.0F, 5.0F)
							End If
					End Select
				Next 
			Else
				' Without scored fill-ins the whole entry counts as one try.
				mAbfCur.mintTry += 1
			End If
			
			
			' lngDelay is the mAbfs index of the leading queue entry; it must be read before
			' RemoveLeadingEntry at the end.
			lngDelay = mToAsk.LeadingEntry
			mGraphStateLearn.mintVocCount((mSysGroup.BoxSupply)) = mAbfs.Count + mUnitOpt.mintNPostPoned - mUnitOpt.mintAsked - mUnitOpt.mintNAbfSplit
			mGraphStateLearn.mintVocCount((mSysGroup.BoxLearned)) = mUnitOpt.mintLearned
			' Single-target case: one graph jump, the previous box loses one entry and the target
			' gains one.
			If vintIntoBox >= 0 Then
				If Not vblnRSUnitNoMatch Then GraphJumpCall((intPreviousBox), (vintIntoBox), False)
				mGraphStateLearn.mintVocCount((intPreviousBox)) = mGraphStateLearn.mintVocCount((intPreviousBox)) - 1
				Select Case vintIntoBox
					Case 0
						' Postponed indexes are appended to mstrPostPone, each followed by "/".
						mUnitOpt.mstrPostPone = mUnitOpt.mstrPostPone & DataStr(lngDelay) & "/"
						mUnitOpt.mintNPostPoned = mUnitOpt.mintNPostPoned + 1
						mGraphStateLearn.mintVocCount((mSysGroup.BoxSupply)) = mUnitOpt.AbfsOnSupply((mAbfs))
					Case mSysGroup.BoxLearned
						mUnitOpt.mintLearned = mUnitOpt.mintLearned + 1
						mGraphStateLearn.mintVocCount((mSysGroup.BoxLearned)) = mUnitOpt.mintLearned
					Case Else
						mGraphStateLearn.mintVocCount((vintIntoBox)) = mGraphStateLearn.mintVocCount((vintIntoBox)) + 1
				End Select
				picBox.Invalidate()
				' Super units get no points here; CInt rounds halves to even, e.g. 13 + 0 - 2.5 =
				' 10.5 gives 10.
				If mUnitOpt.meintTrainType <> genuTT.Super Then mUnitOpt.mintPoints = mUnitOpt.mintPoints + CInt(sglAddRight + sglAddRightSolve - sglAddWrongL)
				ShowPoints()
				' Only a positive delay re-inserts the entry; learned and postponed entries are
				' not queued again here.
				If intNToAskNew > 0 Then
					intAbfNo = lngDelay
					mToAsk.DelayEntry(1, intNToAskNew, intAbfNo, mUnitOpt.meintTrainType, 0)
				End If
				mAbfs.mAbf((lngDelay)).mintBox = vintIntoBox
			Else
				'Arrangements for split words
				intWrongFrom = 0
				intWrongTo = 0
				' The wrong part gets its own entry only when a right or learned part also exists;
				' otherwise the original entry takes it.
				If blnSptWrong Then
					If blnSptFirst Or blnSptSecond Then
						' The entry split off here is then addressed at index mAbfs.Count, the
						' last entry.
						mAbfs.Split((mUnitOpt), lngDelay, strTMFatePhr, strTMFateGap, "w"c)
						intAbfNo = mAbfs.Count
					Else
						intAbfNo = lngDelay
					End If
					' The box changes only for a previous box above 1 when right and wrong boxes
					' do not both lead to learned.
					If intPreviousBox > 1 And Not sysMakingNoMatch.RBoxAndWBoxLeadToLearned((intPreviousBox), gOptionsOpt.mblnMisThrowBack) Then mAbfs.mAbf((intAbfNo)).mintBox = sysMakingNoMatch.WBox((intPreviousBox), gOptionsOpt.mblnMisThrowBack)
					intNToAskNew = CInt(VB.Int(sysMakingNoMatch.WDelay((intPreviousBox), gOptionsOpt.mblnMisThrowBack)))
					mToAsk.DelayEntry(1, intNToAskNew, intAbfNo, mUnitOpt.meintTrainType, 0)
					' A wrong graph jump is recorded only when the wrong delay is positive.
					If sysMakingNoMatch.WDelay((intPreviousBox), gOptionsOpt.mblnMisThrowBack) > 0 Then
						intWrongFrom = intPreviousBox
						intWrongTo = sysMakingNoMatch.WBox((intPreviousBox), gOptionsOpt.mblnMisThrowBack)
					End If
				End If
				intRightFrom = 0
				intRightTo = 0
				' The right part is split off only when a learned part also exists, so the learned
				' part always stays on the original entry.
				If blnSptFirst Then
					If blnSptSecond Then
						mAbfs.Split((mUnitOpt), lngDelay, strTMFatePhr, strTMFateGap, "r"c)
						intAbfNo = mAbfs.Count
					Else
						intAbfNo = lngDelay
					End If
					'Graph jump New box is RBox
					mAbfs.mAbf((intAbfNo)).mintBox = sysMakingNoMatch.RBox((intPreviousBox))
					intNToAskNew = CInt(VB.Int(sysMakingNoMatch.RDelay((intPreviousBox))))
					mToAsk.DelayEntry(1, intNToAskNew, intAbfNo, mUnitOpt.meintTrainType, 0)
					intRightFrom = intPreviousBox
					intRightTo = sysMakingNoMatch.RBox((intPreviousBox))
				End If
				intLearnedFrom = 0
				intLearnedTo = 0
				If blnSptSecond Then
					mAbfs.mAbf((lngDelay)).mintBox = mSysGroup.BoxLearned
					mUnitOpt.mintLearned = mUnitOpt.mintLearned + 1
					intLearnedFrom = intPreviousBox
					intLearnedTo = mSysGroup.BoxLearned
				End If
				' Graph jumps run in the order wrong, right, learned; the third argument is True
				' when a later jump follows, and the matching points are added after each stage.
				If intWrongFrom > 0 And intWrongFrom <> intWrongTo Then
					GraphJumpCall(intWrongFrom, intWrongTo, intRightFrom > 0 Or intLearnedFrom > 0)
					mGraphStateLearn.mintVocCount((intWrongTo)) = mGraphStateLearn.mintVocCount((intWrongTo)) + 1
				End If
				mUnitOpt.mintPoints = mUnitOpt.mintPoints - CInt(sglAddWrongL)
				ShowPoints()
				If intRightFrom > 0 And intRightFrom <> intRightTo Then
					GraphJumpCall(intRightFrom, intRightTo, intLearnedFrom > 0)
					mGraphStateLearn.mintVocCount((intRightTo)) = mGraphStateLearn.mintVocCount((intRightTo)) + 1
				End If
				mUnitOpt.mintPoints = mUnitOpt.mintPoints + CInt(sglAddRight)
				ShowPoints()
				If intLearnedFrom > 0 And intLearnedFrom <> intLearnedTo Then
					GraphJumpCall(intLearnedFrom, intLearnedTo, False)
					mGraphStateLearn.mintVocCount((intLearnedTo)) = mGraphStateLearn.mintVocCount((intLearnedTo)) + 1
				End If
				mUnitOpt.mintPoints = mUnitOpt.mintPoints + CInt(sglAddRightSolve)
				ShowPoints()
				' The previous box loses one entry only if no part stayed in it.
				If intRightTo <> intPreviousBox And intWrongTo <> intPreviousBox And intLearnedTo <> intPreviousBox Then
					mGraphStateLearn.mintVocCount((intPreviousBox)) = mGraphStateLearn.mintVocCount((intPreviousBox)) - 1
				End If
			End If
			' Supply and learned counts are recomputed from the unit in both branches so the graph
			' matches the final state.
			mGraphStateLearn.mintVocCount((mSysGroup.BoxSupply)) = mUnitOpt.AbfsOnSupply(mAbfs)
			mGraphStateLearn.mintVocCount((mSysGroup.BoxLearned)) = mUnitOpt.mintLearned
			picBox.Invalidate()
			ShowPoints()
			SetTheFocus(True)
			mControlBlock.EnableRightWrongLearned(gOptionsOpt.mblnSolveOmit)
			
			' In Super training with a fade time, the question, and the answer for a translation
			' task, are printed again before clearing.
			If meintExactTrainType = menuExactTrainType.Super And mUnitOpt.SuperTimeFade() > 0 And Not vblnRSUnitNoMatch Then
				If mUnitOpt.mblnSuperKeepQu Then PrintVoc(genuCT.QU, False, True)
				If mblnTransTask Then PrintVoc(genuCT.AN, False, True)
			End If
			
			' The HAPI result is disposed and both HAPI references dropped before the next
			' question.
			If Not mHAPIResult Is Nothing Then mHAPIResult.Dispose()
			mHAPIResult = Nothing
			mHAPINet = Nothing
			
			'Clear screen
			mintChangingVsb = mintChangingVsb + 1
			ClearText(genuCT.AN)
			' The question is cleared only in Super or Traz units; the other CT kinds are always
			' cleared.
			If meintExactTrainType = menuExactTrainType.Super Or mUnitOpt.IsTraz Then ClearText(genuCT.QU)
			
			ClearText(genuCT.TR)
			ClearText(genuCT.MC)
			ClearText(genuCT.HAPIGiven)
			ClearText(genuCT.HAPIUser)
			
			DisposeSpeech()
			' After this RestorePictures does only positioning until the flag is set again.
			mblnMayRestorePictures = False
			mintChangingVsb = mintChangingVsb - 1
			Refresh()
			
			' Fate state is reset so the next question starts without the previous ratings.
			mshoMajFate = 0
			mstrTMFate = ""
			mshoFate = 0
			' The input box stays visible only while it sits at the translation position; its text
			' is always cleared.
			If rtfInput.Left <> mintRtfTransL_Px Or rtfInput.Top <> mintRtfTransT_Px Then rtfInput.Visible = False
			clsMonoProblem.RTF_Rtf_set(rtfInput, "")
			rtfInput.Refresh()
			picAvi.Visible = False
			picBitmap.Visible = False
			rtfDisplay.Visible = False
			frmMedShow.Clear()
			mblnPerCentActive = False
			ShowPercent()
			mGraphStateLearn.mintHighlightBox = 0
			picBox.Invalidate()
			' The leading entry is removed after any DelayEntry call; Super training does not ask
			' the next entry here.
			mToAsk.RemoveLeadingEntry()
			If meintExactTrainType <> menuExactTrainType.Super Then AskNextVoc(False)
		Catch ex As Exception
			ErrorMsg(genuErrorLevel.High, ex, "", "")
		End Try
	End Sub
	
	
	''' <summary>
	''' Marks the picture of one CT kind as cleared and repaints it; the scroll bar is hidden and
	''' reset to 0 except for the HAPI kinds, whose scroll bar is left untouched.
	''' </summary>
	Private Sub ClearText(ByVal veintCT As genuCT)
		Dim i As Short
		
		i = mshoPicOfCT(veintCT)
		mblnPicTextClear(i) = True
		picText(i).Invalidate()
		Select Case veintCT
			Case genuCT.HAPIGiven, genuCT.HAPIUser
			Case Else
				vsbText(i).Visible = False
				vsbText(i).Value = 0
		End Select
		
	End Sub
	
	
	''' <summary>
	''' Setting mSpeech to Nothing makes later calls do nothing until a new speech object exists.
	''' </summary>
	Private Sub DisposeSpeech()
		If Not mSpeech Is Nothing Then
			mSpeech.Dispose()
			mSpeech = Nothing
		End If
	End Sub
	
	
	''' <summary>
	''' Maps a picture back to its CT kind by reference; an unknown picture reports UnexpectedCase
	''' and returns Irrelevant.
	''' </summary>
	Private Function CTOfPic(ByVal picSender As System.Windows.Forms.PictureBox) As genuCT
		If picSender Is picTextQU Then
			CTOfPic = genuCT.QU
		ElseIf picSender Is picTextAN Then
			CTOfPic = genuCT.AN
		ElseIf picSender Is picTextTR Then
			CTOfPic = genuCT.TR
		ElseIf picSender Is picTextMC Then
			CTOfPic = genuCT.MC
		ElseIf picSender Is picHAPIGiven Then
			CTOfPic = genuCT.HAPIGiven
		ElseIf picSender Is picHAPIUser Then
			CTOfPic = genuCT.HAPIUser
		Else
			UnexpectedCase("")
			CTOfPic = genuCT.Irrelevant
		End If
	End Function
	
	
	''' <summary>
	''' Scroll bars exist here only for QU, AN, TR and MC; any other bar reports UnexpectedCase and
	''' returns Irrelevant.
	''' </summary>
	Private Function CTOfVsb(ByVal vsbSender As System.Windows.Forms.VScrollBar) As genuCT
		If vsbSender Is vsbTextQU Then
			CTOfVsb = genuCT.QU
		ElseIf vsbSender Is vsbTextAN Then
			CTOfVsb = genuCT.AN
		ElseIf vsbSender Is vsbTextTR Then
			CTOfVsb = genuCT.TR
		ElseIf vsbSender Is vsbTextMC Then
			CTOfVsb = genuCT.MC
		Else
			UnexpectedCase("")
			CTOfVsb = genuCT.Irrelevant
		End If
	End Function
	
End Class
