' Fills and shows the file-information dialog in one of three modes: editing an existing file,
' creating a new one, or creating a copy. CallShowCommon refills the language and character-set
' lists and picks which tabs and panels appear. It then hands off to ActivateNewOrCopy,
' ActivateNewFile and ActivateExistingOrCopy, which load the controls from defaults or from mVF.
' Next it shows the form through gfrmFrame and acts on meintResult. While controls are filled by
' code, mblnChanging is raised, and handlers return early until mblnInitializeDone is set.
Imports System.IO
Imports Microsoft.DirectX.AudioVideoPlayback

Partial Friend Class frmFileInfo
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Returns mAct, which may be Nothing. When vblnFromFrame is set, it also passes mAct to the
	''' frame, may set the frame's folder, and runs the follow-up step that meintResult names once
	''' ShowWithCmdGen returns.
	''' </summary>
	Private Function CallShowCommon(ByVal vblnFromFrame As Boolean, ByVal vblnSetFrameFolder As Boolean) As clsAct
		Dim blnPossible As Boolean
		Dim lngLangInd As Integer
		Dim i As Integer
		
		cmdChangeResultsFile.Visible = False
		
		' Raising mblnChanging around the list fill lets handlers that test it treat the new
		' entries as programmatic, not as user edits.
		mblnChanging = True
		gfrmFrame.mTasks.FillLstTrainType(lstTrainType)
		mblnChanging = False
		
		lvwStat.Items.Clear()
		
		MousePointerHourglass()
		mblnChanging = True
		
		' True only in ExistingFile mode. It decides whether the name is read-only, which location
		' options can be chosen, and which tabs and status fields appear.
		Dim blnStandardFolder As Boolean = (meintMode = menuMode.ExistingFile)
		' Language-name lists are rebuilt only on the first call or after the interface language
		' changes; mLastISOLang caches the language they were built for. The character-set lists
		' below are refilled on every call.
		If (mLastISOLang Is Nothing) OrElse (Not mLastISOLang.IsEqual(gUserInterface.CurISOLang, True)) Then
			gLangInfos.LangNamesToCbo(cboStandardFolder, clsLangInfo.menuDisplayLang.Current, False, False, False, Nothing, Nothing)
			gLangInfos.LangNamesToCbo(cboTargetGroup, clsLangInfo.menuDisplayLang.Current, True, True, False, Nothing, Nothing)
			
			' Index 1 and 2 are the two languages of the file. cboUseMediaColls is indexed by
			' media type (0 to 4) and then by language.
			For lngLangInd = 1 To 2
				gLangInfos.LangNamesToCbo(cboLang(lngLangInd), clsLangInfo.menuDisplayLang.Current, True, True, True, Nothing, Nothing)
				For i = 0 To 4
					gLangInfos.LangNamesToCbo(cboUseMediaColls(i, lngLangInd), clsLangInfo.menuDisplayLang.Current, True, True, False, Nothing, Nothing)
				Next i
			Next lngLangInd
			
			mLastISOLang = gUserInterface.CurISOLang
		End If
		
		For lngLangInd = 0 To 2
			gCharSets.CboFill(cboMainCS(lngLangInd))
		Next lngLangInd
		
		txtName.ReadOnly = blnStandardFolder
		If blnStandardFolder Then
			txtName.BackColor = gColors(clsColors.menuType.SystemHighlight)
			txtName.ForeColor = gColors(clsColors.menuType.SystemHighlightText)
			txtName.BorderStyle = System.Windows.Forms.BorderStyle.None
		Else
			txtName.BackColor = gColors(clsColors.menuType.SystemWindow)
			txtName.ForeColor = gColors(clsColors.menuType.SystemWindowText)
			txtName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		End If
		txtFolder.ReadOnly = True
		txtFolder.Text = mstrFolder
		
		' Installed can never be chosen. Common and Personal can be chosen only when the file does
		' not already exist.
		OptLocation(clsFile.menuLocation.Installed).Enabled = False
		OptLocation(clsFile.menuLocation.Common).Enabled = Not blnStandardFolder
		OptLocation(clsFile.menuLocation.Personal).Enabled = Not blnStandardFolder
		
		' Tabs are cleared and added again in a fixed order on each call, so their presence
		' follows the gShow flags. The language tab is always added. The Sort tab is left out for
		' new files, and the Stat tab appears only for existing ones.
		With tabInfo.TabPages
			.Clear()
			.Add(tpgLang)
			If (gShow.FileInfo_Input_Sty And (Not blnStandardFolder)) Or gShow.FileInfo_Input_DefSty Or gShow.FileInfo_Input_Input Or gShow.FileInfo_Input_VocCapt Then .Add(tpgInput)
			If gShow.FileInfo_Cat And (Not blnStandardFolder) Then .Add(tpgCat)
			If gShow.FileInfo_Med Then .Add(tpgMed)
			If gShow.FileInfo_Train Then .Add(tpgTrain)
			If gShow.FileInfo_Auto Then .Add(tpgAuto)
			If gShow.FileInfo_Sort And (meintMode <> menuMode.NewFile) Then
				.Add(tpgSort)
			End If
			If gShow.FileInfo_Info Then .Add(tpgInfo)
			If gShow.FileInfo_Stat And blnStandardFolder Then .Add(tpgStat)
		End With
		
		' blnPossible controls whether the phonetic media-collection combos (media index 4) are
		' visible. For LKG they always are; for the other two publishers it depends on the
		' installation; any other publisher is reported and the combos are hidden.
		Select Case gAccess.Publisher
			Case genuPublisher.LKG
				blnPossible = True
			Case genuPublisher.BrVR, genuPublisher.VR
				blnPossible = gInstallInfo.HasMediaCollPhon()
			Case Else
				UnexpectedCase("")
				blnPossible = False
		End Select
		
		' With the media panel shown, the main language panel sits at a scaled 8 pixels, otherwise
		' at 16.
		pnlLangMain.Top = IIfInt(gShow.FileInfo_Lang_Media, Pix(8), Pix(16))
		pnlMedia.Visible = gShow.FileInfo_Lang_Media
		lblUseMediaCollsPho.Visible = blnPossible
		cboUseMediaColls(4, 1).Visible = blnPossible
		cboUseMediaColls(4, 2).Visible = blnPossible
		
		pnlSty.Visible = (gShow.FileInfo_Input_Sty And (meintMode = menuMode.NewFile))
		pnlDefSty.Visible = gShow.FileInfo_Input_DefSty
		pnlInput.Visible = gShow.FileInfo_Input_Input
		pnlVocCapt.Visible = gShow.FileInfo_Input_VocCapt
		
		cmdSuggestion.Visible = blnStandardFolder
		picStatus.Visible = False
		cmdStopSuggestion.Visible = False
		
		pnlIndex.Visible = blnStandardFolder
		lblPathCapt.Visible = blnStandardFolder
		txtPath.Visible = blnStandardFolder
		lblResultsFolderFile.Visible = blnStandardFolder
		txtResultsFolderFile.Visible = blnStandardFolder
		
		' A copy runs both routines, and ActivateNewOrCopy must come first. ActivateExistingOrCopy
		' then overwrites the shared controls with the source file's values, while a truly new
		' file receives defaults from ActivateNewFile.
		Select Case meintMode
			Case menuMode.ExistingFile
				ActivateExistingOrCopy()
			Case menuMode.NewFile
				ActivateNewOrCopy()
				ActivateNewFile()
			Case menuMode.NewFileCopy
				ActivateNewOrCopy()
				ActivateExistingOrCopy()
			Case Else
				UnexpectedCase("")
		End Select
		' Derived displays are recalculated only after every value above is loaded, because they
		' read those controls.
		CalcInfoMedPath()
		ShowAddInfSymbolAndAncientWarning()
		lvwStat.Items.Clear()
		CalcMedFolders()
		mblnChanging = False

		' Picks the opening tab: none is forced for an existing file, the language tab for a new
		' file, the info tab for a copy. The handler is called directly because setting
		' SelectedTab to the tab already selected raises no SelectedIndexChanged event.
		Select Case meintMode
			Case menuMode.ExistingFile
				' Kein Reiter auswählen
			Case menuMode.NewFile
				If tabInfo.TabPages.Contains(tpgLang) Then
					tabInfo.SelectedTab = tpgLang
					tabInfo_SelectedIndexChanged(tabInfo, New System.EventArgs())
				End If
			Case menuMode.NewFileCopy
				If tabInfo.TabPages.Contains(tpgInfo) Then
					tabInfo.SelectedTab = tpgInfo
					tabInfo_SelectedIndexChanged(tabInfo, New System.EventArgs())
				End If
			Case Else
				UnexpectedCase("")
		End Select
		
		gfrmFrame.ShowWithCmdGen(Me, genuForm.FileInfo)
		
		If vblnFromFrame Then
			gfrmFrame.mAct = mAct
			' The demo restriction overrides the file's own folder.
			If vblnSetFrameFolder And (Not mAct Is Nothing) Then
				If gAccess.RestrictToDemoFolder Then
					gfrmFrame.SetFolder(gstrDemoFolder)
				Else
					gfrmFrame.SetFolder(mAct.mstrFolder)
				End If
			End If
			
			' Runs the follow-up step the user chose in the dialog. Menu steps open a frame menu,
			' and frmDBEdit opens the editor for mAct; any other result does nothing.
			Select Case meintResult
				Case menuResult.MenuStep_1_2
					gfrmFrame.ShowMenu(1, 2)
					
				Case menuResult.MenuStep_1_3
					gfrmFrame.ShowMenu(1, 3)
					
				Case menuResult.MenuStep_3_4
					gfrmFrame.ShowMenu(3, 4)
					
				Case menuResult.frmDBEdit
					Call modForms.frmDBEdit.CallShow(mAct)
					
				Case Else
					' keine Aktion.
			End Select
		End If
		
		Return mAct
	End Function
	
	''' <summary>
	''' Each size change first goes through SetAutoScaleModeOfSize, passing mblnInitializeDone so
	''' the helper can tell setup from later resizing.
	''' </summary>
	Public Shadows Property Size() As System.Drawing.Size
		Get
			Return MyBase.Size
		End Get
		Set(ByVal Value As System.Drawing.Size)
			SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.FileInfo, False)
			MyBase.Size = Value
		End Set
	End Property

	''' <summary>
	''' Does the same as Size, but for the client area.
	''' </summary>
	Public Shadows Property ClientSize() As System.Drawing.Size
		Get
			Return MyBase.ClientSize
		End Get
		Set(ByVal Value As System.Drawing.Size)
			SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.FileInfo, False)
			MyBase.ClientSize = Value
		End Set
	End Property

	Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
		BTFActivated(Me, genuForm.FileInfo)
	End Sub
	
	''' <summary>
	''' Restores the mouse pointer that CallShowCommon set to an hourglass, then places focus based
	''' on the mode and the tab selected at that moment.
	''' </summary>
	Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
		BTFShown(Me, genuForm.FileInfo)
		
		MousePointerDefault()
		
		gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
		
		Select Case meintMode
			Case menuMode.ExistingFile
				' Kein Reiter auswählen
			Case menuMode.NewFile
				' On a new file's language tab, focus goes to the first visible language combo
				' that is still empty; if both are filled, it goes to the name field.
				If txtName.Visible And tabInfo.SelectedTab Is tpgLang Then
					If cboLang(1).Visible And cboLang(1).Text = "" Then
						SecureSetFocus(cboLang(1))
					ElseIf cboLang(2).Visible And cboLang(2).Text = "" Then 
						SecureSetFocus(cboLang(2))
					Else
						SecureSetFocus(txtName)
					End If
				End If
			Case menuMode.NewFileCopy
				If tabInfo.SelectedTab Is tpgInfo Then
					SecureSetFocus(txtName)
				End If
			Case Else
				UnexpectedCase("")
		End Select
		
		' Statistics are computed at show time only when the Stat tab is already selected.
		If tabInfo.SelectedTab Is tpgStat Then CalcStat()
	End Sub
	
	''' <summary>
	''' For a copy, every category of mVF is listed, checked, in both transfer lists, and the seven
	''' new-category checkboxes are cleared.
	''' </summary>
	Private Sub ActivateNewOrCopy()
		' Gilt für eine neue Datei oder eine Kopie.
		
		Dim blnCategory As Boolean
		Dim lngLangInd As Integer
		
		If gAccess.RestrictToDemoFolder Then
			txtFolder.Text = gstrDemoFolder
			txtFolder.ReadOnly = True
		End If
		
		blnCategory = False
		If meintMode = menuMode.NewFileCopy Then
			
			Dim lngCatNames As New clsCats
			
			lngCatNames.Calc(mVF)
			blnCategory = lngCatNames.Count > 0
			lstCatTransferName.Items.Clear()
			lstCatTransferContent.Items.Clear()
			If lngCatNames.Count > 0 Then
				' clsCats.mCat is read from 1 to Count, so an empty set adds nothing and leaves
				' blnCategory False.
				For lngLangInd = 1 To lngCatNames.Count
					lstCatTransferName.Items.Add(lngCatNames.mCat(lngLangInd), True)
					lstCatTransferContent.Items.Add(lngCatNames.mCat(lngLangInd), True)
				Next lngLangInd
				
				Dim marrChk_index As Short
				For marrChk_index = 0 To 6
					SetChk(chkCategory(marrChk_index), False)
				Next marrChk_index
			End If
		End If
		
		pnlCatTransfer.Visible = blnCategory
		' With categories, pnlCatCreate moves just below the transfer panel. Without them, it
		' takes the transfer panel's Top and fills the space of the hidden panel.
		pnlCatCreate.Top = IIfInt(blnCategory, pnlCatTransfer.Bottom, pnlCatTransfer.Top)
		If blnCategory Then
			lblCatCreate.Text = Ty("Weitere Zusatzkategorien erstellen§08512§")
		Else
			lblCatCreate.Text = Ty("Zusatzkategorien erstellen§08513§")
		End If
		
		SetChk(chkForDemo, gAccess.CreateDemoVFOnly)
		
		gAccess.CboAuthorType(cboAuthorType) = gAccess.NewVFAuthorType
	End Sub
	
	''' <summary>
	''' Loads the installed style set and lists the style files found in locations 0 to 2, each name
	''' prefixed by its location. It then resets every per-language control to defaults and
	''' preselects the languages from mstrFolder when one is known.
	''' </summary>
	Private Sub ActivateNewFile()
		Dim lngLangInd As Integer
		Dim lngLocalInd As Integer
		Dim intLocation As Integer
		Dim i As Integer
		Dim strSubFolder As String
		Dim strFiles() As String
		Dim strFile As String
		Dim strStyleName As String

		Dim lngAutoTextWort As clsAutoTexts
		Dim lngAutoTextPhrase As clsAutoTexts
		Dim intLocNew As clsFile.menuLocation
		
		mStys = New clsStys
		mStys.Load(gInstallInfo, True, gUser)
		CboDefStyFill()

		cboStyFile.Items.Clear()
		For intLocation = 0 To 2
			intLocNew = CType(intLocation, clsFile.menuLocation)
			' The Common location is skipped whenever gInstallInfo.PathsDiffer reports no
			' difference for the style folder.
			If (intLocNew = clsFile.menuLocation.Common) And (Not gInstallInfo.PathsDiffer(clsFile.menuFolder.Data_Sty)) Then Continue For
			strSubFolder = gInstallInfo.Path( _
			 intLocNew, clsFile.menuFolder.Data_Sty, gUser)
			If Not String.IsNullOrEmpty(strSubFolder) Then
				strFiles = SecureGetFiles(strSubFolder, "*" & gstrSUFFIX_ST(genuVersion.V5))
				If strFiles IsNot Nothing Then
					For Each strFile In strFiles
						strStyleName = NoSuffix( _
						 FileOf(strFile), _
						 gstrSUFFIX_ST(genuVersion.V5), False)
						cboStyFile.Items.Add(clsFile.Prefix(intLocNew) & strStyleName)
					Next strFile
				End If
			End If
		Next intLocation
		
		' Items.Add returns the new item's index, so the "(Standard)" entry is both appended last
		' and selected. The handler is then called directly to apply it.
		SetCbo(cboStyFile, cboStyFile.Items.Add(Ty("(Standard)§01397§")))
		cboStyFile_SelectedIndexChanged(cboStyFile, New System.EventArgs())
		
		For lngLangInd = 1 To 2
			clsISOLangCbo.SetCurrentItem(cboLang(lngLangInd), "")
			SetCbo(cboDefStyWrd(lngLangInd), 0)
			SetCbo(cboDefStyPhr(lngLangInd), 0)
			SetCbo(cboDefStyAddInf(lngLangInd), 0)
			' A combo index is one less than the value gCharSets.GetIndex returns. The same
			' conversion appears in ActivateExistingOrCopy and cboMainCS_SelectedIndexChanged.
			SetCbo(cboMainCS(lngLangInd), gCharSets.GetIndex(0) - 1)
			txtSpecialChar(lngLangInd).Text = ""
			SetCbo(cboAddInfSymbol(lngLangInd), 0)
			Dim lngVocCapt As New clsVocCapt
			lngVocCapt.SetPrefs()
			lngVocCapt.SetToCbos( _
			 cboVocCaptForm(lngLangInd), _
			 cboVocCaptComment(lngLangInd), _
			 cboVocCaptAddInf(lngLangInd), _
			 cboVocCaptPhr(lngLangInd))
			For lngLocalInd = 0 To 4
				SetCbo(cboUseMediaColls(lngLocalInd, lngLangInd), 0)
			Next lngLocalInd

			SetCbo(cboHAPILang(lngLangInd), 0)
		Next lngLangInd
		
		SetLangLabels()

		SetCbo(cboMainCS(0), gCharSets.GetIndex(0) - 1)
		
		lngAutoTextWort = New clsAutoTexts(Nothing, 0)
		lngAutoTextPhrase = New clsAutoTexts(Nothing, 0)
		lngAutoTextWort.SetPrefs()
		lngAutoTextPhrase.SetPrefs()
		SetAutoText(lngAutoTextWort, lngAutoTextPhrase)
		
		' mblnChanging stays cleared while the location and languages are set, and is raised again
		' before the remaining fields are filled.
		mblnChanging = False
		' Common starts with an empty name. Any other default location is treated as Personal and
		' given the personal file name.
		Select Case meintDefaultLocation
			Case clsFile.menuLocation.Common
				txtName.Text = ""
				SetOpt(OptLocation(clsFile.menuLocation.Common), True)
				optPrivate_CheckedChanged(OptLocation(clsFile.menuLocation.Common), New System.EventArgs())
			Case Else ' clsFile.menuLocation.Personal
				txtName.Text = gstrNameOfPersonalFile
				SetOpt(OptLocation(clsFile.menuLocation.Personal), True)
				optPrivate_CheckedChanged(OptLocation(clsFile.menuLocation.Personal), New System.EventArgs())
		End Select
		
		cboStandardFolder.Text = ""
		cboTargetGroup.Text = ""

		' Language 2 is set to the native name of the current language only when the folder name
		' does not already contain it (case-insensitive). For example, if the folder name lacks
		' that native name, InStr returns 0 and language 2 is preset.
		If Not String.IsNullOrEmpty(mstrFolder) Then
			clsISOLangCbo.SetCurrentItem(cboLang(1), mstrFolder)
			Dim linfo As clsLangInfo = gLangInfos.LangInfo(gLangInfos.mCurrentISOLang, False)
			If Not linfo Is Nothing Then
				Dim native As String = linfo(clsLangInfo.menuDisplayLang.Native, True)
				If InStr(LCase(mstrFolder), LCase(native)) = 0 Then
					clsISOLangCbo.SetCurrentItem(cboLang(2), native)
				End If
			End If
		End If

		SetLangLabels()

		mblnChanging = True
		SetCbo(cboFilterSort, 0)
		txtAuthor.Text = gUser.mstrName
		lblDateTime.Text = ""
		txtCopyright.Text = ""
		SetChk(chkEnterAuthor, False)
		txtContent.Text = Ty("Persönlicher Wortschatz§01401§")
		txtComm.Text = ""
		rtfAbbrev.Text = ""
		SetChk(chkShowEditMessage, False)
		txtEditMessage.Text = ""
		For lngLangInd = 1 To 2
			mMediaSources(lngLangInd) = New clsMediaSources
			SetMediaBasePath(mMediaSources(lngLangInd))
			For lngLocalInd = 0 To 4
			Next lngLocalInd

			With mMediaSourceControls(lngLangInd)
				.SetSources(mMediaSources(lngLangInd))
				.FillLst()
				.Lst_SelectedIndexChanged()
			End With
		Next lngLangInd
		WriteCboTrainCont(Ty("Sprache 1§01402§"), Ty("Sprache 2§01403§"))
		LstCheck(lstTrainType, True)
		For i = 0 To 7
			' Each of the eight positions in "33333030" is a default combo index, clamped to 0 to
			' 3. Positions 0 to 4 and 6 get 3; positions 5 and 7 get 0.
			SetCbo(cboTrainCont(i), MinMaxInt(DataInt(Mid$("33333030", i + 1, 1), 0), 0, 3))
		Next i
		SetChk(chkTableOrientationVertical, False)
	End Sub
	
	''' <summary>
	''' Copies the style set and field values from mVF into the controls. Name, path and location
	''' come from mAct only for an existing file; a copy gets blank fields and the default location.
	''' </summary>
	Private Sub ActivateExistingOrCopy()
		' gilt für eine bestehende Datei oder eine Kopie
		
		Dim lngLangIndex As Integer
		Dim lngSubIndex As Integer
		
		mStys = New clsStys
		mStys.CopyFrom(mVF.StysCommon)
		CboDefStyFill()

		Select Case meintMode
			Case menuMode.ExistingFile
				txtName.Text = mAct(False)
				txtPath.Text = mAct.mstrPath
				ShowResultsFolderFile()
				SetOpt(OptLocation(mAct.meintLocation), True)
			Case menuMode.NewFileCopy
				txtName.Text = ""
				txtPath.Text = ""
				txtResultsFolderFile.Text = ""
				SetOpt(OptLocation(meintDefaultLocation), True)
			Case Else
				UnexpectedCase("")
		End Select
		
		For lngLangIndex = 1 To 2
			clsISOLangCbo.SetCurrentItem(cboLang(lngLangIndex), mVF.Lang(lngLangIndex).ISOLang, True, clsISOLangCboItem.menuPurpose.Other)
			txtLangCaption(lngLangIndex).Text = mVF.Lang(lngLangIndex).Caption
			' The stored index is clamped to -1 up to the last item, where -1 leaves nothing
			' selected. For example, a stored 7 with 5 items becomes 4.
			SetCbo(cboDefStyWrd(lngLangIndex), MinMaxInt(mVF.mintDefStyWrd(lngLangIndex), -1, cboDefStyWrd(lngLangIndex).Items.Count - 1))
			SetCbo(cboDefStyPhr(lngLangIndex), MinMaxInt(mVF.mintDefStyPhr(lngLangIndex), -1, cboDefStyPhr(lngLangIndex).Items.Count - 1))
			SetCbo(cboDefStyAddInf(lngLangIndex), MinMaxInt(mVF.mintDefStyAddInf(lngLangIndex), -1, cboDefStyAddInf(lngLangIndex).Items.Count - 1))
			txtSpecialChar(lngLangIndex).Text = mVF.mstrSpecialChar(lngLangIndex)
			' Boolean flags map to combo index 1 for True and 0 for False.
			SetCbo(cboIMESupport(lngLangIndex), IIfInt(mVF.mblnImeSupport(lngLangIndex), 1, 0))
			SetCbo(cboAlignMirror(lngLangIndex), IIfInt(mVF.mblnAlignMirror(lngLangIndex), 1, 0))
			SetCbo(cboAddInfSymbol(lngLangIndex), CInt(mVF.meintAddInfSymbol(lngLangIndex)))
			mVF.mVocCapt(lngLangIndex).SetToCbos(cboVocCaptForm(lngLangIndex), cboVocCaptComment(lngLangIndex), cboVocCaptAddInf(lngLangIndex), cboVocCaptPhr(lngLangIndex))
			For lngSubIndex = 0 To 4
				clsISOLangCbo.SetCurrentItem(cboUseMediaColls(lngSubIndex, lngLangIndex), mVF.UseMediaColls(CType(lngSubIndex, genuMT), lngLangIndex), True, clsISOLangCboItem.menuPurpose.Other)
			Next lngSubIndex
			SetCbo(cboHAPILang(lngLangIndex), clsHAPI.CboLangInd(mVF.meintHAPILang(lngLangIndex)))
		Next lngLangIndex
		
		SetLangLabels()

		' Index 0 is the character set of the file as a whole, alongside the two languages.
		For lngLangIndex = 0 To 2
			SetCbo(cboMainCS(lngLangIndex), gCharSets.GetIndex(CByte(mVF.mshoMainCS(lngLangIndex))) - 1)
		Next lngLangIndex
		
		SetAutoText(mVF.mAutoTexts(1), mVF.mAutoTexts(2))
		
		mblnChanging = True
		mChapDirCbos.Refresh(mVF)
		mChapDirCbos.SetContent(mVF.mstrSetChapDir, mVF, gWinOpt)
		mblnChanging = False
		
		' The working copies mstrNewSetSort and mstrNewSetSortTut start from the file's values,
		' and cmdSort and cmdSortTut edit them later.
		mstrNewSetSort = mVF.mstrSetSort
		lblSetSort.Text = clsSortFields.Caption(True, mstrNewSetSort, mVF)
		mstrNewSetSortTut = mVF.mstrSetSortTut
		lblSetSortTut.Text = clsSortFields.Caption(True, mstrNewSetSortTut, mVF)
		
		' Enumeration values map to combo positions 0 to 2. An unknown value falls back to 0 and
		' is reported.
		Select Case mVF.meintFilterSort
			Case clsVF.menuFilterSort.ByVocID
				SetCbo(cboFilterSort, 0)
			Case clsVF.menuFilterSort.ByUserOrder
				SetCbo(cboFilterSort, 1)
			Case clsVF.menuFilterSort.ByPseudoRandom
				SetCbo(cboFilterSort, 2)
			Case Else
				SetCbo(cboFilterSort, 0)
				UnexpectedCase("")
		End Select
		
		txtAuthor.Text = mVF.mstrAuthor
		Select Case meintMode
			Case menuMode.ExistingFile
				lblDateTime.Text = Tx(Ty("{{Datei erstellt}} am ~1 Uhr§01404§"), CultStr(mVF.mdtmDateTimeCreated, True))
			Case menuMode.NewFileCopy
				' Autor nicht ändern
			Case Else
				UnexpectedCase("")
		End Select
		
		txtCopyright.Text = mVF.mstrCopyright
		SetChk(chkEnterAuthor, mVF.mblnEnterAuthor)
		txtContent.Text = mVF.mstrContents
		txtComm.Text = mVF.mstrComment
		clsMonoProblem.RTF_Rtf_set(rtfAbbrev, mVF.mstrAbbrev)
		SetChk(chkShowEditMessage, mVF.mblnShowEditMessage)
		txtEditMessage.Text = mVF.mstrEditMessage
		
		' Each language gets a new clsMediaSources filled through CopyFrom, so the media controls
		' are bound to the form's own object, not to the one inside mVF.
		For lngLangIndex = 1 To 2
			mMediaSources(lngLangIndex) = New clsMediaSources
			SetMediaBasePath(mMediaSources(lngLangIndex))
			mMediaSources(lngLangIndex).CopyFrom(mVF.mMediaSources(lngLangIndex), False)
			mMediaSourceControls(lngLangIndex).SetSources(mMediaSources(lngLangIndex))
			mMediaSourceControls(lngLangIndex).FillLst()
		Next lngLangIndex
		
		clsISOLangCbo.SetCurrentItem(cboStandardFolder, mVF.Folder.Caption)
		clsISOLangCbo.SetCurrentItem(cboTargetGroup, mVF.TargetGroup.Caption)
		
		WriteCboTrainCont(txtLangCaption(1).Text, txtLangCaption(2).Text)
		Dim objTaskFrame As clsTaskFrame
		' mstrTrainTypes holds one character per train type, addressed 1-based by its enum value.
		' An item whose meintTrainType is 3, for example, is checked when the third character is
		' "1".
		For lngLangIndex = 0 To lstTrainType.Items.Count - 1
			objTaskFrame = CType(lstTrainType.Items(lngLangIndex), clsTaskFrame)
			lstTrainType.SetItemChecked(lngLangIndex, (Mid$(mVF.mstrTrainTypes, CInt(objTaskFrame.meintTrainType), 1) = "1"))
		Next lngLangIndex
		Dim sh As Short
		For sh = 0 To 7
			SetCbo(cboTrainCont(CInt(sh)), MinMaxInt(DataInt(Mid$(mVF.mstrTrainCont, (sh + 1), 1), 0), 0, 3))
		Next sh
		SetChk(chkTableOrientationVertical, mVF.mblnTableOrientationVertical)

		' The demo flag, author type and index status are read only for an existing file. A copy
		' keeps the values set in ActivateNewOrCopy.
		If meintMode = menuMode.ExistingFile Then
			SetChk(chkForDemo, mVF.mblnForDemo)
			
			gAccess.CboAuthorType(cboAuthorType) = mVF.meintAuthorType
			
			IndexCalcStatus()
		End If
	End Sub
	
	''' <summary>
	''' Handles the three character-set combos, with the index taken from the control's name. For
	''' language 1 or 2 it updates the special-character set. On a user change, if the other
	''' language still sits at the character-set-0 position, combo 0 follows this one. For example,
	''' when language 1 becomes 5 and language 2 is at the default, combo 0 also becomes 5.
	''' </summary>
	Private Sub cboMainCS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMainCS_1.SelectedIndexChanged, cboMainCS_2.SelectedIndexChanged, cboMainCS_0.SelectedIndexChanged
		If Not mblnInitializeDone Then Exit Sub
		Dim lngInd As Integer = IndexOfName(CType(sender, System.Windows.Forms.ComboBox).Name)
		If lngInd = 1 Or lngInd = 2 Then
			SetSpecialCharCS()
			If Not mblnChanging Then
				If cboMainCS(3 - lngInd).SelectedIndex = gCharSets.GetIndex(0) - 1 Then
					SetCbo(cboMainCS(0), cboMainCS(lngInd).SelectedIndex)
				End If
			End If
		End If
	End Sub
	
	''' <summary>
	''' Only the two word-style combos are wired here; changing one updates the special-character
	''' set.
	''' </summary>
	Private Sub cboDefSty_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDefStyWrd_1.SelectedIndexChanged, cboDefStyWrd_2.SelectedIndexChanged
		If Not mblnInitializeDone Then Exit Sub
		SetSpecialCharCS()
	End Sub
	
	''' <summary>
	''' Acts only for new files. It reloads the styles for the chosen file, then for each language
	''' selects the first of the first mintStyAdd1 styles whose name begins with the language text
	''' (case-insensitive). If none matches, index 0 is used.
	''' </summary>
	Private Sub cboStyFile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStyFile.SelectedIndexChanged
		Dim lngLocalInd As Integer
		Dim lngLangInd As Short
		Dim lngLangStr As String
		Dim lngCboInd As Integer
		
		If Not mblnInitializeDone Then Exit Sub
		If meintMode <> menuMode.NewFile Then Exit Sub
		
		mStys.Load(gInstallInfo, True, gUser)
		LoadStyFile()
		CboDefStyFill()
		For lngLangInd = 1 To 2
			lngLangStr = LCase(cboLang(lngLangInd).Text)
			lngCboInd = 0
			With mStys
				
				For lngLocalInd = 0 To .mintStyAdd1 - 1
					If StrBeginsWith(LCase(.mSty(lngLocalInd).mstrStyleName), lngLangStr, True) Then
						lngCboInd = lngLocalInd
						Exit For
					End If
				Next lngLocalInd
			End With
			SetCbo(cboDefStyWrd(lngLangInd), lngCboInd)
			SetCbo(cboDefStyPhr(lngLangInd), lngCboInd)
			SetCbo(cboDefStyAddInf(lngLangInd), lngCboInd)
		Next lngLangInd
		
		SetSpecialCharCS()
	End Sub
	
	Private Sub chkCategory_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCategory_0.CheckStateChanged, chkCategory_2.CheckStateChanged, chkCategory_3.CheckStateChanged, chkCategory_5.CheckStateChanged, chkCategory_6.CheckStateChanged, chkCategory_4.CheckStateChanged, chkCategory_1.CheckStateChanged
		If Not mblnInitializeDone Then Exit Sub

		' The warning shows only while category 0 and category 1 are both checked.
		lblWarning.Visible = BlnOfChk(chkCategory(0)) And BlnOfChk(chkCategory(1))
	End Sub
	
	''' <summary>
	''' Builds the index with the file's own location. If that fails for a non-personal file, it
	''' retries once as personal. The loop ends on success, on user cancel, or after any personal
	''' attempt, so it runs at most twice.
	''' </summary>
	Private Sub cmdIndexCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIndexCreate.Click
		Dim blnPersonal As Boolean
		Dim intResult As clsIndex.menuIndexCreateResult
		Dim blnOK As Boolean
		
		If mAct Is Nothing Then Exit Sub
		
		blnPersonal = mAct.meintLocation = clsFile.menuLocation.Personal
		lblIndexStatus.Text = Ty("Status: Index wird erstellt ...§01421§")
		
		Do 
			blnOK = True
			intResult = mIndex.CreateFromVF(mVF, txtName.Text, blnPersonal, True, True, Nothing)
			If (intResult = clsIndex.menuIndexCreateResult.OK) Or (blnPersonal) Or (intResult = clsIndex.menuIndexCreateResult.CancelByUser) Then
				Exit Do
			End If
			blnPersonal = True
		Loop 
		
		IndexCalcStatus()
	End Sub
	
	Private Sub cmdSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSort.Click
		If mAct Is Nothing Then Exit Sub
		
		' The dialog returns the new sort string and receives lblSetSort so it can update the
		' label; mVF's stored sort settings are passed alongside.
		mstrNewSetSort = frmSort.CallShow(mAct,  _
		 mstrNewSetSort, mVF.mstrSetSort, mVF.mstrAllowSort, lblSetSort, True)
	End Sub
	
	Private Sub cmdSortTut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSortTut.Click
		If mAct Is Nothing Then Exit Sub
		
		' Works like cmdSort_Click, but edits the working copy mstrNewSetSortTut and its label.
		mstrNewSetSortTut = frmSort.CallShow(mAct,  _
		 mstrNewSetSortTut, mVF.mstrSetSort, mVF.mstrAllowSort, lblSetSortTut, True)
	End Sub
	
	Private Sub cmdStopSuggestion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStopSuggestion.Click
		' Requests that the running suggestion stop by setting mblnStopSuggestion.
		mblnStopSuggestion = True
	End Sub
End Class
