Option Strict Off
Option Explicit On

Partial Friend Class uctConnect
	Inherits System.Windows.Forms.UserControl
	Implements IMediaForm

	'------------ class-specific variables ------------

	'------------ local general variables ----------------------------

	'------------ local constants & variables for learning -------------

	'------------ local constants & variables for exam/view ----------

	'''''
	''''' Routine zum Fragen des nächsten Vokabels, 0 genügend Vokabeln
	'''''
	Private Function AskNextVocGetQuestions() As Boolean
		Dim i, iHalfQU, intAbfRanI As Integer
		Dim intNextAbf As Integer

		' Clears slots 1 to 20 of both half arrays so that no item number from the previous round
		' is left behind.
		For i = 1 To 20
			mHalfQU(i).Clear(genuCT.QU)
		Next i
		For i = 1 To 20
			mHalfAN(i).Clear(genuCT.AN)
		Next i

		iHalfQU = 0 'counting wrong and right halves to be asked

		'----- first always ask additional Voc in toask, then new Voc
		intAbfRanI = 0
		' intAskedNow is a local copy of the count of items already taken as new. It moves with
		' mintAsked and is compared with mAbfs.Count to see when no new items are left.
		Dim intAskedNow As Integer = mUnitOpt.mintAsked
		' Each pass fills one half. Outside exams, a pending positive mToAsk entry is used first
		' and set to -1 so it is used only once; otherwise the next new item is taken. The loop
		' ends when mshoNConQuR halves are gathered or both sources are used up.
		Do
			intAbfRanI += 1
			If mToAsk.Count >= intAbfRanI And Not mUnitOpt.IsExam Then
				If mToAsk(intAbfRanI) > 0 Then
					iHalfQU += 1
					mHalfQU(iHalfQU).mintAbfNum = mToAsk(intAbfRanI)
					mToAsk(intAbfRanI) = -1
					Continue Do
				End If
			End If

			If intAskedNow < mAbfs.Count Then
				intAskedNow += 1

				'new Voc to be asked
				mUnitOpt.mintAsked += 1
				If intAskedNow > mUnitOpt.mintAsked Then
					mAbfs.Swap(mUnitOpt.mintAsked, intAskedNow)
				End If

				iHalfQU += 1
				mHalfQU(iHalfQU).mintAbfNum = mUnitOpt.mintAsked
				mAbfs.mAbf(mUnitOpt.mintAsked).mintBox = -1

				If Not mUnitOpt.IsExam Then
					' The new pile count first still includes the item so the jump animation
					' starts from it, then it is lowered. Example: with 10 items and mintAsked now
					' 3, pile 0 shows 8 during GraphJumpCall and then 7, and pile 1 grows by one.
					mGraphStateLearn.mintVocCount(0) = (mAbfs.Count - mUnitOpt.mintAsked + 1) 'increment new pile
					picBox.Refresh()
					GraphJumpCall(0, 1) 'let old one go and new Voc to come
					'remove 0 voc from lowest pile
					mGraphStateLearn.mintVocCount(0) = (mAbfs.Count - mUnitOpt.mintAsked)
					mGraphStateLearn.mintVocCount(1) += 1
					picBox.Invalidate()
				End If
			ElseIf (intAbfRanI >= mToAsk.Count Or mUnitOpt.IsExam) And intAskedNow >= mAbfs.Count Then
				Exit Do 'no more toAsk and No more new Voc -> exit
			End If
		Loop Until iHalfQU = mUnitOpt.mshoNConQuR _
			Or intAskedNow >= mAbfs.Count And (intAbfRanI >= mToAsk.Count Or mUnitOpt.IsExam)

		' Each right question has exactly one matching answer, so the answer count equals the
		' right-question count.
		mintThisConQuR = iHalfQU
		mintThisConAnR = mintThisConQuR

		'----- remove correct toAsk until end or nTAR * full Voc packages are reached
		'also do not remove correct to be asked entries of this or next package etc.
		If Not mUnitOpt.IsExam Then
			' In learning mode, zero right halves means nothing is left to ask, so the round is
			' cancelled and True is returned. Every other path returns the default False.
			If mintThisConQuR = 0 Then
				MousePointerDefault()
				mmuCancel_Click(mmuCancel, New System.EventArgs()) 'disconnect
				Return True 'no Abfs to ask left
			End If

			mToAsk.RemoveLeadingEntriesSpecial(mUnitOpt.mshoNConQuR)
		End If

		'----- change mintAbfRan() to pure wrong and pure right Voc
		If mUnitOpt.mshoNConQuW > 0 Or mUnitOpt.mshoNConAnW > 0 Then
			' The candidate pool for wrong halves starts as every item index 1..Count. Because the
			' list starts in index order, an item number can be used as its own position when
			' zeroing the items already chosen as right halves.
			For intAbfRanI = 1 To mAbfs.Count
				mintAbfRan(intAbfRanI) = intAbfRanI
			Next intAbfRanI
			mintNAbfRan = mAbfs.Count

			'remove already set right ones from mintAbfRan
			For i = 1 To iHalfQU
				mintAbfRan(mHalfQU(i).mintAbfNum) = 0
			Next i

			' For multiple choice, candidates whose mstrCatMatch differs from the first question's
			' are parked by negating them. If fewer matching ones remain than mshoNConAnW, that
			' many parked ones are restored at random. Example: mshoNConAnW = 4 and intEqualCat =
			' 1 give intCat2Match = 3, so three negative entries become positive again.
			If mUnitOpt.meintTrainType = genuTT.MChoice Then
				Dim intEqualCat, intCat2Match As Integer

				'----- reduce expected and already added Voc with deviating meaning
				intEqualCat = 0
				For intAbfRanI = 1 To mintNAbfRan
					If mintAbfRan(intAbfRanI) > 0 Then
						If mAbfs.mAbf(mintAbfRan(intAbfRanI)).mstrCatMatch <> mAbfs.mAbf(mHalfQU(1).mintAbfNum).mstrCatMatch Then
							'remove matched pair word
							mintAbfRan(intAbfRanI) = -mintAbfRan(intAbfRanI)
						Else
							intEqualCat += 1
						End If
					End If
				Next intAbfRanI

				intCat2Match = mUnitOpt.mshoNConAnW - intEqualCat
				If intCat2Match > 0 Then
					'remove first necessary ones, then just use unused ones
					For intAbfRanI = 1 To mintNAbfRan
						' Swapping each position with a random one shuffles the pool, so the
						' parked entries restored below are picked in random order.
						intNextAbf = RndInt(1, mintNAbfRan)
						SwapInt(mintAbfRan(intAbfRanI), mintAbfRan(intNextAbf))
					Next intAbfRanI
					For intAbfRanI = 1 To mintNAbfRan
						If intCat2Match <= 0 Then Exit For
						If mintAbfRan(intAbfRanI) < 0 Then
							mintAbfRan(intAbfRanI) = -mintAbfRan(intAbfRanI)
							intCat2Match -= 1
						End If
					Next intAbfRanI
				End If
			End If
			'bring mintAbfRan() to standard format
			mintNAbfRan = 0
			' Compacts the positive entries to the front and makes mintNAbfRan their count. Zeros
			' (used) and negatives (still parked) are dropped.
			For intAbfRanI = 1 To mAbfs.Count
				If mintAbfRan(intAbfRanI) > 0 Then
					mintNAbfRan += 1
					mintAbfRan(mintNAbfRan) = mintAbfRan(intAbfRanI)
				End If
			Next intAbfRanI
		End If

		'----- choose wrong Abfs
		If mUnitOpt.mshoNConQuW > 0 Then
			' Draws without repeats: a random slot is taken, the last entry is moved into it, and
			' the pool shrinks. Example: pool [5,8,2] with slot 1 drawn gives 5 and leaves [2,8].
			' If the pool empties, fewer wrong halves than requested are made.
			For i = 1 To mUnitOpt.mshoNConQuW
				If mintNAbfRan <= 0 Then Exit For
				intAbfRanI = RndInt(1, mintNAbfRan)
				iHalfQU += 1
				mHalfQU(iHalfQU).mintAbfNum = mintAbfRan(intAbfRanI)
				mintAbfRan(intAbfRanI) = mintAbfRan(mintNAbfRan)
				mintNAbfRan -= 1
			Next i
		End If
		mintThisConQuW = iHalfQU - mintThisConQuR 'number of wrong Abfs

		'----- end of choosing 
		mintThisConQu = iHalfQU

		If Not mUnitOpt.IsExam Then
			If mUnitOpt.meintTrainType = genuTT.Connect Then
				' Connect training relabels the Solve button. The other modes restore the stored
				' label.
				mControlBlock.Button(clsControlBlock.menuButton.Solve).Text = Ty("K&orrektur§00186§")
			Else
				mControlBlock.Button(clsControlBlock.menuButton.Solve).Text = mstrSolveText
			End If
			mControlBlock.EnableRightWrongLearned(gOptionsOpt.mblnSolveOmit)
			mControlBlock.EnableSolve(True)
		End If
	End Function

	'''''
	''''' Routine zum Fragen des nächsten Vokabels, Datensatz setzen
	'''''
	Private Sub AskNextVocMakeHalf(ByVal vintIAbf As Integer, ByVal vHalfQU As clsHalf, ByVal vHalfAN As clsHalf)
		Dim blnMakeQU, blnMakeAN As Boolean
		Dim drowThis As DataRow = Nothing

		' Either half may be Nothing; then only the other one is filled. Wrong halves are built
		' this way with no answer.
		blnMakeQU = (Not vHalfQU Is Nothing)
		blnMakeAN = (Not vHalfAN Is Nothing)
		With mAbfs.mAbf(vintIAbf)
			' An item with no valid mintVocID gives cleared halves and nothing else.
			If .mintVocID < 1 Then
				If blnMakeQU Then
					vHalfQU.Clear(genuCT.QU)
				End If
				If blnMakeAN Then
					vHalfAN.Clear(genuCT.AN)
				End If
				Exit Sub
			End If
			' Rows.Find looks the item up by primary key and yields Nothing when no row matches;
			' that case shows NoMatchText below.
			drowThis = mVF.mdtabVoc.Rows.Find(.mintVocID)

			If blnMakeQU Then
				vHalfQU.mintShowTillSent = .mintShowTillSent(1)
				vHalfQU.meintBlock = .meintBlock
				vHalfQU.meintCont = .meintCont
			End If
			If blnMakeAN Then
				vHalfAN.mintShowTillSent = .mintShowTillSent(2)
				vHalfAN.meintBlock = .meintBlock
				vHalfAN.meintCont = .meintCont
			End If
			' The question uses language 2 for Lang2ToLang1, or for Random when the 50% draw is
			' true. The answer uses the other language only for Translation content; for other
			' content it stays in the question's language.
			If .meintDirec = clsAbf.menuDirec.Lang2ToLang1 Or (.meintDirec = clsAbf.menuDirec.Random And RndBool(0.5)) Then
				'QU is Lang2
				If blnMakeQU Then
					vHalfQU.mshoLang = 2
				End If
				If blnMakeAN Then
					vHalfAN.mshoLang = IIfSho(.meintCont = clsAbf.menuCont.Translation, 1, 2)
				End If
			Else
				'QU is Lang1
				If blnMakeQU Then
					vHalfQU.mshoLang = 1
				End If
				If blnMakeAN Then
					vHalfAN.mshoLang = IIfSho(.meintCont = clsAbf.menuCont.Translation, 2, 1)
				End If
			End If
			If blnMakeQU Then 'QU half
				If drowThis Is Nothing Then
					vHalfQU.mstrText = NoMatchText()
				Else
					vHalfQU.mstrText = mVF.VEntry(vHalfQU.mshoLang, drowThis)
				End If
				'will not be used anyway
				vHalfQU.mstrVocMx = .mstrQVocMx
				vHalfQU.mstrSentMx = .mstrQSentMx
				vHalfQU.meintCT = genuCT.QU
				vHalfQU.mstrVMedsSignatureSum = ""
			End If
			If blnMakeAN Then 'AN half
				If drowThis Is Nothing Then
					vHalfAN.mstrText = NoMatchText()
				Else
					vHalfAN.mstrText = mVF.VEntry(vHalfAN.mshoLang, drowThis)
				End If
				'will not be used anyway
				If .meintCont = clsAbf.menuCont.FormOrGap Or mUnitOpt.meintTrainType = genuTT.Dictation Then
					vHalfAN.mstrVocMx = .mstrQVocMx
					vHalfAN.mstrSentMx = .mstrQSentMx
				Else
					vHalfAN.mstrVocMx = .mstrAVocMx
					vHalfAN.mstrSentMx = .mstrASentMx
				End If
				vHalfAN.meintCT = genuCT.AN
				vHalfAN.mstrVMedsSignatureSum = ""
			End If

			' Outside exam or view, or for an item with no tries yet, the stored mintShowTillSent
			' values are replaced by -1. With mshoDispSentCon 1 or 2, word blocks start at 0
			' instead.
			If Not mUnitOpt.IsExamOrView _
					Or .mintTry <= 0 Then
				If blnMakeQU Then
					vHalfQU.mintShowTillSent = -1
				End If
				If blnMakeAN Then
					vHalfAN.mintShowTillSent = -1
				End If
				If gOptionsOpt.mshoDispSentCon = 1 Or gOptionsOpt.mshoDispSentCon = 2 Then 'always start with sentence for words
					If blnMakeQU AndAlso vHalfQU.meintBlock = clsAbf.menuBlock.Wrd Then
						vHalfQU.mintShowTillSent = 0
					End If
					If blnMakeAN AndAlso vHalfAN.meintBlock = clsAbf.menuBlock.Wrd Then
						vHalfAN.mintShowTillSent = 0
					End If
				End If
			End If
		End With

	End Sub

	'''''
	''''' Routine zum Fragen der nächsten Anzahl an korrekten und falschen Vokabeln - alle QUs beantworten, alle ANs Phrasen um eine steigern
	'''''
	Private Sub AskNextVocMakeRightHalves()
		Dim iHalfQU, i As Integer
		Dim halfCurQU, halfCurAN As clsHalf

		'create right halves
		For iHalfQU = 1 To mintThisConQuR
			halfCurQU = mHalfQU(iHalfQU)

			halfCurAN = mHalfAN(iHalfQU)
			' The answer half in the same slot is tied to the same item, which pairs slot i on
			' both sides.
			halfCurAN.mintAbfNum = halfCurQU.mintAbfNum

			If halfCurQU.mintAbfNum <= mAbfs.Count Then
				AskNextVocMakeHalf(halfCurQU.mintAbfNum, halfCurQU, halfCurAN)
			Else
				' An item number beyond mAbfs.Count is built from index 0 instead.
				AskNextVocMakeHalf(0, halfCurQU, halfCurAN)
			End If
			' Right answers get a display entry, fill-ins and CallPPP processing straight away,
			' since they are shown for linking.
			halfCurAN.mVP.VEntry = New clsVEntry(halfCurAN.mshoLang, halfCurAN.mstrText, _
					True, True, True, True, _
					mVF, gOptionsOpt.mshoDispInfoCon, _
					False, mUnitOpt.mstrHapiInitSum)
			halfCurAN.mVP.CreateNewFillIns()
			mblnAnswerVisible = True
			CallPPP(halfCurAN, True, False)

			If halfCurAN.meintCont = clsAbf.menuCont.FormOrGap Then
				halfCurAN.GapContent(CurGapContentType())
			End If
		Next iHalfQU

		' Wrong halves occupy the slots after the right ones and get only a question half.
		If mintThisConQuW > 0 Then
			For i = mintThisConQuR + 1 To mintThisConQuR + mintThisConQuW
				halfCurQU = mHalfQU(i)

				AskNextVocMakeHalf(halfCurQU.mintAbfNum, halfCurQU, Nothing)
			Next i
		End If

		' When mblnHapiUse is set and gHAPI is initialized, every question half, right or wrong,
		' gets its display entry rebuilt and processed.
		If mUnitOpt.mblnHapiUse And gHAPI.IsInitialized Then
			For i = 1 To mintThisConQu
				Dim half As clsHalf = mHalfQU(i)

				half.mVP.VEntry = New clsVEntry(half.mshoLang, half.mstrText, _
							True, True, True, True, _
							mVF, gOptionsOpt.mshoDispInfoCon, _
							False, mUnitOpt.mstrHapiInitSum)
				half.mVP.CreateNewFillIns()

				CallPPP(half, True, False)
			Next i
		End If
	End Sub

	''' <summary>
	''' Rebuilds a half's display entry and lays it out into the picture chosen by mintPicIndex.
	''' Translation content passes False as the flag after the scale, and all other content passes
	''' True.
	''' </summary>
	Private Sub RestorePicturesDisplayHalfPrepare(ByVal vHalf As clsHalf)

		vHalf.mVP.VEntry = New clsVEntry(vHalf.mshoLang, vHalf.mstrText, _
				True, True, True, True, _
				mVF, gOptionsOpt.mshoDispInfoCon, _
				False, mUnitOpt.mstrHapiInitSum)
		vHalf.mVP.CreateNewFillIns()
		mblnAnswerVisible = True
		CallPPP(vHalf, False, False)
		Dim blnShowQu As Boolean = vHalf.meintCont = clsAbf.menuCont.Translation
		vHalf.mVP.Layout(vHalf.meintCT, picText(vHalf.mintPicIndex), _
			mVPLayoutArgs(vHalf.meintCT), mCurVPLayoutScale, _
			Not blnShowQu, _
			gColors)

	End Sub

	Private Sub chkShowCorrLink_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowCorrLink.CheckStateChanged
		' Acts only after initialization, for Connect in an exam that is no longer running. A
		' checked box sets mintSolved to 2 and an unchecked one to 1, then the links are redrawn.
		If Not mblnInitializeDone Then Exit Sub
		If mUnitOpt.meintTrainType <> genuTT.Connect _
			Or Not mUnitOpt.IsExam _
			Or mUnitOpt.IsRunningExam Then Exit Sub

		mintSolved = IIfSho(BlnOfChk(chkShowCorrLink), 2, 1)
		ShowLinks()
	End Sub

	Private Sub cmdAddInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddInfoQ1.Click, cmdAddInfoQ2.Click, cmdAddInfoA1.Click, cmdAddInfoA2.Click
		Dim half As clsHalf

		If mblnGameRunning Then Exit Sub

		' Q buttons act on the current question half. A buttons act on the answer half only while
		' the answer is visible.
		If mControlBlock.IsInfoQ(sender) Then
			half = mCurHalfQU
		Else
			half = mCurHalfAN
			If Not mblnAnswerVisible Then Exit Sub
		End If
		If half Is Nothing Then Exit Sub

		half.mVP.VEntry.DisplayInfo(mControlBlock.IsInfo2(sender), half.mintShowTillSent)

		CalcVP(half, True, 1)

		SetFocusAwayFromCmd()
	End Sub

	Private Sub cmdAddSent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddSentQ1.Click, cmdAddSentQ2.Click, cmdAddSentA1.Click, cmdAddSentA2.Click
		Dim halfCur As clsHalf
		Dim intSentNew As Integer

		If mblnGameRunning Then Exit Sub

		If mControlBlock.IsSentQ(sender) Then
			halfCur = mCurHalfQU
		Else
			halfCur = mCurHalfAN
		End If
		If halfCur Is Nothing Then Exit Sub
		' The next sentence number is taken before AddSentInMx changes mintShowTillSent, so
		' playback covers only the newly revealed range.
		intSentNew = halfCur.mintShowTillSent + 1

		halfCur.AddSentInMx(mControlBlock.IsSent2(sender))

		CalcVP(halfCur, True, 1)

		clsMedia.PlayMxPos(mAct, mVF, halfCur.mVP, halfCur.mshoLang, halfCur.meintCT, _
					False, True, intSentNew, halfCur.mintShowTillSent, _
					False, False, True, True, mUnitOpt, gOptionsOpt, _
					halfCur.meintCT, mControlBlock, False, Nothing)

		EnableAudio2()

		SetFocusAwayFromCmd()

	End Sub

	Private Sub cmdExamEval_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExamEval.Click
		If Not mUnitOpt.IsExam Then Exit Sub
		If mblnGameRunning Then Exit Sub

		If mUnitOpt.IsRunningExam Then
			' MsgBoxStyle.OkCancel (1) combined with AbortRetryIgnore (2) gives 3, the YesNoCancel
			' style, so the box offers Yes, and DefaultButton2 makes No the default. Evaluation
			' goes ahead only on Yes.
			If MsgBoxNormal( _
				Ty("Sind Sie sicher, dass Sie mit dem Ausfüllen des Tests fertig sind und den Test auswerten lassen möchten?§00187§"), _
					MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.DefaultButton2, _
					"") _
					<> MsgBoxResult.Yes _
					Then Exit Sub
		End If

		ToDoExam(True)
	End Sub

	Private Sub cmdHint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHint.Click
		If mblnGameRunning Then Exit Sub

		' Hints work only in an unsolved Connect round. mintLinkFrom is signed; its absolute value
		' is the selected picture, and values above mintPicAnOffset are answers.
		If mUnitOpt.meintTrainType = genuTT.Connect And mintSolved = 0 Then
			If mintLinkFrom = 0 Then 'also for programmers sake
				cmdHint.Enabled = False
				Exit Sub
			Else
				Dim intCorrectValue As Integer

				intCorrectValue = mintCorrectLink(Math.Abs(mintLinkFrom))

				' For a selected answer, its correct question is linked to it. This happens only
				' if that partner really is a question (at most mintPicAnOffset).
				If Math.Abs(mintLinkFrom) > mintPicAnOffset Then 'this is an answer, not a question
					'give this answer
					If intCorrectValue <= mintPicAnOffset Then
						mintLinkLR(intCorrectValue) = Math.Abs(mintLinkFrom)
						mblnHintGiven(intCorrectValue) = True
					End If
				Else
					'unset mLinkLR to mintcorrectlink(abs(mintLinkFrom))
					Dim i As Integer
					' Before a question gets its correct answer, any other question already linked
					' to that answer is unlinked, so no answer ends up with two links.
					For i = 1 To mintThisConQu
						If mintLinkLR(i) = mintCorrectLink(Math.Abs(mintLinkFrom)) Then
							mintLinkLR(i) = 0
						End If
					Next i

					'give this answer (Q-DN !!!)
					mintLinkLR(Math.Abs(mintLinkFrom)) = intCorrectValue
					mblnHintGiven(Math.Abs(mintLinkFrom)) = True
				End If

				' The selection is cleared so the next click starts a new link.
				mintLinkFrom = 0
				mintLinkTo = 0

				ShowLinks()
			End If
		End If

		SetFocusAwayFromCmd()
	End Sub

	Private Sub cmdLearned2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLearned2.Click
		If mblnGameRunning Then Exit Sub
		If mUnitOpt.IsExamOrView Then 'in case view or exam
			mScreens.mintNextScreen = 1
			ToDoExam(False) 'abused to show Initial Screen
		ElseIf mUnitOpt.meintTrainType = genuTT.Connect And mintSolved > 0 Then
			cmdLearned_Click(cmdLearned, New System.EventArgs())
		Else 'in case of normal learning
			cmdLearned_Click(sender, e)
		End If
	End Sub

	Private Sub cmdMixWords_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMixWords.Click
		Dim i, j As Integer
		Dim intLastValidHE, intProgress As Integer

		If mblnGameRunning Then Exit Sub

		If mUnitOpt.meintTrainType = genuTT.View Then
			'----- mix
			intLastValidHE = mHalfExts.Count
			' Walks back from the end to the last extended half with a valid item. Only the part
			' up to there is shuffled, and a swap happens only when both halves are valid.
			Do While mAbfs.mAbf(mHalfExts.mHalfExt(intLastValidHE).mintAbfNum).mintVocID < 1 And intLastValidHE > 0
				intLastValidHE -= 1
			Loop
			If intLastValidHE > 0 Then
				For i = 1 To intLastValidHE
					j = RndInt(1, intLastValidHE)
					If mAbfs.mAbf(mHalfExts.mHalfExt(i).mintAbfNum).mintVocID > 0 _
							And mAbfs.mAbf(mHalfExts.mHalfExt(j).mintAbfNum).mintVocID > 0 Then
						mHalfExts.Mix(i, j)
					End If
				Next i
			End If
		End If

		'----- reset progress indicator
		For i = 1 To mintNScreens
			intProgress = 0
			For j = mScreens.mScreen(i).mintHalfExtMin To mScreens.mScreen(i).mintHalfExtMax
				If mAbfs.mAbf(mHalfExts.mHalfExt(j).mintAbfNum).mintTry = 1 Then
					intProgress += 1
				End If
			Next j
			' Progress is the rounded percentage of a screen's halves whose item has mintTry = 1,
			' kept within 0..100. Example: 3 of 8 gives 37.5 + 0.5, and Int gives 38.
			mScreens.mScreen(i).mshoProgress = MinMaxSho(CType(Int( _
				intProgress / (mScreens.mScreen(i).mintHalfExtMax - mScreens.mScreen(i).mintHalfExtMin + 1) _
				* 100.0# + 0.5), Short), 0, 100)
		Next i

		mExam.CurTask = mintIScreen
		picBox.Invalidate()

		mScreens.mintNextScreen = mintIScreen
		ToDoExam(False)
	End Sub

	Private Sub cmdViewMISC_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdViewBoth.MouseDown, cmdViewLeft.MouseDown, cmdViewRight.MouseDown
		Dim blnAllSet As Boolean
		Dim i1 As Integer

		If sender Is cmdViewLeft Then
			ViewState = menuView.Left
		ElseIf sender Is cmdViewRight Then
			ViewState = menuView.Right
		ElseIf sender Is cmdViewBoth Then
			' Both is applied only if some half is still hidden and the left button was used (or
			' there are no mouse args); the chosen Both state remembers which side was last.
			' Otherwise the view falls back to that last side.
			blnAllSet = True
			For i1 = 1 To mintThisConQu
				If Not mHalfQU(i1).mblnViewNow Then blnAllSet = False
			Next i1
			For i1 = 1 To mintThisConAn
				If Not mHalfAN(i1).mblnViewNow Then blnAllSet = False
			Next i1
			If Not blnAllSet _
					And (e Is Nothing OrElse e.Button = Windows.Forms.MouseButtons.Left) Then
				Select Case ViewState
					Case menuView.Right, menuView.Both_LastWasRight
						ViewState = menuView.Both_LastWasRight
					Case Else
						ViewState = menuView.Both_LastWasLeft
				End Select
			Else
				Select Case ViewState
					Case menuView.Right, menuView.Both_LastWasRight
						ViewState = menuView.Right
					Case Else
						ViewState = menuView.Left
				End Select
			End If
		End If

		' Question halves are visible in every state except Right, and answer halves in every
		' state except Left.
		For iHalfQU As Integer = 1 To mUnitOpt.mshoNConQu
			mHalfQU(iHalfQU).mblnViewNow = (ViewState <> menuView.Right)
		Next iHalfQU
		For iHalfAN As Integer = 1 To mUnitOpt.mshoNConAn
			mHalfAN(iHalfAN).mblnViewNow = (ViewState <> menuView.Left)
		Next iHalfAN

		ViewVisibles()
	End Sub

	Private Sub cmdRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRight.Click
		If mblnGameRunning Then Exit Sub
		If mUnitOpt.IsExamOrView Then
			If mScreens.SetNextScreen(mintIScreen, mintNScreens, mUnitOpt) Then
				ToDoExam(False) 'stay calm: due to mintIScreen, it won't skip to next screen
			End If
		Else
			' A solved multiple-choice round is scored as fully right by linking slot 1 to its
			' correct answer before solving.
			If mUnitOpt.meintTrainType = genuTT.MChoice And mintSolved > 0 Then
				'need cmd 
				mintLastAnswerPercentage = 100
				mintLinkLR(1) = mintCorrectLink(1)
				cmdSolve_Click(cmdSolve, New System.EventArgs())
			End If
			' A solved Connect round goes through cmdRight2_Click, which links every slot.
			' cmdRight2 calls back here only in the other cases, so the two never loop.
			If mUnitOpt.meintTrainType = genuTT.Connect And mintSolved > 0 Then
				'need cmd 
				mintLastAnswerPercentage = 100
				cmdRight2_Click(cmdRight2, New System.EventArgs())
			End If
		End If
	End Sub

	Private Sub cmdRight2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRight2.Click
		If mblnGameRunning Then Exit Sub
		If mUnitOpt.IsExamOrView Then
			If mScreens.SetLastScreen(mintIScreen, mintNScreens, mUnitOpt) Then
				ToDoExam(False) 'stay calm
			Else
				Exit Sub
			End If
		Else
			' Setting every link to its correct partner and solving records the round as fully
			' right at 100 percent.
			If mUnitOpt.meintTrainType = genuTT.Connect And mintSolved > 0 Then
				'need cmd
				mintLastAnswerPercentage = 100
				For i As Integer = 1 To mintThisConQu
					mintLinkLR(i) = mintCorrectLink(i)
				Next i
				cmdSolve_Click(cmdSolve, New System.EventArgs())
			Else
				cmdRight_Click(sender, e)
			End If
		End If
	End Sub

End Class
