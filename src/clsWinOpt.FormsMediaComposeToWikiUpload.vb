' Moves option values between the class's stored fields and the controls of several dialogs and a
' memo control, and resets stored defaults. Each SetToFrm overload writes stored values into one
' form type, and the GetFromFrm overload for the same type reads them back. Combo boxes round-trip
' as selected indices or text, lists as strings, and check boxes and option buttons as Booleans.
' Some forms get a change flag raised around programmatic updates, and most later overloads wrap
' their work in a Try that discards any exception. SetPrefs rebuilds the defaults by calling a
' fixed sequence of SetPrefs routines.
Partial Friend Class clsWinOpt
	Inherits clsOpt
	
	'@cmpAdded
	Friend Sub SetToFrm(ByVal frm As frmMediaCompose)
		
		' Most combos are restored by stored index. cboLang and cboDestFileAppend are restored
		' from stored strings with True passed, matching GetFromFrm, which reads them back through
		' StrOfCbo.
		modCommonControl.SetCbo(frm.cboMedType, mintMCCoMedType)
		modCommonControl.SetCbo(frm.cboLang, mstrMCCoLang, True)
		modCommonControl.SetCbo(frm.cboSource, mintMCCoSource)
		' The list selections are kept as strings. GetFromFrm passes the current stored string
		' back into StrOfLst as a second argument when it reads them.
		modCommonControl.SetLst(frm.lstSourceVF, mstrMCCoSourceVF)
		modCommonControl.SetChk(frm.chkWrdLinNormal, mblnMCCoWrdLinNormal)
		modCommonControl.SetChk(frm.chkWrdGap, mblnMCCoWrdGap)
		modCommonControl.SetChk(frm.chkWrdLinForm, mblnMCCoWrdLinForm)
		modCommonControl.SetChk(frm.chkWrdLinComment, mblnMCCoWrdLinComment)
		modCommonControl.SetChk(frm.chkWrdAddInfo, mblnMCCoWrdAddInfo)
		modCommonControl.SetChk(frm.chkPhrLinNormal, mblnMCCoPhrLinNormal)
		modCommonControl.SetChk(frm.chkPhrGap, mblnMCCoPhrGap)
		modCommonControl.SetChk(frm.chkPhrLinForm, mblnMCCoPhrLinForm)
		modCommonControl.SetChk(frm.chkPhrLinComment, mblnMCCoPhrLinComment)
		modCommonControl.SetChk(frm.chkPhrAddInfo, mblnMCCoPhrAddInfo)
		modCommonControl.SetChk(frm.chkUseRigForEndings, mblnMCCoUseRigForEndings)
		frm.txtMedPath.Text = mstrMCCoMedPath
		modCommonControl.SetLst(frm.lstSourceMedColl, mstrMCCoSourceMedColl)
		modCommonControl.SetChk(frm.chkSourceMedCollFilter, mblnMCCoSourceMedCollFilter)
		modCommonControl.SetCbo(frm.cboFilterText, mintMCCoFilterText)
		modCommonControl.SetChk(frm.chkFilterTextMin, mblnMCCoFilterTextMin)
		frm.txtFilterTextMin.Text = mstrMCCoFilterTextMin
		modCommonControl.SetChk(frm.chkFilterTextMax, mblnMCCoFilterTextMax)
		frm.txtFilterTextMax.Text = mstrMCCoFilterTextMax
		modCommonControl.SetChk(frm.chkFilterDateMin, mblnMCCoFilterDateMin)
		' Date boxes are filled through FromDate with True and read back with ToDate in
		' GetFromFrm.
		frm.mTxtFilterDateMin.FromDate(mdtmMCCoFilterDateMin, True)
		modCommonControl.SetChk(frm.chkFilterDateMax, mblnMCCoFilterDateMax)
		frm.mTxtFilterDateMax.FromDate(mdtmMCCoFilterDateMax, True)
		modCommonControl.SetCbo(frm.cboFilterTested, mintMCCoFilterTested)
		modCommonControl.SetCbo(frm.cboFilterDeleted, mintMCCoFilterDeleted)
		modCommonControl.SetCbo(frm.cboFilterBookmark, mintMCCoFilterBookmark)
		modCommonControl.SetChk(frm.chkIgnoreIdentical, mblnMCCoIgnoreIdentical)
		modCommonControl.SetChk(frm.chkIgnoreSimilar, mblnMCCoIgnoreSimilar)
		modCommonControl.SetChk(frm.chkIgnore, mblnMCCoIgnore)
		modCommonControl.SetLst(frm.lstIgnore, mstrMCCoIgnore)
		modCommonControl.SetCbo(frm.cboFilter, mintMCCoFilter)
		' A database path already present in the box is left in place and only an empty box
		' receives the stored path. GetFromFrm always overwrites mstrMCCoServerPath with whatever
		' the box holds.
		If String.IsNullOrEmpty(frm.txtDatabasePath.Text) Then
			frm.txtDatabasePath.Text = mstrMCCoServerPath
		End If
		' mblnChangingTpgDestMedCollTools stays True only while the version, product type, product
		' and separate-words combos and check are set. Form code that checks the flag therefore
		' treats these four changes as programmatic. The flag is cleared before
		' RefreshDestFileBaseTools runs.
		frm.mblnChangingTpgDestMedCollTools = True
		modCommonControl.SetCbo(frm.cboVersion, mintMCCoVersion)
		modCommonControl.SetCbo(frm.cboProductType, mintMCCoProductType)
		modCommonControl.SetCbo(frm.cboProduct, mintMCCoProduct)
		modCommonControl.SetChk(frm.chkSeparateTWordAndTSent, mblnMCCoSeparateWrdAndPhr)
		frm.mblnChangingTpgDestMedCollTools = False
		' The refresh runs only when gAccess.Tools is set. It runs after all four tool controls
		' hold their stored values.
		If gAccess.Tools Then
			frm.RefreshDestFileBaseTools(Nothing)
		End If
		' One stored Boolean drives the pair of option buttons, and only the chosen button is set.
		' GetFromFrm reads back only optDestFileNew, so False means append.
		If mblnMCCoDestFileNew Then
			modCommonControl.SetOpt(frm.optDestFileNew, True)
		Else
			modCommonControl.SetOpt(frm.optDestFileAppend, True)
		End If
		modCommonControl.SetCbo(frm.cboDestFileNewLocation, mintMCCoDestFileNewLocation)
		frm.txtDestFileNew.Text = mstrMCCoDestFileNew
		modCommonControl.SetCbo(frm.cboDestFileAppend, mstrMCCoDestFileAppend, True)
		modCommonControl.SetChk(frm.chkVFNewSuffix, mblnMCCoVFNewSuffix)
		frm.txtVFNewSuffix.Text = mstrMCCoVFNewSuffix
		modCommonControl.SetCbo(frm.cboDestEntrySetDate, mintMCCoDestEntrySetDate)
		modCommonControl.SetCbo(frm.cboDestEntrySetTested, mintMCCoDestEntrySetTested)
		modCommonControl.SetCbo(frm.cboDestEntrySetDeleted, mintMCCoDestEntrySetDeleted)
		modCommonControl.SetCbo(frm.cboDestEntrySetBookmark, mintMCCoDestEntrySetBookmark)
		modCommonControl.SetChk(frm.chkConvertAudio, mblnMCCoConvertAudio)
		modCommonControl.SetCbo(frm.cboConvertAudioFormat, mintMCCoConvertAudioFormat)
		modCommonControl.SetChk(frm.chkAudioCut, mblnMCCoAudioCut)
		modCommonControl.SetChk(frm.chkAudioNormalize, mblnMCCoAudioNormalize)
		modCommonControl.SetChk(frm.chkAudioCompress, mblnMCCoAudioCompress)
	End Sub
	
	'@cmpAdded
	Friend Sub GetFromFrm(ByVal frm As frmMediaCompose)
		
		' SelectedIndex is stored unchanged, so a combo with no selection saves -1.
		mintMCCoMedType = frm.cboMedType.SelectedIndex
		mstrMCCoLang = modCommonControl.StrOfCbo(frm.cboLang)
		mintMCCoSource = frm.cboSource.SelectedIndex
		mstrMCCoSourceVF = modCommonControl.StrOfLst(frm.lstSourceVF, mstrMCCoSourceVF)
		mblnMCCoWrdLinNormal = modCommonControl.BlnOfChk(frm.chkWrdLinNormal)
		mblnMCCoWrdGap = modCommonControl.BlnOfChk(frm.chkWrdGap)
		mblnMCCoWrdLinForm = modCommonControl.BlnOfChk(frm.chkWrdLinForm)
		mblnMCCoWrdLinComment = modCommonControl.BlnOfChk(frm.chkWrdLinComment)
		mblnMCCoWrdAddInfo = modCommonControl.BlnOfChk(frm.chkWrdAddInfo)
		mblnMCCoPhrLinNormal = modCommonControl.BlnOfChk(frm.chkPhrLinNormal)
		mblnMCCoPhrGap = modCommonControl.BlnOfChk(frm.chkPhrGap)
		mblnMCCoPhrLinForm = modCommonControl.BlnOfChk(frm.chkPhrLinForm)
		mblnMCCoPhrLinComment = modCommonControl.BlnOfChk(frm.chkPhrLinComment)
		mblnMCCoPhrAddInfo = modCommonControl.BlnOfChk(frm.chkPhrAddInfo)
		mblnMCCoUseRigForEndings = modCommonControl.BlnOfChk(frm.chkUseRigForEndings)
		mstrMCCoMedPath = frm.txtMedPath.Text
		mstrMCCoSourceMedColl = modCommonControl.StrOfLst(frm.lstSourceMedColl, mstrMCCoSourceMedColl)
		mblnMCCoSourceMedCollFilter = modCommonControl.BlnOfChk(frm.chkSourceMedCollFilter)
		mintMCCoFilterText = frm.cboFilterText.SelectedIndex
		mblnMCCoFilterTextMin = modCommonControl.BlnOfChk(frm.chkFilterTextMin)
		mstrMCCoFilterTextMin = frm.txtFilterTextMin.Text
		mblnMCCoFilterTextMax = modCommonControl.BlnOfChk(frm.chkFilterTextMax)
		mstrMCCoFilterTextMax = frm.txtFilterTextMax.Text
		mblnMCCoFilterDateMin = modCommonControl.BlnOfChk(frm.chkFilterDateMin)
		mdtmMCCoFilterDateMin = frm.mTxtFilterDateMin.ToDate()
		mblnMCCoFilterDateMax = modCommonControl.BlnOfChk(frm.chkFilterDateMax)
		mdtmMCCoFilterDateMax = frm.mTxtFilterDateMax.ToDate()
		mintMCCoFilterTested = frm.cboFilterTested.SelectedIndex
		mintMCCoFilterDeleted = frm.cboFilterDeleted.SelectedIndex
		mintMCCoFilterBookmark = frm.cboFilterBookmark.SelectedIndex
		mblnMCCoIgnoreIdentical = modCommonControl.BlnOfChk(frm.chkIgnoreIdentical)
		mblnMCCoIgnoreSimilar = modCommonControl.BlnOfChk(frm.chkIgnoreSimilar)
		mblnMCCoIgnore = modCommonControl.BlnOfChk(frm.chkIgnore)
		mstrMCCoIgnore = modCommonControl.StrOfLst(frm.lstIgnore, mstrMCCoIgnore)
		mintMCCoFilter = frm.cboFilter.SelectedIndex
		' Unlike SetToFrm, the path is always taken from the box, even when it is empty.
		mstrMCCoServerPath = frm.txtDatabasePath.Text
		mintMCCoVersion = frm.cboVersion.SelectedIndex
		mintMCCoProductType = frm.cboProductType.SelectedIndex
		mintMCCoProduct = frm.cboProduct.SelectedIndex
		mblnMCCoSeparateWrdAndPhr = modCommonControl.BlnOfChk(frm.chkSeparateTWordAndTSent)
		mblnMCCoDestFileNew = modCommonControl.BlnOfOpt(frm.optDestFileNew)
		mintMCCoDestFileNewLocation = frm.cboDestFileNewLocation.SelectedIndex
		mstrMCCoDestFileNew = frm.txtDestFileNew.Text
		mstrMCCoDestFileAppend = modCommonControl.StrOfCbo(frm.cboDestFileAppend)
		mblnMCCoVFNewSuffix = modCommonControl.BlnOfChk(frm.chkVFNewSuffix)
		mstrMCCoVFNewSuffix = frm.txtVFNewSuffix.Text
		mintMCCoDestEntrySetDate = frm.cboDestEntrySetDate.SelectedIndex
		mintMCCoDestEntrySetTested = frm.cboDestEntrySetTested.SelectedIndex
		mintMCCoDestEntrySetDeleted = frm.cboDestEntrySetDeleted.SelectedIndex
		mintMCCoDestEntrySetBookmark = frm.cboDestEntrySetBookmark.SelectedIndex
		mblnMCCoConvertAudio = modCommonControl.BlnOfChk(frm.chkConvertAudio)
		mintMCCoConvertAudioFormat = frm.cboConvertAudioFormat.SelectedIndex
		mblnMCCoAudioCut = modCommonControl.BlnOfChk(frm.chkAudioCut)
		mblnMCCoAudioNormalize = modCommonControl.BlnOfChk(frm.chkAudioNormalize)
		mblnMCCoAudioCompress = modCommonControl.BlnOfChk(frm.chkAudioCompress)
	End Sub
	
	'@cmpAdded
	Friend Sub SetToFrm(ByVal frm As frmMediaEdit)
		
		' Each control group is set between its own form flag being raised and lowered, so form
		' code checking that flag can tell these updates from user input. The three check boxes at
		' the end are set with no flag.
		frm.mblnChangingCboMedType = True
		modCommonControl.SetCbo(frm.cboMedType, mintMCEdMedType)
		frm.mblnChangingCboMedType = False
		frm.mblnChangingCboLang = True
		modCommonControl.SetCbo(frm.cboLang, mstrMCEdLang, True)
		frm.mblnChangingCboLang = False
		frm.mblnChangingLst = True
		modCommonControl.SetLst(frm.lstMediaColls, mstrMCEdMediaColls)
		frm.mblnChangingLst = False
		frm.mblnChangingCbo = True
		modCommonControl.SetCbo(frm.cboSort_1, mintMCEdSort_1)
		modCommonControl.SetCbo(frm.cboSort_2, mintMCEdSort_2)
		modCommonControl.SetCbo(frm.cboSort_3, mintMCEdSort_3)
		modCommonControl.SetCbo(frm.cboFilterStatus, mintMCEdFilterStatus)
		modCommonControl.SetCbo(frm.cboFilterBookmark, mintMCEdFilterBookmark)
		frm.mblnChangingCbo = False
		modCommonControl.SetChk(frm.chkAutoPlay, mblnMCEdAutoPlay)
		modCommonControl.SetChk(frm.chkAutoCheck, mblnMCEdAutoCheck)
		modCommonControl.SetChk(frm.chkNormalizeWAV, mblnMCEdNormalizeWAV)
	End Sub
	
	'@cmpAdded
	Friend Sub GetFromFrm(ByVal frm As frmMediaEdit)
		
		' Reading controls changes nothing on the form, so none of the change flags used by
		' SetToFrm are raised here.
		mintMCEdMedType = frm.cboMedType.SelectedIndex
		mstrMCEdLang = modCommonControl.StrOfCbo(frm.cboLang)
		mstrMCEdMediaColls = modCommonControl.StrOfLst(frm.lstMediaColls, mstrMCEdMediaColls)
		mintMCEdSort_1 = frm.cboSort_1.SelectedIndex
		mintMCEdSort_2 = frm.cboSort_2.SelectedIndex
		mintMCEdSort_3 = frm.cboSort_3.SelectedIndex
		mintMCEdFilterStatus = frm.cboFilterStatus.SelectedIndex
		mintMCEdFilterBookmark = frm.cboFilterBookmark.SelectedIndex
		mblnMCEdAutoPlay = modCommonControl.BlnOfChk(frm.chkAutoPlay)
		mblnMCEdAutoCheck = modCommonControl.BlnOfChk(frm.chkAutoCheck)
		mblnMCEdNormalizeWAV = modCommonControl.BlnOfChk(frm.chkNormalizeWAV)
	End Sub
	
	'@cmpAdded
	Friend Sub SetToFrm(ByVal frm As frmMemoImages)
		
		modCommonControl.SetCbo(frm.cboBlocks, mshoMemoBlocks)
		' A stored order of 0 selects optOrder_0 and any other value selects optOrder_1.
		' GetFromFrm writes back only 0 or 1, so a stored 5 becomes 1 after one round trip.
		If mshoMemoOrder = 0 Then
			modCommonControl.SetOpt(frm.optOrder_0, True)
		Else
			modCommonControl.SetOpt(frm.optOrder_1, True)
		End If
		With frm
			' Element 0 of mstrMemoWmfChoice holds the question choice and element 1 the answer
			' choice. GetFromFrm reads them back in the same order.
			.WmfChoiceQ = mstrMemoWmfChoice(0)
			.WmfChoiceA = mstrMemoWmfChoice(1)
		End With
	End Sub
	
	'@cmpAdded
	Friend Sub GetFromFrm(ByVal frm As frmMemoImages)
		
		' CShort keeps -1 when no block count is selected.
		mshoMemoBlocks = CShort(frm.cboBlocks.SelectedIndex)
		' IIfSho yields 0 when optOrder_0 is checked and 1 otherwise.
		mshoMemoOrder = modCommonVar.IIfSho(modCommonControl.BlnOfOpt(frm.optOrder_0), 0, 1)
		With frm
			mstrMemoWmfChoice(0) = .WmfChoiceQ
			mstrMemoWmfChoice(1) = .WmfChoiceA
		End With
	End Sub
	
	'@cmpAdded
	Friend Sub SetToFrm(ByVal frm As frmOptions)
		
		modCommonControl.SetChk(frm.chkHighlight, mblnOptHighlight)
		modCommonControl.SetCbo(frm.cboHAPILangEdit, mshoOptHapiLangEdit)
	End Sub
	
	'@cmpAdded
	Friend Sub GetFromFrm(ByVal frm As frmOptions)
		
		mblnOptHighlight = modCommonControl.BlnOfChk(frm.chkHighlight)
		' The language index is narrowed to Short, and -1 for no selection is kept.
		mshoOptHapiLangEdit = CShort(frm.cboHAPILangEdit.SelectedIndex)
	End Sub
	
	'@cmpAdded
	Friend Sub SetToFrm(ByVal frm As frmPrintCardInfo)
		
		modCommonControl.SetChk(frm.chkOneByOne, mblnPrCiOneByOne)
	End Sub
	
	'@cmpAdded
	Friend Sub GetFromFrm(ByVal frm As frmPrintCardInfo)
		
		mblnPrCiOneByOne = modCommonControl.BlnOfChk(frm.chkOneByOne)
	End Sub
	
	'@cmpAdded
	Friend Sub SetToFrm(ByVal frm As frmHallOfFame)
		
		modCommonControl.SetCbo(frm.cboHallOfFame, mshoHallHallOfFame)
	End Sub
	
	'@cmpAdded
	Friend Sub GetFromFrm(ByVal frm As frmHallOfFame)
		
		mshoHallHallOfFame = CShort(frm.cboHallOfFame.SelectedIndex)
	End Sub
	
	'@cmpAdded
	Friend Sub SetToFrm(ByVal frm As uctMemo, ByVal vblnContinueUnit As Boolean)
		
		' The five text-size menu items use indices 0 to 4. The stored value passes through
		' MinMaxSho with bounds 0 and 4, and an item is checked only when its index equals the
		' result, so every other item is unchecked.
		Dim vshoTextHeightMax As Short = 4
		Dim vshoTextHeight As Integer
		Dim vshoTextHeightCur As Integer = modCommonVar.MinMaxSho(mshoMemoTextHeightPerc, 0, vshoTextHeightMax)
		For vshoTextHeight = 0 To vshoTextHeightMax
			frm.mmuTextSize(vshoTextHeight).Checked = vshoTextHeight = vshoTextHeightCur
		Next vshoTextHeight
		' With vblnContinueUnit set, GetFromFrm immediately reads the menu back. The text height
		' is re-stored as the checked index, and mshoMemoCardStyle is replaced by the menu's
		' current hatch check. The next two lines then apply that re-read style.
		If vblnContinueUnit Then
			GetFromFrm(frm)
		End If
		' Style 0 checks the hatch item and any other value checks the Wmf item, so exactly one of
		' the two is checked.
		frm.mmuCardsHatch.Checked = mshoMemoCardStyle = 0
		frm.mmuCardsWmf.Checked = Not frm.mmuCardsHatch.Checked
	End Sub
	
	'@cmpAdded
	Friend Sub GetFromFrm(ByVal frm As uctMemo)
		
		Dim vshoTextHeightMax As Short = 4
		Dim vshoTextHeight As Integer
		' If no size item is checked, the default 1 is stored. The loop keeps going after a match,
		' so if several items are checked the highest index wins.
		Dim vshoTextHeightDef As Integer = 1
		For vshoTextHeight = 0 To vshoTextHeightMax
			If frm.mmuTextSize(vshoTextHeight).Checked Then
				vshoTextHeightDef = vshoTextHeight
			End If
		Next vshoTextHeight
		mshoMemoTextHeightPerc = CShort(vshoTextHeightDef)
		' The hatch check maps to style 0 and anything else to 1, the same coding SetToFrm uses.
		mshoMemoCardStyle = modCommonVar.IIfSho(frm.mmuCardsHatch.Checked, 0, 1)
	End Sub
	
	'@cmpAdded
	Friend Sub SetToFrm(ByVal frm As frmTutModel)
		
		Try
			' If assigning the model throws, the exception is dropped and the form keeps its
			' current model.
			frm.CurModel = meintTuMoModel
		Catch ex As Exception
		End Try
	End Sub
	
	'@cmpAdded
	Friend Sub GetFromFrm(ByVal frm As frmTutModel)
		
		meintTuMoModel = frm.CurModel
	End Sub
	
	'@cmpAdded
	Friend Sub SetToFrm(ByVal frm As frmTutStart, ByVal veintModel As clsTutorial.menuModel)
		
		Try
			' A positive stored count goes into the text box. Zero or a negative value means the
			' count is chosen by the combo index in mshoTuStVocsPerDayInd.
			If mshoTuStVocsPerDay <= 0 Then
				modCommonControl.SetCbo(frm.cboVocsPerDay, mshoTuStVocsPerDayInd)
			Else
				frm.mTxtVocsPerDay.FromSho(mshoTuStVocsPerDay, True)
			End If
			' The same split applies to acceptance. A positive mshoTuStAccept fills the accept box
			' and both refuse bounds, and otherwise only cboStrict is set.
			If mshoTuStAccept <= 0 Then
				modCommonControl.SetCbo(frm.cboStrict, mshoTuStAcceptInd)
			Else
				With frm
					.mTxtAccept.FromSho(mshoTuStAccept, True)
					.mTxtRefuseMin.FromSho(mshoTuStRefuseMin, True)
					.mTxtRefuseMax.FromSho(mshoTuStRefuseMax, True)
				End With
			End If
			modCommonControl.SetCbo(frm.cboTutSys, mshoTuStSys)
			modCommonControl.SetCbo(frm.cboTutPic, mshoTuStCboTutPic)
			modCommonControl.SetLst(frm.lstTutPic, mshoTuStLstTutPic)
			' Both option buttons are driven from the one stored Boolean, so exactly one is set
			' True.
			modCommonControl.SetOpt(frm.optTodayPlanKeep, mblnTuStTodayPlanKeep)
			modCommonControl.SetOpt(frm.optTodayPlanAdapt, Not mblnTuStTodayPlanKeep)
			' chkThrowBack is shared by the tutorial models, and the model decides which stored
			' flag it shows. A model outside the three listed cases leaves the check untouched.
			Select Case veintModel
				Case clsTutorial.menuModel.EndDate
					modCommonControl.SetChk(frm.chkThrowBack, mblnTuStThrowBackEndDate)
				Case clsTutorial.menuModel.VocsPerDay
					modCommonControl.SetChk(frm.chkThrowBack, mblnTuStThrowBackVocsPerDay)
				Case clsTutorial.menuModel.Leitner
					modCommonControl.SetChk(frm.chkThrowBack, mblnTuStThrowBackLeitner)
			End Select
		Catch ex As Exception
		End Try
	End Sub
	
	'@cmpAdded
	Friend Sub GetFromFrm(ByVal frm As frmTutStart, ByVal veintModel As clsTutorial.menuModel, ByVal vblnIsNewTut As Boolean)
		
		Try
			' Both the combo indices and the text-box values are saved regardless of which was
			' used. On the next SetToFrm, whether the text box or the combo is used depends on the
			' value ToSho returns now.
			mshoTuStVocsPerDayInd = CShort(frm.cboVocsPerDay.SelectedIndex)
			mshoTuStVocsPerDay = frm.mTxtVocsPerDay.ToSho()
			mshoTuStAcceptInd = CShort(frm.cboStrict.SelectedIndex)
			mshoTuStAccept = frm.mTxtAccept.ToSho()
			mshoTuStRefuseMin = frm.mTxtRefuseMin.ToSho()
			mshoTuStRefuseMax = frm.mTxtRefuseMax.ToSho()
			' cboTutSys is saved for a new tutorial, or when the selection is not the last item.
			' With 4 items, index 3 gives 3+1 < 4, which is False, so it is skipped. Index 2 is
			' saved, and so is -1, since 0 < 4.
			If vblnIsNewTut Or (frm.cboTutSys.SelectedIndex + 1 < frm.cboTutSys.Items.Count) Then
				mshoTuStSys = CShort(frm.cboTutSys.SelectedIndex)
			End If
			mshoTuStCboTutPic = CShort(frm.cboTutPic.SelectedIndex)
			mshoTuStLstTutPic = CShort(frm.lstTutPic.SelectedIndex)
			mblnTuStTodayPlanKeep = modCommonControl.BlnOfOpt(frm.optTodayPlanKeep)
			' Only the throw-back flag belonging to veintModel is updated, and the other two
			' models keep their stored values.
			Select Case veintModel
				Case clsTutorial.menuModel.EndDate
					mblnTuStThrowBackEndDate = modCommonControl.BlnOfChk(frm.chkThrowBack)
				Case clsTutorial.menuModel.VocsPerDay
					mblnTuStThrowBackVocsPerDay = modCommonControl.BlnOfChk(frm.chkThrowBack)
				Case clsTutorial.menuModel.Leitner
					mblnTuStThrowBackLeitner = modCommonControl.BlnOfChk(frm.chkThrowBack)
			End Select
		Catch ex As Exception
		End Try
	End Sub
	
	'@cmpAdded
	Friend Sub SetToFrm(ByVal frm As frmTutUnitOpt)
		
		Try
			' An exception on any control stops the remaining assignments and is discarded.
			' Controls set before it keep their new values.
			With frm
				modCommonControl.SetChk(.chkShowTutSys, mblnTuUnShowTutSys)
				modCommonControl.SetChk(.chkShowChapDir, mblnTuUnShowChapDir)
				modCommonControl.SetChk(.chkGroupByTutBox, mblnTuUnGroupByTutBox)
				modCommonControl.SetChk(.chkGroupByChapters, mblnTuUnGroupByChapters)
				modCommonControl.SetCbo(.cboChapDirOpen, mintTuUnChapDirOpen)
				modCommonControl.SetChk(.chkShowStatus, mblnTuUnShowStatus)
				modCommonControl.SetChk(.chkShowPlanDif, mblnTuUnShowPlanDif)
				modCommonControl.SetChk(.chkShowRemainingDays, mblnTuUnShowRemainingDays)
				modCommonControl.SetChk(.chkShowRemarks, mblnTuUnShowRemarks)
				modCommonControl.SetChk(.chkShowBlinkingNames, mblnTuUnShowBlinkingNames)
				modCommonControl.SetCbo(.cboSuggestTutUnitSize, mintTuUnSuggestTutUnitSize)
				modCommonControl.SetChk(.chkIncludeNewVocs, mblnTuUnIncludeNewVocs)
				modCommonControl.SetChk(.chkSetLearnSys, mblnTuUnSetLearnSys)
				modCommonControl.SetChk(.chkFillWithLearnedVocs, mblnTuUnFillWithLearnedVocs)
			End With
		Catch ex As Exception
		End Try
	End Sub
	
	'@cmpAdded
	Friend Sub GetFromFrm(ByVal frm As frmTutUnitOpt)
		
		Try
			With frm
				' As in SetToFrm, a failure part-way leaves the earlier fields updated and the
				' later ones unchanged.
				mblnTuUnShowTutSys = modCommonControl.BlnOfChk(.chkShowTutSys)
				mblnTuUnShowChapDir = modCommonControl.BlnOfChk(.chkShowChapDir)
				mblnTuUnGroupByTutBox = modCommonControl.BlnOfChk(.chkGroupByTutBox)
				mblnTuUnGroupByChapters = modCommonControl.BlnOfChk(.chkGroupByChapters)
				mintTuUnChapDirOpen = .cboChapDirOpen.SelectedIndex
				mblnTuUnShowStatus = modCommonControl.BlnOfChk(.chkShowStatus)
				mblnTuUnShowPlanDif = modCommonControl.BlnOfChk(.chkShowPlanDif)
				mblnTuUnShowRemainingDays = modCommonControl.BlnOfChk(.chkShowRemainingDays)
				mblnTuUnShowRemarks = modCommonControl.BlnOfChk(.chkShowRemarks)
				mblnTuUnShowBlinkingNames = modCommonControl.BlnOfChk(.chkShowBlinkingNames)
				mintTuUnSuggestTutUnitSize = .cboSuggestTutUnitSize.SelectedIndex
				mblnTuUnIncludeNewVocs = modCommonControl.BlnOfChk(.chkIncludeNewVocs)
				mblnTuUnSetLearnSys = modCommonControl.BlnOfChk(.chkSetLearnSys)
				mblnTuUnFillWithLearnedVocs = modCommonControl.BlnOfChk(.chkFillWithLearnedVocs)
			End With
		Catch ex As Exception
		End Try
	End Sub
	
	'@cmpAdded
	Friend Sub SetToFrm(ByVal frm As frmUpdateLoad)
		
		Try
			modCommonControl.SetChk(frm.chkShowHistory, mblnUpLoShowHistory)
		Catch ex As Exception
		End Try
	End Sub
	
	'@cmpAdded
	Friend Sub GetFromFrm(ByVal frm As frmUpdateLoad)
		
		Try
			mblnUpLoShowHistory = modCommonControl.BlnOfChk(frm.chkShowHistory)
		Catch ex As Exception
		End Try
	End Sub
	
	'@cmpAdded
	Friend Sub SetToFrm(ByVal frm As frmWikiUpload)
		
		Try
			' The wiki combo is touched only when the file is not already a wiki file. Otherwise
			' only chkAutoClose is restored.
			If Not frm.mblnVFIsWikiFile Then
				Dim vintCur As Integer = 0
				Dim vintIdx As Integer
				' A null or empty stored URL selects the first item. Otherwise the first item
				' whose BaseURLMatches returns True for the stored URL is selected, and index 0 is
				' used if none matches.
				If String.IsNullOrEmpty(mstrWiUpWikiForNewFiles) Then
					vintCur = 0
				Else
					For vintIdx = 0 To frm.cboWiki.Items.Count - 1
						' Each item is cast to clsWikiRef. An item of another type throws, the
						' outer Catch discards the error, and chkAutoClose is then left unset.
						Dim vWikiRef As clsWikiRef = CType(frm.cboWiki.Items(vintIdx), clsWikiRef)
						If vWikiRef.BaseURLMatches(mstrWiUpWikiForNewFiles, True) Then
							vintCur = vintIdx
							Exit For
						End If
					Next vintIdx
				End If
				modCommonControl.SetCbo(frm.cboWiki, vintCur)
			End If
			modCommonControl.SetChk(frm.chkAutoClose, mblnWiUpAutoClose)
		Catch ex As Exception
		End Try
	End Sub
	
	'@cmpAdded
	Friend Sub GetFromFrm(ByVal frm As frmWikiUpload)
		
		Try
			If Not frm.mblnVFIsWikiFile Then
				With frm
					' With no selected wiki, UnexpectedCase is reported and the stored URL keeps
					' its previous value.
					If .cboWiki.SelectedItem Is Nothing Then
						modMain.UnexpectedCase("")
					Else
						Dim vWikiRef As clsWikiRef = CType(.cboWiki.SelectedItem, clsWikiRef)
						' Only the selected entry's base URL is stored, and SetToFrm later finds
						' the item again by matching on that URL.
						mstrWiUpWikiForNewFiles = vWikiRef.mstrBaseURL
					End If
				End With
			End If
			' Auto-close is saved even when the wiki branch is skipped for a wiki file.
			mblnWiUpAutoClose = modCommonControl.BlnOfChk(frm.chkAutoClose)
		Catch ex As Exception
		End Try
	End Sub
	
	''' <summary>
	''' Resets every option group to its defaults by calling each SetPrefs routine in this fixed
	''' order, ending with SetPrefsFrame.
	''' </summary>
	Friend Sub SetPrefs()
		
		SetPrefsAccount()
		SetPrefsAudioConvert()
		SetPrefsAudioCut()
		SetPrefsAudioCutInfo()
		SetPrefsAudioList()
		SetPrefsAudioMain()
		SetPrefsAudioPrint()
		SetPrefsColors()
		SetPrefsCompileMedia()
		SetPrefsConvertVT1()
		SetPrefsConvertVT2()
		SetPrefsConvertVT3()
		SetPrefsConvertVT4()
		SetPrefsConvertVT5()
		SetPrefsCrossword()
		SetPrefsDBEdit()
		SetPrefsDBEditOpt()
		SetPrefsDBTable()
		SetPrefsDBView()
		SetPrefsDict()
		SetPrefsEvaluate()
		SetPrefsExportDB()
		SetPrefsExportSwap()
		SetPrefsFileInfo()
		SetPrefsFilter()
		SetPrefsHallOfFame()
		SetPrefsHint()
		SetPrefsImportWeb()
		SetPrefsInfoUser()
		SetPrefsMedia()
		SetPrefsMediaOpt()
		SetPrefsMediaCompose()
		SetPrefsMediaEdit()
		SetPrefsMemo()
		SetPrefsOptions()
		SetPrefsPrintCard()
		SetPrefsPrintCardInfo()
		SetPrefsPrintCross()
		SetPrefsPrintDoc()
		SetPrefsPrintList()
		SetPrefsSmartAudio()
		SetPrefsSmartAudioInfo()
		SetPrefsSmartMobile()
		SetPrefsSmartMobileInfo()
		SetPrefsTutStart()
		SetPrefsTextFile()
		SetPrefsTutUnitOpt()
		SetPrefsUpdateLoad()
		SetPrefsWikiUpload()
		SetPrefsFrame()
	End Sub
	
	Friend Sub SetPrefsAccount()
		
		With Me
			' These defaults are fixed literals. The With Me block has no effect on these
			' unqualified assignments.
			mblnAccoOverwrite = False
			mstrAccoLocalGroup = "11100000"
			mstrAccoRemoteGroup = "11111111"
			mstrAccoRemotePath = ""
		End With
	End Sub
	
	Friend Sub SetPrefsAudioConvert()
		
		' The compressor and normalizer defaults come from a new clsWavConvertOpt after its own
		' SetPrefs runs, so they are defined once in that class and copied here field by field.
		' The temporary object is then discarded.
		Dim vOpt As New clsWavConvertOpt
		vOpt.SetPrefs()
		With Me
			mblnAuCOUseCompressor = vOpt.mblnUseCompressor
			mintAuCOCompIntervalMin_ms = vOpt.mintCompIntervalMin_ms
			mintAuCOCompIntervalMax_ms = vOpt.mintCompIntervalMax_ms
			msngAuCOCompThreshold = vOpt.msngCompThreshold
			msngAuCOCompRatio = vOpt.msngCompRatio
			mblnAuCOUseNormalizer = vOpt.mblnUseNormalizer
			msngAuCONormNewRMS = vOpt.msngNormNewRMS
			msngAuCONormLimitTolerance = vOpt.msngNormLimitTolerance
			msngAuCONormLimitMin = vOpt.msngNormLimitMin
		End With
	End Sub
	
	Friend Sub SetPrefsAudioCut()
		
		' The gate defaults are copied from a new clsWavCutOpt after its SetPrefs runs. The five
		' view flags are not taken from that object and are set to fixed values here.
		Dim vOpt As New clsWavCutOpt
		vOpt.SetPrefs()
		With Me
			.mblnAuCuViewWavBitsInfo = False
			.mblnAuCuViewShortcuts = True
			.mblnAuCuViewPeak = False
			.mblnAuCuViewOscillation = True
			.mblnAuCuViewWavBitsOverview = True
			.msngAuCuGateOpenHeight = vOpt.msngGateOpenHeight
			.mintAuCuGateOpenWidth_ms = vOpt.mintGateOpenWidth_ms
			.mintAuCuGateOpenBegin_ms = vOpt.mintGateOpenBegin_ms
			.mintAuCuGateOpenEnd_ms = vOpt.mintGateOpenEnd_ms
			.msngAuCuGateCloseHeight = vOpt.msngGateCloseHeight
			.mintAuCuGateCloseWidth_ms = vOpt.mintGateCloseWidth_ms
			.mintAuCuGateCloseBegin_ms = vOpt.mintGateCloseBegin_ms
			.mintAuCuGateCloseEnd_ms = vOpt.mintGateCloseEnd_ms
		End With
	End Sub
	
End Class
