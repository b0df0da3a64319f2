Imports System.IO


#Region "clsGraphState"
Friend Class clsGraphState


	' status variables:
	Friend mblnVisible As Boolean
	Friend mintHighlightBox As Integer
	' ------------------------------------
	' graph content variables:
	Friend mintVocCount(17) As Integer
	' amount of vocs in sup. (0), each learning box (1...n) and learned (n+1)

	Friend mintVocMarkCount(17) As Integer
	' matching amount of vocs which are currently marked (0 if nothing has to be marked or if no marked vocs in that box)
	' ------------------------------------
	' state jump variables:
	Friend mJump As clsGraphStateJump


	''' <summary>
	''' Shared by all instances, so Font and Text are set again before every measure and draw.
	''' </summary>
	Friend Shared mTextRenderer As New clsTextRenderer(1, 1)


	Friend Sub New()

	End Sub


	Friend Sub Dispose()

	End Sub


	Friend Sub DisposeJump()

		If Not mJump Is Nothing Then
			mJump.Dispose()
			mJump = Nothing
		End If

	End Sub


	Friend Sub Clear()

		Dim i As Integer


		' display cleared / empty state
		mblnVisible = False

		' currently no highlight box selected
		mintHighlightBox = -1


		' clear vocs
		For i = 0 To 17
			mintVocCount(i) = 0
			mintVocMarkCount(i) = 0
		Next i


		' no state jump
		If Not mJump Is Nothing Then
			mJump.Dispose()
			mJump = Nothing
		End If


		' clear sub-systems
		DisposeJump()


	End Sub


	Friend Sub SaveVocCount(ByVal swr As StreamWriter)

		Dim i As Integer

		' The first line holds the highest index (17), followed by 18 counts.
		swr.WriteLine(DataStr(17))
		For i = 0 To 17
			swr.WriteLine(DataStr(mintVocCount(i)))
		Next i

	End Sub


	Friend Sub LoadVocCount(ByVal veintVersion As genuVersion, ByVal srd As StreamReader)

		Dim intNBoxMaxAct As Integer
		Dim i As Integer


		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				' V1 and V2 data is not read here; nothing is consumed from the stream.
				UnexpectedCase("")
			Case Else
				' Counts missing from the file stay 0.
				ClearVocCount()
				' clear vocs in case not all new data will be read
				intNBoxMaxAct = DataInt(srd.ReadLine, 0)
				For i = 0 To intNBoxMaxAct
					' Lines past index 17 are still read so the reader ends after the whole block.
					If i <= 17 Then
						mintVocCount(i) = DataInt(srd.ReadLine, 0)
					End If
				Next i
		End Select

	End Sub


	Friend Sub ClearVocCount()
		' clear vocs
		Dim i As Integer
		For i = 0 To 17
			mintVocCount(i) = 0
			mintVocMarkCount(i) = 0
		Next i
	End Sub


	Friend Sub CopyVocCount(ByVal vSource As clsGraphState, ByVal vSys As clsSys)

		Dim i As Integer


		ClearVocCount()

		' A missing source leaves all counts at 0.
		If vSource Is Nothing Then
			Exit Sub
		End If

		' copy vocs
		For i = 0 To vSys.mintNBox + 1
			mintVocCount(i) = vSource.mintVocCount(i)
			mintVocMarkCount(i) = vSource.mintVocMarkCount(i)
		Next i

	End Sub


	Friend Sub FromNewVocs(ByVal vintNewVocs As Integer)

		ClearVocCount()
		mintVocCount(0) = vintNewVocs

	End Sub


	Friend Sub FromNewSelection(ByVal vSelection As clsSelection)

		ClearVocCount()
		mintVocCount(0) = vSelection.Count

	End Sub


	Friend Sub FromTutBox(ByVal vVF As clsVF, ByVal vAct As clsAct, ByVal vTutSys As clsSys, ByVal vblnCountOutAndNewInSupply As Boolean, Optional ByVal vSelection As clsSelection = Nothing)

		Dim blnTutBoxExists() As Boolean
		Dim intVocID As Integer
		Dim i As Integer


		ClearVocCount()

		' Without tut results all counts stay 0.
		If vAct.mTutResults Is Nothing Then
			Exit Sub
		End If


		If vSelection Is Nothing Then

			' search activity for corresp. tut. results...

			blnTutBoxExists = vVF.EntryExistsArray
			' all vocIDs

			For intVocID = 1 To vVF.mintVocIDMax
				' EntryExistsArray is indexed by vocID from 1 to mintVocIDMax.
				If blnTutBoxExists(intVocID) Then
					FromTutBoxIncr(vAct.mTutResults.ItemOfVocID(intVocID, False), vTutSys, vblnCountOutAndNewInSupply)
				End If
			Next intVocID
			blnTutBoxExists = Nothing

		Else

			For i = 1 To vSelection.Count
				intVocID = vSelection.mItem(i).mintVocID
				FromTutBoxIncr(vAct.mTutResults.ItemOfVocID(intVocID, False), vTutSys, vblnCountOutAndNewInSupply)
				' get its tut. results and box (can not be 0)
			Next i

		End If

	End Sub


	Private Sub FromTutBoxIncr(ByVal vTutResult As clsTutResult, ByVal vTutSys As clsSys, ByVal vblnCountOutAndNewInSupply As Boolean)

		' Missing, new and out results only count on the supply when vblnCountOutAndNewInSupply is
		' set; otherwise they are not counted at all.
		If vTutResult Is Nothing Then

			' vocID2Box is definition may not yet be loaded (result table), prob. if not completed...
			' means that entry is neither in box nor out/new, so it must be new:
			If vblnCountOutAndNewInSupply Then
				mintVocCount(0) += 1
			End If

		ElseIf vTutResult.IsNew Or vTutResult.IsOut Then

			If vblnCountOutAndNewInSupply Then
				mintVocCount(0) += 1
			End If

		ElseIf vTutResult.IsLearned Then

			mintVocCount(vTutSys.mintNBox + 1) += 1

		ElseIf vTutResult.IsOnSupply Then

			mintVocCount(0) += 1

		Else

			' normal situation, assuming validity of VocID2Box...
			mintVocCount(MinMaxInt(vTutResult.TutBox, 0, vTutSys.mintNBox + 1)) += 1
			' min just for validity check...

		End If

	End Sub


	Default Friend ReadOnly Property VocCountSum(ByVal vSys As clsSys, Optional ByVal vblnIncludeLearned As Boolean = True) As Integer

		Get
			Dim intNBox As Integer
			Dim intSum As Integer
			Dim i As Integer

			' Sums 0..n+1 with learned, 0..n without.
			intNBox = IIfInt(vblnIncludeLearned, vSys.mintNBox + 1, vSys.mintNBox)

			' count vocs...
			intSum = 0
			For i = 0 To intNBox
				intSum += mintVocCount(i)
			Next i


			Return intSum

		End Get

	End Property


	Friend ReadOnly Property Progress100000(ByVal vSys As clsSys) As Integer
		Get

			' E.g. 0.76 becomes 76000, clamped to 0..100000.
			Progress100000 = MinMaxInt(CInt(Progress(vSys) * 100000), 0, 100000)

		End Get
	End Property


	Friend ReadOnly Property Progress(ByVal vSys As clsSys) As Double
		Get

			Return Progress(vSys.mintNBox)

		End Get
	End Property


	''' <summary>
	''' Box i weighs i-1, learned weighs n, supply 0; e.g. n=5, 4 vocs in box 3 and 6 learned give
	''' (8+30)/(10*5) = 0.76. No vocs or n = 0 give 0.
	''' </summary>
	Friend ReadOnly Property Progress(ByVal vintNBox As Integer) As Double
		Get

			Dim intNVoc As Integer
			Dim intSum3 As Integer
			Dim i As Integer

			intSum3 = 0
			intNVoc = 0
			For i = 0 To vintNBox + 1
				intNVoc += mintVocCount(i)
				intSum3 += mintVocCount(i) * IIfInt(i = 0, 0, i - 1)
			Next i
			If intNVoc > 0 And vintNBox > 0 Then
				Return CDbl(intSum3) / CDbl(intNVoc * vintNBox)
			Else
				' nothing learned yet
				Return 0
			End If

		End Get
	End Property


	''' <summary>
	''' Also True when supply and boxes are all empty; the learned count is not checked.
	''' </summary>
	Friend ReadOnly Property EverythingLearned(ByVal vSys As clsSys) As Boolean
		Get

			Dim blnEverythingLearned As Boolean
			Dim i As Integer

			blnEverythingLearned = True
			For i = 0 To vSys.mintNBox
				If mintVocCount(i) > 0 Then
					blnEverythingLearned = False
					Exit For
				End If
			Next i

			Return blnEverythingLearned

		End Get
	End Property


	Friend Sub EstimateLeitner(ByVal vSys As clsSys, ByVal vblnThrowBack As Boolean, ByVal vsngIPercWrong As Single, ByVal vintNewVocsPerDayMin As Integer, ByVal vintNewVocsPerDayMax As Integer, ByRef rintEstimatedVocsPerDay As Integer, ByRef rintEstimatedRepeatVocsPerDay As Integer)
		' estimate in the case when new vocs are added with a regular pattern

		Const lngNVocsToBeSimulated As Long = 10000000

		' WARNING: STATS DO NOT CONSIDER NEW LEARNED VOCS ALREADY LEARNED... (otherwise they would result in lower percentages of repeat vocs)
		' ---------------------------------------- variable definitions ----------------------------------
		Dim bblnIsInSecondHalf As Boolean
		Dim intNVocTodayIst As Integer
		Dim lngNVocUd, lngNVocToday, lngNRepeatVocToday, lngNVocsLearned, lngNLastedDaysAfterSaturation As Long
		Dim intMaxDelay As Integer
		Dim intNBox As Integer

		Dim rintVocBox(17) As Integer
		' same as in clsGraphState.VocCount
		Dim intNVocPerBoxFrom(16), intNVocPerBoxTo(16) As Integer
		Dim intDelayFrom(16), intDelayTo(16) As Integer
		Dim intSimData(,) As Integer
		' stores for each tut day and each box the amount of vocs which are to be moved back tomorrow. when index grows bigger than the array size, go back to 0 (at the end).

		Dim i, indToday, WTutFrom, WTutTo, indTodayBox, indTomorrowBox As Integer
		Dim indFrom, indTo, intNVocUd As Integer
		Dim intNVocsLeft, intNVocsWrong As Integer


		' ---------------------------------------- variable initializations ----------------------------------
		' convert data format
		intNBox = vSys.mintNBox
		intMaxDelay = 0
		For i = 1 To intNBox
			intNVocPerBoxFrom(i) = vSys.RBox(i)
			intDelayFrom(i) = CInt(vSys.RDelay(i))
			intNVocPerBoxTo(i) = vSys.WBox(i, vblnThrowBack)
			intDelayTo(i) = CInt(vSys.WDelay(i, vblnThrowBack))
			rintVocBox(i) = 0
			intMaxDelay = MaxInt(intMaxDelay, intDelayFrom(i))
			' src path
			intMaxDelay = MaxInt(intMaxDelay, intDelayTo(i))
			' dest path
		Next i
		' The ring has one row more than the longest delay, so today plus any delay never lands on
		' today's row.
		intMaxDelay += 1
		ReDim intSimData(intMaxDelay - 1, intNBox)

		ClearVocCount()

		' Returns with all counts cleared and the ByRef results unchanged; with both limits at 0
		' no voc would ever move and the loop would not end.
		If vintNewVocsPerDayMax <= 0 Or intMaxDelay <= 0 Then

			' abort simulation:
			Exit Sub

		End If

		' ---------------------------------------- estimation simulation ----------------------------------
		bblnIsInSecondHalf = False
		lngNVocUd = 0
		indTodayBox = 0
		lngNVocToday = 0
		lngNRepeatVocToday = 0
		lngNVocsLearned = 0
		lngNLastedDaysAfterSaturation = 0
		Do

			' perform here simulation of one day's lesson:

			' move back vocs from yesterday:
			intNVocUd = 0
			' total sum used for ajdusting below...
			For indTo = intNBox To 0 Step -1

				If indTo > 0 Then

					' normal cycle process: take vocs from this source box:
					intNVocTodayIst = intSimData(indTodayBox, indTo)

					' clear today's array:
					intSimData(indTodayBox, indTo) = 0

					indFrom = indTo

					intNVocUd += intNVocTodayIst

					' consider repeat vocs:
					If bblnIsInSecondHalf Then
						lngNRepeatVocToday += intNVocTodayIst
					End If


				Else
					' use this as a flag for indTo = 0 (new entries):

					' calculate adaptive nvocs (scaled by 100)...
					intNVocTodayIst = MaxInt(100 * vintNewVocsPerDayMax - intNVocUd, 100 * vintNewVocsPerDayMin)

					' New vocs follow the right and wrong paths of box 1 on the day they are
					' added.
					indFrom = 1

					' consider new vocs:
					If bblnIsInSecondHalf Then
						lngNVocToday += intNVocTodayIst
					End If

				End If


				' check if taken vocs were to be added to other boxes...
				If intNVocTodayIst > 0 Then

					' calc. correct and wrong objects:
					intNVocsWrong = CInt(intNVocTodayIst * vsngIPercWrong / 100)
					intNVocsLeft = intNVocTodayIst - intNVocsWrong

					' move correct vocs fwd:
					If intNVocsLeft > 0 Then

						WTutFrom = intNVocPerBoxFrom(indFrom)

						If WTutFrom <= intNBox Then

							' get tomorrow's box pointer:
							indTomorrowBox = (indTodayBox + intDelayFrom(indFrom)) Mod intMaxDelay

							intSimData(indTomorrowBox, WTutFrom) += intNVocsLeft

						ElseIf bblnIsInSecondHalf Then

							' WTutFrom = learned...

							' count learned vocs:
							lngNVocsLearned += intNVocsLeft

						End If

					End If

					' move wrong vocs bwd:
					If intNVocsWrong > 0 Then

						WTutTo = intNVocPerBoxTo(indFrom)

						If WTutTo <= intNBox Then

							' get tomorrow's box pointer:
							indTomorrowBox = (indTodayBox + intDelayTo(indFrom)) Mod intMaxDelay

							' add vocs to old entry in array there:
							intSimData(indTomorrowBox, WTutTo) += intNVocsWrong

						ElseIf bblnIsInSecondHalf Then

							' count learned vocs:
							lngNVocsLearned += intNVocsWrong

						End If

					End If

					'  count moved vocs:
					lngNVocUd += intNVocTodayIst

				End If

			Next indTo

			' consider this day:
			If bblnIsInSecondHalf Then
				lngNLastedDaysAfterSaturation += 1
			End If
			' lngNVocUd counts scaled units, so the warm-up ends after 5000000 units (50000 vocs)
			' and the run after more than 10000000.
			If lngNVocUd >= lngNVocsToBeSimulated \ 2 Then
				bblnIsInSecondHalf = True
			End If
			indTodayBox = (indTodayBox + 1) Mod intMaxDelay

		Loop While lngNVocUd <= lngNVocsToBeSimulated


		' copy vocs from temp array into output array:
		For indToday = 0 To intMaxDelay - 1
			For i = 1 To intNBox
				' The result is the number of vocs pending in each box over all ring rows; supply
				' and learned stay 0.
				mintVocCount(i) += CInt(intSimData(indToday, i) / 100)
			Next i
		Next indToday

		lngNVocToday = CLng(lngNVocToday / 100)
		lngNRepeatVocToday = CLng(lngNRepeatVocToday / 100)
		lngNVocsLearned = CLng(lngNVocsLearned / 100)


		' generalize data, calc. accurate...
		If lngNLastedDaysAfterSaturation > 0 Then
			' E.g. 300 new plus 1700 repeat vocs over 100 days give 20 vocs per day, 17 of them
			' repeats.
			rintEstimatedVocsPerDay = CInt(CDbl(lngNVocToday + lngNRepeatVocToday) / CDbl(lngNLastedDaysAfterSaturation))
			rintEstimatedRepeatVocsPerDay = CInt(CDbl(lngNRepeatVocToday) / CDbl(lngNLastedDaysAfterSaturation))
		Else
			rintEstimatedVocsPerDay = 0
			rintEstimatedRepeatVocsPerDay = 0
		End If

	End Sub


	Friend Function EstimateLeitnerRemainingDays(ByVal vSys As clsSys, ByVal vblnThrowBack As Boolean, ByVal vsngIPercWrong As Single, ByVal vintNewVocsPerDayMin As Integer, ByVal vintNewVocsPerDayMax As Integer, ByRef rintEmptyDays As Integer) As Integer
		' estimate the amount of remaining days until all vocs currently in the Leitner system (supply and boxes) are learned

		' variable definitions:
		'---------------------------------------------------------
		Dim intNVocRemaining As Integer
		Dim lngNLastedDays As Integer
		Dim bblnIsEmptySimDay As Boolean
		Dim intMaxDelay As Integer
		Dim intNBox As Integer

		Dim rintVocBox(17) As Integer
		' same as in clsGraphState.VocCount
		Dim intNVocPerBoxFrom(16), intNVocPerBoxTo(16) As Integer
		Dim intDelayFrom(16), intDelayTo(16) As Integer, intSimData(,) As Integer
		' stores for each tut day and each box the amount of vocs which are to be moved back tomorrow. when index grows bigger than the array size, go back to 0 (at the end).

		Dim i, WTutFrom, WTutTo, indTodayBox, indTomorrowBox As Integer
		Dim indFrom, indTo, intNVocUd, intNVocTodayIst As Integer
		Dim intNVocsLeft, intNVocsWrong As Integer


		' variable initializations...
		'------------------------------------------------
		' convert data format
		intNBox = vSys.mintNBox
		intMaxDelay = 0
		rintEmptyDays = 0
		' reset number of empty days in middle and at the end of simulation.
		For i = 1 To intNBox
			intNVocPerBoxFrom(i) = vSys.RBox(i)
			intDelayFrom(i) = CInt(vSys.RDelay(i))
			intNVocPerBoxTo(i) = vSys.WBox(i, vblnThrowBack)
			intDelayTo(i) = CInt(vSys.WDelay(i, vblnThrowBack))
			intMaxDelay = MaxInt(intMaxDelay, intDelayFrom(i))
			' src path
			intMaxDelay = MaxInt(intMaxDelay, intDelayTo(i))
			' dest path
		Next i
		intMaxDelay += 1
		ReDim intSimData(intMaxDelay - 1, intNBox)

		intNVocRemaining = 0
		' reset

		For i = 0 To intNBox
			rintVocBox(i) = mintVocCount(i)
			' remember de facto amount of the still present in box i
			If i > 0 Then
				' All vocs already in the boxes are due on the first simulated day.
				intSimData(0, i) = rintVocBox(i)
			End If
			' Learned vocs (n+1) are not counted, so only supply and boxes have to be worked off.
			intNVocRemaining += mintVocCount(i)
		Next i

		' Returns 0 before the loop; rintEmptyDays is already 0 here.
		If vintNewVocsPerDayMax <= 0 Or intMaxDelay <= 0 Then

			' abort simulation:
			Return 0

		End If


		' simulation...
		'-------------------------------------
		lngNLastedDays = 0
		indTodayBox = 0
		Do

			' perform here simulation of one day's lesson:

			' move back vocs from yesterday:
			intNVocUd = 0
			' total sum used for ajdusting below...
			bblnIsEmptySimDay = True
			For indTo = intNBox To 0 Step -1

				If indTo > 0 Then

					' normal cycle process: take vocs from this source box:
					intNVocTodayIst = intSimData(indTodayBox, indTo)

					' clear today's array:
					intSimData(indTodayBox, indTo) = 0

					indFrom = indTo
					intNVocUd += intNVocTodayIst

				Else
					' use this as a flag for indTo = 0 (new entries):

					' calculate adaptive nvocs...
					intNVocTodayIst = MaxInt(vintNewVocsPerDayMax - intNVocUd, vintNewVocsPerDayMin)

					' check maximally available amount of vocs:
					intNVocTodayIst = MinInt(intNVocTodayIst, rintVocBox(0))
					rintVocBox(0) -= intNVocTodayIst

					indFrom = 1

				End If


				' check if taken vocs were to be added to other boxes...
				If intNVocTodayIst > 0 Then

					bblnIsEmptySimDay = False

					' calc. correct and wrong objects:
					If intNVocTodayIst = 1 Then
						intNVocsWrong = 0
						intNVocsLeft = 1
					Else
						intNVocsWrong = CInt(intNVocTodayIst * vsngIPercWrong / 100)
						intNVocsLeft = intNVocTodayIst - intNVocsWrong
					End If


					' move correct vocs fwd:
					If intNVocsLeft > 0 Then

						WTutFrom = intNVocPerBoxFrom(indFrom)

						If WTutFrom <= intNBox Then

							' get tomorrow's box pointer:
							indTomorrowBox = (indTodayBox + intDelayFrom(indFrom)) Mod intMaxDelay

							intSimData(indTomorrowBox, WTutFrom) = intSimData(indTomorrowBox, WTutFrom) + intNVocsLeft

						Else
							' WTutFrom = learned...
							intNVocRemaining -= intNVocsLeft
						End If

					End If

					' move wrong vocs bwd:
					If intNVocsWrong > 0 Then

						WTutTo = intNVocPerBoxTo(indFrom)

						If WTutTo <= intNBox Then

							' get tomorrow's box pointer:
							indTomorrowBox = (indTodayBox + intDelayTo(indFrom)) Mod intMaxDelay

							' add vocs to old entry in array there:
							intSimData(indTomorrowBox, WTutTo) = intSimData(indTomorrowBox, WTutTo) + intNVocsWrong

						Else
							' WTutTo = learned...
							intNVocRemaining -= intNVocsWrong
						End If

					End If

				End If

			Next indTo

			' count empty days:
			If bblnIsEmptySimDay Then
				rintEmptyDays += 1
			End If


			' iterate ring pointer:
			indTodayBox = (indTodayBox + 1) Mod intMaxDelay

			lngNLastedDays += 1

		Loop While intNVocRemaining > 0


		' Past the abort check at least 1 is returned, even if nothing remained, since the loop
		' runs once before testing.
		Return lngNLastedDays

	End Function


	Friend Sub Estimate(ByVal vSys As clsSys, ByVal veintType As clsSystems.menuType, ByVal vblnThrowBack As Boolean, ByVal vblnMegaMoves As Boolean, ByVal vsngIPercWrong As Single, ByVal vsngITutUnitSize As Single, ByRef rintNMoves As Integer)
		' estimate a typical state of the boxes by simulating a large amount of moves with right and wrong answers

		Static sblnIPercWrong(100) As Boolean
		' array of boolean with randomly distributed positions as false (wrong answers)...
		Static ssngInsec(83) As Single
		Static sblnIn2Third(83) As Boolean
		Static sblnArrInit As Boolean
		Static ssngArrDefIPerc As Single
		Static mintMoveSim() As Integer
		Static sintNArr As Integer

		Dim intRandPosX As Integer
		' random temp var
		Dim intRandIdx As Integer
		' index into the random arrays

		' simulation variables:
		'------------------------------------------------------------------
		Dim mintNVocInBox(17) As Integer
		' amount of vocs counted in each box

		Dim mintMoveSrcPath(16), mintMoveDestPath(16), mintMoveSrcDelay(16), mintMoveDestDelay(16) As Integer

		' simulation control vars:
		Dim intNBox As Integer
		Dim intNMoves As Integer
		Dim mintSimMoveCountMax As Integer
		Dim mintSimNDayMax As Integer
		' max. delay of all used paths
		Dim mintSimNDayInt As Integer
		' interval of moves between two stats samples
		Dim sintNArrDyn As Integer

		' stats variables:
		'--------------------------------------------------------------------
		Dim lngNDay As Integer
		Dim lngNDayMove As Integer
		Dim intNDayNoVoc As Integer
		Dim intNDayMax As Integer
		Dim intNStatCount As Integer

		' misc
		Dim i, j As Integer
		Dim intNDayAct, ldelayAct, ldestdays, lrind1, lrind2 As Integer
		Dim lrandclass As Single

		' only rebuild the random arrays if the percentage of wrong answers changed:
		If Not sblnArrInit Or Not ssngArrDefIPerc = vsngIPercWrong Then

			ssngArrDefIPerc = vsngIPercWrong

			' preset array (as many "false" entries as percentage of incorrect moves):
			For intNDayAct = 1 To 100
				' Entries at or below the percentage are False (wrong), the rest True; 20% gives
				' False at 1..20 before the shuffle.
				sblnIPercWrong(intNDayAct) = intNDayAct > 100 * ssngArrDefIPerc / 100
			Next intNDayAct

			' randomize array:
			For intNDayAct = 1 To 100
				intRandPosX = RndInt(1, 100)
				SwapBln(sblnIPercWrong(intNDayAct), sblnIPercWrong(intRandPosX))
			Next intNDayAct


			' create arr with random nums between 0 and 1:
			For intRandIdx = 1 To 83
				ssngInsec(intRandIdx) = RndSng(0, 1)
				sblnIn2Third(intRandIdx) = RndBool(0.5)
			Next intRandIdx

			sblnArrInit = True

		End If


		'------------------------------------------------------------------------------
		' load data into optimized array for simulation
		intNBox = vSys.mintNBox
		For intNDayAct = 1 To intNBox
			mintMoveSrcPath(intNDayAct) = vSys.RBox(intNDayAct)
			' when in tutor mode, the assigned delay times are multiplied by the tut. unit factor...
			mintMoveSrcDelay(intNDayAct) = CInt(vSys.RDelay(intNDayAct) * IIfSng(veintType = clsSystems.menuType.Learn, 1, vsngITutUnitSize))
			mintMoveDestPath(intNDayAct) = vSys.WBox(intNDayAct, vblnThrowBack)
			mintMoveDestDelay(intNDayAct) = CInt(vSys.WDelay(intNDayAct, vblnThrowBack) * IIfSng(veintType = clsSystems.menuType.Learn, 1, vsngITutUnitSize))
			mintNVocInBox(intNDayAct) = 0
		Next intNDayAct


		' determine max delay actual value:
		mintSimNDayMax = 0
		mintSimMoveCountMax = 0
		For intNDayAct = 1 To intNBox
			If mintMoveSrcPath(intNDayAct) <= intNBox Then
				mintSimMoveCountMax += mintMoveSrcDelay(intNDayAct)
				mintSimNDayMax = MaxInt(mintSimNDayMax, mintMoveSrcDelay(intNDayAct))
			End If
			If mintMoveDestPath(intNDayAct) <= intNBox Then
				mintSimMoveCountMax += mintMoveDestDelay(intNDayAct)
				mintSimNDayMax = MaxInt(mintSimNDayMax, mintMoveDestDelay(intNDayAct))
			End If
		Next intNDayAct

		' determine necessary size of simulation array:
		sintNArrDyn = MaxInt(200, mintSimNDayMax)

		' adapt size of arrays if necessary...
		If sintNArrDyn + 2 * mintSimNDayMax + 100 > sintNArr Then
			sintNArr = sintNArrDyn + 2 * mintSimNDayMax + 100
			ReDim mintMoveSim(sintNArr)
		End If


		' vars to find out number of moves
		intNMoves = IIfInt(vblnMegaMoves, 1000000, 2000 + mintSimMoveCountMax)
		intNMoves = MinInt(intNMoves, 1000000)
		mintSimNDayInt = IIfInt(vblnMegaMoves, 37, intNMoves \ 200)

		intNStatCount = 0
		intNDayNoVoc = 0
		intNDayMax = 0
		lngNDayMove = 0
		intRandIdx = 0
		mintMoveSim(1) = 0


		' simulation begins...
		For lngNDay = 1 To intNMoves

			' When the read position reaches sintNArrDyn, the unread part of the timeline is
			' shifted to the front so the array does not keep growing; every slot index is
			' relative to the new front afterwards.
			If intNDayNoVoc = sintNArrDyn Then

				' rebuild array (move remaining entries to the front)...
				For intNDayAct = 1 To intNDayMax - sintNArrDyn
					mintMoveSim(intNDayAct) = mintMoveSim(intNDayAct + sintNArrDyn)
				Next intNDayAct
				intNDayNoVoc = 0
				intNDayMax = MaxInt(intNDayMax - sintNArrDyn, 0)

			End If

			' take out next move:
			intNDayNoVoc += 1
			' A slot holding 0 has no pending voc, so this step draws a new voc, which is handled
			' as if it were in box 1.
			intNDayAct = mintMoveSim(intNDayNoVoc)
			If intNDayAct = 0 Then
				intNDayAct = 1
			End If

			If lngNDayMove < 100 Then
				lngNDayMove += 1
			Else
				lngNDayMove = 1
			End If


			' An entry True means a correct answer. Cycling through all 100 entries gives exactly
			' the set share of wrong answers in every 100 consecutive moves.
			If sblnIPercWrong(lngNDayMove) Then
				' correct move:
				ldelayAct = mintMoveSrcDelay(intNDayAct)
				intNDayAct = mintMoveSrcPath(intNDayAct)
			Else
				' incorrect move:
				ldelayAct = mintMoveDestDelay(intNDayAct)
				intNDayAct = mintMoveDestPath(intNDayAct)
			End If


			' do not move vocs after box max (learned):
			If intNDayAct <= intNBox And ldelayAct > 0 Then

				' random variation of the delay:
				lrandclass = ldelayAct / 5.0F + 1.0F


				If intRandIdx < 83 Then
					intRandIdx += 1
				Else
					intRandIdx = 1
				End If
				' The delay is varied by up to lrandclass in either direction, e.g. delay 10 gives
				' lrandclass 3, lrind1 0..2, so the delay becomes 8..12 (never below 1).
				lrind1 = CInt(Int(lrandclass * ssngInsec(intRandIdx)))
				' lrind2 is the earliest slot the backward search may use, e.g. delay 10 gives
				' position + 7; it is at least position + 1.
				lrind2 = CInt(ldelayAct - lrandclass)
				If lrind2 < 1 Then
					lrind2 = 1
				End If
				lrind2 = intNDayNoVoc + lrind2
				' insert in right direction (up or down from event day)...
				If sblnIn2Third(intRandIdx) Then
					ldelayAct = ldelayAct + lrind1
				Else
					ldelayAct = ldelayAct - lrind1
				End If
				If ldelayAct < 1 Then
					ldelayAct = 1
				End If
				ldestdays = intNDayNoVoc + ldelayAct


				' search the nearest free slot around the destination day...
				i = 0
				' Checks dest+i and then dest-i for growing i; a slot past intNDayMax is always
				' free, so the loop ends.
				Do
					If ldestdays + i > intNDayMax Then
						ldestdays += i
						Exit Do
					ElseIf mintMoveSim(ldestdays + i) = 0 Then
						ldestdays += i
						Exit Do
					ElseIf ldestdays - i >= lrind2 Then
						If mintMoveSim(ldestdays - i) = 0 Then
							ldestdays -= i
							Exit Do
						End If
					End If
					i += 1
				Loop


				' adapt array size if necessary:
				If ldestdays > sintNArr Then
					sintNArr = ldestdays + 100
					ReDim Preserve mintMoveSim(sintNArr)
				End If
				' Slots between the old end and the new destination are cleared so stale entries
				' from earlier runs are not read as pending vocs.
				If ldestdays > intNDayMax Then
					For j = intNDayMax + 1 To ldestdays
						mintMoveSim(j) = 0
					Next j
					intNDayMax = ldestdays
				End If


				' write new move command in array there:
				mintMoveSim(ldestdays) = intNDayAct

			End If


			' take stats in the second half of the simulation:
			If lngNDay Mod mintSimNDayInt = 0 Then
				' Only the second half is sampled so the start from empty boxes does not bias the
				' result.
				If lngNDay >= intNMoves / 2 Then
					intNStatCount += 1
					For j = intNDayNoVoc + 1 To intNDayMax
						' Empty slots add to index 0, which is never copied out, so only pending
						' box entries count.
						mintNVocInBox(mintMoveSim(j)) += 1
					Next j
				End If
			End If

		Next lngNDay

		rintNMoves = intNMoves


		'----------------------------------------------------------------------------------
		' clear vocs
		For intNDayAct = 0 To 17

			mintVocCount(intNDayAct) = 0

		Next intNDayAct


		For intNDayAct = 1 To intNBox

			' Average over all samples; supply stays 0 here.
			mintVocCount(intNDayAct) = mintNVocInBox(intNDayAct) \ intNStatCount

		Next intNDayAct


	End Sub


	Friend Sub Paint(ByVal g As Graphics, ByVal vGraphData As clsGraphData, ByVal vGraphStyle As clsGraphStyle, ByVal vSys As clsSys, ByVal vblnShowNums As Boolean, ByVal vblnSysChangeShow As Boolean)

		Dim bmpImg As Image, colText As Color
		Dim intPosX, intPosY, i, j As Integer
		Dim intNBox As Integer


		' clear picture:
		g.Clear(vGraphData.mcolBackColor)


		If mblnVisible Then

			Dim intVocCount As Integer
			Dim intVocCountMark As Integer
			Dim strText As String
			Dim lngDelay As Integer


			intNBox = vGraphData.mintNBox


			For i = 0 To intNBox + 1

				intVocCount = mintVocCount(i)
				' Marked cards can never exceed the cards in that box.
				intVocCountMark = MinInt(mintVocMarkCount(i), intVocCount)

				' print numbers
				If intVocCount > 0 And vblnShowNums Then

					' print marked voc count...
					If intVocCountMark > 0 And vGraphData.mblnShowVocMarkCount Then

						mTextRenderer.Font = vGraphStyle.mfntVocMarkCount
						mTextRenderer.Text = CultStr(intVocCountMark)
						intPosX = CInt(vGraphData.mintCardPosX(i) + (vGraphData.mintCardW - mTextRenderer.Width()) / 2)
						' Keeps the number inside the client width, even at the outer boxes.
						intPosX = MinMaxInt(intPosX, 0, vGraphData.mintClientRectWidth_px - mTextRenderer.Width())
						intPosY = vGraphData.mintTextVocMarkCountY
						mTextRenderer.DrawText(g, intPosX, intPosY, vGraphStyle.ColTextVocMarkCount)

					End If

					' print voc count...
					mTextRenderer.Font = vGraphStyle.mfntVocCount
					mTextRenderer.Text = CultStr(intVocCount)
					intPosX = CInt(vGraphData.mintCardPosX(i) + (vGraphData.mintCardW - mTextRenderer.Width()) / 2)
					intPosX = MinMaxInt(intPosX, 0, vGraphData.mintClientRectWidth_px - mTextRenderer.Width())
					intPosY = vGraphData.mintTextVocCountY
					mTextRenderer.DrawText(g, intPosX, intPosY, vGraphStyle.ColTextVocCount)

				End If

				' print base
				Select Case i
					Case 0
						bmpImg = vGraphData.mbmpBaseSupply
					Case intNBox + 1
						bmpImg = vGraphData.mbmpBaseLearned
					Case Else
						' Only boxes 1..n can show the highlighted base; supply and learned keep
						' their own bitmaps.
						If i = mintHighlightBox Then
							bmpImg = vGraphData.mbmpBaseLightOn
						Else
							bmpImg = vGraphData.mbmpBaseLightOff
						End If
				End Select

				If Not bmpImg Is Nothing Then
					g.DrawImage(bmpImg, vGraphData.mintCardPosX(i) + vGraphData.mintBaseXAdd, vGraphData.mintCardPosY(i) + vGraphData.mintBaseYAdd)
				End If


				' print box num
				mTextRenderer.Font = vGraphStyle.mfntBoxNum
				Select Case i
					Case 0
						strText = vGraphStyle.CaptionSupplyLong
						If mTextRenderer.Width(strText) > vGraphData.mintBaseW Then
							strText = vGraphStyle.CaptionSupplyShort
						End If
					Case intNBox + 1
						strText = vGraphStyle.CaptionLearnedLong
						If mTextRenderer.Width(strText) > vGraphData.mintBaseW Then
							strText = vGraphStyle.CaptionLearnedShort
						End If
					Case Else
						strText = CultStr(i)
				End Select

				mTextRenderer.Text = strText
				intPosX = CInt(vGraphData.msngPicXMin) + i * vGraphData.mintBaseGapX + vGraphData.mintBaseWAdd + (vGraphData.mintBaseW - mTextRenderer.Width()) \ 2
				intPosY = vGraphData.mintTextBoxNumY
				If vGraphStyle.mblnPaintBoxNumOnBase Then
					colText = IIfCol(i = mintHighlightBox, vGraphStyle.ColTextOnBaseSelected, vGraphStyle.ColTextOnBase)
				Else
					colText = IIfCol(i = mintHighlightBox, vGraphStyle.ColTextBelowBaseSelected, vGraphStyle.ColTextBelowBase)
				End If
				mTextRenderer.DrawText(g, intPosX, intPosY, colText)


				' print delays
				If vGraphData.mblnShowDelay And Not vSys Is Nothing Then

					' target text font:
					mTextRenderer.Font = vGraphStyle.mfntDelay

					' first define delay number, then find best display:
					Select Case i
						Case 0
							strText = vGraphStyle.CaptionDelayLong
							If mTextRenderer.Width(strText) > vGraphData.mintBaseW Then
								strText = vGraphStyle.CaptionDelayMid
								If mTextRenderer.Width(strText) > vGraphData.mintBaseW Then
									strText = vGraphStyle.CaptionDelayShort
								End If
							End If
						Case intNBox + 1
							strText = ""
						Case Else
							If vSys.mintNBox = 1 Then
								strText = "--"
							Else
								' get lowest connected delay...
								If i = 1 Then
									lngDelay = CInt(vSys.WDelay(i + 1, False))
									' take w delay of second box
								Else
									lngDelay = CInt(vSys.RDelay(i - 1))
									' take r delay of previous box
								End If
								If vGraphStyle.meintType = clsSystems.menuType.Learn Then
									' normal learn mode
									strText = SingOrPl(Ty("~1 Abfrage§04521§"), Ty("~1 Abfragen§04522§"), lngDelay)
									strText = Tx(strText, CultStr(lngDelay))
									' The caption is shortened step by step until it fits the base
									' width, down to the bare number.
									If mTextRenderer.Width(strText) > vGraphData.mintBaseW Then
										strText = Tx(Ty("~1 Abfr{{agen}}.§04523§"), CultStr(lngDelay))
										If mTextRenderer.Width(strText) > vGraphData.mintBaseW Then
											strText = Tx(Ty("~1 A{{bfragen}}.§04524§"), CultStr(lngDelay))
											If mTextRenderer.Width(strText) > vGraphData.mintBaseW Then
												strText = CultStr(lngDelay)
											End If
										End If
									End If
								Else
									' tut. mode
									strText = SingOrPl(Ty("~1 Tag§04525§"), Ty("~1 Tage§04526§"), lngDelay)
									strText = Tx(strText, CultStr(lngDelay))
									If mTextRenderer.Width(strText) > vGraphData.mintBaseW Then
										strText = Tx(Ty("~1 T{{age}}.§04527§"), CultStr(lngDelay))
										If mTextRenderer.Width(strText) > vGraphData.mintBaseW Then
											strText = CultStr(lngDelay)
										End If
									End If
								End If
							End If
					End Select

					mTextRenderer.Text = strText
					intPosX = CInt(vGraphData.msngPicXMin) + i * vGraphData.mintBaseGapX + vGraphData.mintBaseWAdd + (vGraphData.mintBaseW - mTextRenderer.Width()) \ 2
					intPosY = vGraphData.mintTextDelayY
					mTextRenderer.DrawText(g, intPosX, intPosY, vGraphStyle.ColTextVocCount)

				End If


				' print cards...
				' if there are too many cards, only the first few and the last few are printed out with a gap in between, which marks the condensation point...

				Dim intNCardMin As Integer
				Dim intNCard As Integer
				Dim intNCardMark2 As Integer
				Dim intNCardMark1 As Integer

				' evaluate the format of cards for one box...
				If intVocCount <= vGraphData.mintCardnMax Then
					' if less values than maximum, there's no need to condense vocabularies...
					intNCard = intVocCount
					intNCardMin = intVocCount - intVocCountMark + 1
					intNCardMark2 = 0
					intNCardMark1 = 0

				ElseIf vGraphData.mintCardnMax < 7 Then
					' 7 is the min number with condensed cards...
					intNCard = vGraphData.mintCardnMax
					intNCardMin = intNCard - intVocCountMark + 1
					intNCardMark2 = 0
					intNCardMark1 = 0


				ElseIf intVocCountMark + 6 <= vGraphData.mintCardnMax Then

					' if there's enough space, show cards at bottom and cards at top of range plus the condensation gap in between...
					intNCard = vGraphData.mintCardnMax
					intNCardMin = intNCard - intVocCountMark + 1
					intNCardMark2 = intNCardMin - 4
					intNCardMark1 = intNCardMin - 3

				ElseIf intVocCountMark = intVocCount Then
					intNCard = vGraphData.mintCardnMax
					intNCardMin = 1
					intNCardMark2 = 3
					intNCardMark1 = 4

				ElseIf intVocCountMark = intVocCount - 1 Then
					intNCard = vGraphData.mintCardnMax
					intNCardMin = 2
					intNCardMark2 = 4
					intNCardMark1 = 5

				Else
					intNCard = vGraphData.mintCardnMax
					intNCardMin = 5
					intNCardMark2 = 3
					intNCardMark1 = 4

				End If


				' print cards
				For j = 1 To intNCard

					intPosX = vGraphData.mintCardPosX(i)
					' The stack grows upward: each further card is drawn mintCardGapY higher.
					intPosY = vGraphData.mintCardPosY(i) - vGraphData.mintCardGapY * (j - 1)


					' order matters...
					If j >= intNCardMark2 And j <= intNCardMark1 Then

						' condensation gap: do not draw a card here...

					ElseIf j >= intNCardMin Then

						g.DrawImage(vGraphData.mbmpCardMark, intPosX, intPosY)

					Else

						g.DrawImage(vGraphData.mbmpCardNormal, intPosX, intPosY)

					End If

				Next j

			Next i


			' draw jumping card:
			If Not mJump Is Nothing Then
				If Not mJump.Done Then
					g.DrawImage(vGraphData.mbmpCardNormal, mJump.mintJumpingCardX_px, mJump.mintJumpingCardY_px)
				End If
			End If

		End If
		' is blnVisible

	End Sub


	Friend Sub Jump(ByVal vpic As PictureBox, ByVal vGraphData As clsGraphData, ByVal vGraphStyle As clsGraphStyle, ByVal vblnShowNums As Boolean, ByVal vintBoxFrom As Integer, ByVal vintBoxTo As Integer, ByVal vsngQuotFact As Single, ByVal vblnDoubleCard As Boolean, ByVal vsngDuration_s As Single)

		' render card jump and wait until jump is finished...
		' if the situation is based on problems, leave immediately
		If clsMonoProblem.GraphStateJumpProblem Then Exit Sub
		mJump = New clsGraphStateJump(vpic, Me, vGraphData, vGraphStyle, vblnShowNums, vintBoxFrom, vintBoxTo, vsngQuotFact, vblnDoubleCard, vsngDuration_s)
		' Blocks until the jump is done, drawing a frame about every 0.01 s.
		Do While Not mJump Is Nothing
			If mJump.Done Then Exit Do
			mJump.DrawState()
			WaitFor(0.01)
		Loop

		DisposeJump()

	End Sub


	Friend Function ToolTipText(ByVal veintSysType As clsSystems.menuType, ByVal vsngIPercWrong As Single, ByVal vsngITutUnitSize As Single) As String

		Dim strText As String

		If veintSysType = clsSystems.menuType.Learn Then

			' learning mode (percent)
			strText = Tx(Ty("Diese Grafik zeigt eine typische Situation im Verlauf einer Trainingslektion mit dem eingestellten Lernsystem (Simulation bei ~1% falschen Antworten)§04528§"), CultStr(vsngIPercWrong, 0, False))

		Else

			' tutor mode (nvocs)
			strText = Tx(Ty("Diese Grafik zeigt eine typische Situation im Verlauf eines Tutoriums mit dem eingestellten Tutorsystem (Simulation bei ~1 V+einträgen am Tag, von denen ~2% zurückgestuft werden)§04529§"), CultStr(vsngITutUnitSize, 0, False), CultStr(vsngIPercWrong, 0, False))

		End If

		Return strText

	End Function


	Friend Function ToolTipTextLeitner(ByVal vsngIPercWrong As Single, ByVal vintNewVocsPerDayMin As Integer, ByVal vintNewVocsPerDayMax As Integer) As String

		Dim strText As String

		If vintNewVocsPerDayMin = vintNewVocsPerDayMax Then

			strText = Tx(Ty("Diese Grafik zeigt eine typische Situation im Verlauf eines Tutoriums mit dem eingestellten Tutorsystem (Simulation bei ~1 neuen V+einträgen am Tag; ~2% der V+einträge werden zurückgestuft)§04530§"), CultStr(CSng(vintNewVocsPerDayMin), 0, False), CultStr(vsngIPercWrong, 0, False))

		Else

			strText = Tx(Ty("Diese Grafik zeigt eine typische Situation im Verlauf eines Tutoriums mit dem eingestellten Tutorsystem (Simulation bei ~1 bis ~2 neuen V+einträgen am Tag; ~3% der V+einträge werden zurückgestuft)§04531§"), CultStr(CSng(vintNewVocsPerDayMin), 0, False), CultStr(CSng(vintNewVocsPerDayMax), 0, False), CultStr(vsngIPercWrong, 0, False))

		End If

		Return strText

	End Function


	''' <summary>
	''' E.g. 1000 vocs with 600 in boxes and ratio 0.4 give supply 160 and learned 240; if the boxes
	''' already hold all vocs, supply and learned are left unchanged.
	''' </summary>
	Friend Sub SetSupplyAndLearned(ByVal vintNVoc As Integer, ByVal vGraphData As clsGraphData, Optional ByVal vsngRatioOnSupply As Single = 0.4)
		' sets vocs on sup and learned with defined ratio (default == 0.4 * remaining vocs on supply)

		Dim i As Integer

		' calc new vocs left (subtract vocs in boxes):
		For i = 1 To vGraphData.mintNBox
			' vintNVoc is ByVal, so this only changes the local copy.
			vintNVoc -= mintVocCount(i)
		Next i

		' set supply and learned:
		If vintNVoc > 0 Then
			' calculates supply
			mintVocCount(0) = CInt(vintNVoc * vsngRatioOnSupply)
			' takes remaining vocs into learned
			mintVocCount(vGraphData.mintNBox + 1) = vintNVoc - mintVocCount(0)
		End If

	End Sub


End Class
#End Region
