' Recomputes which option controls of the unit dialog are shown, how they are labelled and where
' they sit, from the current training type, the selected content block, the mblnHas… data flags
' and the gShow switches. It works top-down: content block, direction rows, learn mode, speech
' recognition, puzzle panels, the show/ask, limit and settings panels, a warning text, and finally
' the set and order of tab pages. Each decision is stored in an mbln…Vis field and applied to its
' control, and later steps combine those fields instead of reading control visibility. Layout
' stays suspended and mintChanging stays raised for the whole run, including the early exit for an
' invalid content block.
Option Strict Off
Option Explicit On
Partial Friend Class frmUnit
	Inherits System.Windows.Forms.Form
	
	Friend Sub ShowControls()
		
		Dim blnVis As Boolean = False
		Dim blnAnyOption As Boolean
		Dim blnBothBlocks As Boolean
		Dim blnTranslation As Boolean
		Dim blnHAPIVoices() As Boolean
		Dim blnOnlyOne As Boolean
		Dim blnOnlyOneDirec As Boolean
		Dim blnTabDelete As Boolean
		Dim blnHAPILangSpec As Boolean
		Dim blnWithHAPI As Boolean
		Dim mbnContBlock As menuContBlock
		Dim mintLanguage As clsHAPI.menuLang
		Dim intTops() As Integer
		Dim intQA As Integer
		Dim intTab As Integer
		Dim intTop As Integer
		Dim shtLang As Short
		Dim datSho(1) As Short
		
		' Suspending the form, the tab control and all five pages means the many Visible and Top
		' changes below are laid out once, when the matching ResumeLayout calls run at ResumeAll
		' in reverse order.
		Me.SuspendLayout()
		tabUnit.SuspendLayout()
		tpgContent.SuspendLayout()
		tpgView.SuspendLayout()
		tpgSys.SuspendLayout()
		tpgLimit.SuspendLayout()
		tpgSettings.SuspendLayout()
		
		' The counter is lowered again after ResumeAll, so it stays balanced even when the method
		' leaves early through the GoTo.
		mintChanging = mintChanging + 1
		
		Dim strShowFormsWrd As String
		Dim strShowFormsPhr As String
		Dim strWarning As String
		Dim tbp As System.Windows.Forms.TabPage
		Dim chrDirec As Char
		Dim strToolTip As String
		Dim strDirecName As String
		Dim intLang As Integer
		Dim intPuzzleDirs As Integer
		
		If mblnCall_LearnModeTraz Then
			lblTitle.Text = Tx("~1 - ~2", Ty("Vocatraz§09391§"), gfrmFrame.NameOfTrainType(meintCurTrainType))
		Else
			lblTitle.Text = Tx("~1 ~2", Ty("Trainingstyp§03966§"), gfrmFrame.NameOfTrainType(meintCurTrainType))
		End If
		
		' intTop is a running vertical cursor: each visible panel is placed at intTop, and the
		' cursor then moves to that panel's bottom plus an 8-pixel gap scaled by Pix, so hidden
		' panels leave no hole.
		intTop = pnlCont.Top
		mbnContBlock = SelectedContBlock
		
		' Without a selected block nothing below can be worked out; the jump still resumes layout
		' and lowers mintChanging.
		If mbnContBlock = menuContBlock.None Then
			UnexpectedCase("")
			GoTo ResumeAll
		End If
		
		' With exactly one block on offer, a read-only label shows its text in place of the combo
		' box.
		blnOnlyOne = (cboContBlock.Items.Count = 1)
		If blnOnlyOne Then
			lblContBlock.Text = cboContBlock.Items(0).ToString()
		End If
		cboContBlock.Visible = Not blnOnlyOne
		lblContBlock.Visible = blnOnlyOne
		
		' With zero items the whole content panel is hidden and the cursor stays at the panel's
		' own top.
		mblnPnlContVis = (cboContBlock.Items.Count >= 1)
		pnlCont.Visible = mblnPnlContVis
		If mblnPnlContVis Then
			intTop = pnlCont.Bottom + Pix(8)
		End If
		
		' Word and phrase blocks train translations, while every other block trains forms or gaps.
		' Speak keeps translation content but is not treated as a translation for the direction
		' title.
		Select Case mbnContBlock
			Case menuContBlock.Wrd, menuContBlock.Phr, menuContBlock.WrdAndPhr
				meintCurCont = clsAbf.menuCont.Translation
				blnTranslation = Not (meintCurTrainType = genuTT.Speak)
				lblDirecBlock(0).Text = Ty("V+n{{keywords}}§03969§") & ":"
				lblDirecBlock(1).Text = Ty("Sätze§03970§") & ":"
			Case Else
				meintCurCont = clsAbf.menuCont.FormOrGap
				blnTranslation = False
				lblDirecBlock(0).Text = Ty("Formen§03971§") & ":"
				lblDirecBlock(1).Text = Ty("Lücken§03972§") & ":"
		End Select
		
		If blnTranslation Then
			lblDirecTitle.Text = Ty("Sprachrichtung§07144§") & ":"
		Else
			lblDirecTitle.Text = Ty("Sprache§07145§") & ":"
		End If
		
		lblMod(0).Text = lblDirecBlock(0).Text
		lblMod(1).Text = lblDirecBlock(1).Text
		
		'DataSho weisen
		datSho(0) = DataSho(Mid(mVF.mstrTrainCont, 1 + meintCurCont + IIfInt(meintCurTrainType = genuTT.Dictation, 4, 0), 1), 0)
		datSho(1) = DataSho(Mid(mVF.mstrTrainCont, 3 + meintCurCont + IIfInt(meintCurTrainType = genuTT.Dictation, 4, 0), 1), 0)
		
		' Single blocks show only their own row (index 0 for words or forms, 1 for phrases or
		' gaps); the combined blocks show both.
		Select Case mbnContBlock
			Case menuContBlock.Wrd, menuContBlock.Form
				mblnBlockVis(0) = True
				mblnBlockVis(1) = False
			Case menuContBlock.Phr, menuContBlock.Gap
				mblnBlockVis(0) = False
				mblnBlockVis(1) = True
			Case Else
				mblnBlockVis(0) = True
				mblnBlockVis(1) = True
		End Select
		
		' This is only a first value; it is recomputed further down once the show/ask panels have
		' been narrowed.
		mblnTpgViewVis = gShow.Unit_OptView
		
		'Feststellen, welche Zeilen in welcher Richtung "möglich" sind
		For intQA = 0 To 1
			' Possible directions are kept as a string of direction characters. 0 allows none, 1
			' allows only "1", 2 allows only "2", and 3 allows "1", "2" and "3", plus "4" for
			' translations unless the type is Connect, Memo or Type. For example, Train with
			' translation and a value of 3 gives "1234".
			mblnDirecVis(intQA) = mblnBlockVis(intQA)
			Select Case datSho(intQA)
				Case 0
					mstrDirecPoss(intQA) = ""
				Case 1
					mstrDirecPoss(intQA) = "1"
				Case 2
					mstrDirecPoss(intQA) = "2"
				Case 3
					mstrDirecPoss(intQA) = "123"
					Select Case meintCurTrainType
						Case genuTT.Connect, genuTT.Memo, genuTT.Type
						Case Else
							If meintCurCont = clsAbf.menuCont.Translation Then
								mstrDirecPoss(intQA) &= "4"
							End If
					End Select
			End Select
			
			' Memo with translations never shows a direction row, even when directions are
			' possible.
			If meintCurTrainType = genuTT.Memo And meintCurCont = clsAbf.menuCont.Translation Then
				mblnDirecVis(intQA) = False
			ElseIf Len(mstrDirecPoss(intQA)) <= 0 Then
				mblnDirecVis(intQA) = False
			End If
			
			'Showadd Visibility
			mblnPnlShowAddVis(intQA) = mblnBlockVis(intQA) And gShow.Unit_ShowAdd
			'Ask Visibility
			mblnPnlAskVis(intQA) = mblnBlockVis(intQA) And gShow.Unit_Ask
			'lblModVis
			mblnLblModVis(intQA) = mblnPnlShowAddVis(intQA) Or mblnPnlAskVis(intQA)
			' This first pass uses only block visibility and the gShow switches; the loop near the
			' end narrows these panels again once their child controls are known.
			pnlShowAdd(intQA).Visible = mblnPnlShowAddVis(intQA)
			pnlAsk(intQA).Visible = mblnPnlAskVis(intQA)
			lblMod(intQA).Visible = mblnLblModVis(intQA)
		Next intQA
		
		' The direction panel is placed only if at least one row is visible; otherwise the cursor
		' does not move.
		mblnPnlDirecVis = mblnDirecVis(0) Or mblnDirecVis(1)
		pnlDirec.Visible = mblnPnlDirecVis
		If mblnPnlDirecVis Then
			pnlDirec.Top = intTop
			intTop = pnlDirec.Bottom + Pix(8)
		End If
		
		'Punkte festlegen an denen die Controls ihre Oberkante haben sollen
		ReDim intTops(1)
		intTops(0) = lblDirecBlock(0).Top
		' The second row sits 12 scaled pixels below the first row's label when the first row is
		' shown, and otherwise moves up into the first row's position.
		intTops(1) = IIfInt(mblnDirecVis(0), lblDirecBlock(0).Bottom + Pix(12), lblDirecBlock(0).Top)
		
		For intQA = 0 To 1
			If mblnDirecVis(intQA) Then
				lblDirec(intQA).Top = intTops(intQA)
				lblDirecBlock(intQA).Top = intTops(intQA)
				'Damit es ein bischen schöner aussieht
				cboDirec(intQA).Top = intTops(intQA) - Pix(3)
			End If
			' Block captions are needed only to tell two visible rows apart, so they appear only
			' when both rows are visible.
			lblDirecBlock(intQA).Visible = mblnDirecVis(0) And mblnDirecVis(1)
			cboDirec(intQA).Visible = mblnDirecVis(intQA)
			
			' A stored direction that is no longer allowed is replaced by the first allowed one.
			' For example, a stored "4" with allowed "123" becomes "1".
			If InStr(mstrDirecPoss(intQA), mchrDirecCur(intQA)) = 0 Then
				If Not String.IsNullOrEmpty(mstrDirecPoss(intQA)) Then
					mchrDirecCur(intQA) = mstrDirecPoss(intQA)(0)
				ElseIf mblnDirecVis(intQA) Then
					UnexpectedCase("")
				End If
			End If
			
			cboDirec(intQA).Items.Clear()
			For Each chrDirec In mstrDirecPoss(intQA)
				strDirecName = ""
				' For forms, gaps, Dictation and Speak an entry names a single language. For other
				' translations it names a direction between language 1 and language 2. "3" and "4"
				' get the random and both-ways texts.
				If meintCurCont = clsAbf.menuCont.FormOrGap Or meintCurTrainType = genuTT.Dictation Or meintCurTrainType = genuTT.Speak Then
					Select Case chrDirec
						Case "1"c
							strDirecName = mVF.Lang(1).Caption
						Case "2"c
							strDirecName = mVF.Lang(2).Caption
						Case "3"c
							strDirecName = Ty("Zufall§07146§")
						Case "4"c
							strDirecName = Ty("Alles in beiden Sprachen§07147§")
					End Select
				Else
					Select Case chrDirec
						Case "1"c
							strDirecName = Tx(Ty("~1 --> ~2§§§§"), mVF.Lang(1).Caption, mVF.Lang(2).Caption)
						Case "2"c
							strDirecName = Tx(Ty("~2 --> ~1§§§§"), mVF.Lang(1).Caption, mVF.Lang(2).Caption)
						Case "3"c
							strDirecName = Ty("Zufall§07148§")
						Case "4"c
							strDirecName = Ty("Alles in beide Richtungen§07149§")
					End Select
				End If
				cboDirec(intQA).Items.Add(strDirecName)
			Next
			
			' InStr is 1-based, so subtracting 1 gives the combo index; for example, allowed "123"
			' and current "3" select index 2. An empty allowed string gives -1.
			SetCbo(cboDirec(intQA), InStr(mstrDirecPoss(intQA), mchrDirecCur(intQA)) - 1)
			
			' As with the content block, a single choice is shown as a plain label instead of a
			' combo box.
			blnOnlyOneDirec = (cboDirec(intQA).Items.Count = 1)
			If cboDirec(intQA).Items.Count = 1 Then
				lblDirec(intQA).Text = cboDirec(intQA).Items(0).ToString()
			End If
			cboDirec(intQA).Visible = mblnDirecVis(intQA) And Not blnOnlyOneDirec
			lblDirec(intQA).Visible = mblnDirecVis(intQA) And blnOnlyOneDirec
			
			' Only the random ("3") and both-ways ("4") translation directions get an explanatory
			' tooltip; every other case clears it.
			strToolTip = ""
			If meintCurTrainType = genuTT.Dictation Or meintCurCont = clsAbf.menuCont.FormOrGap Then
				strToolTip = ""
			Else
				Select Case mchrDirecCur(intQA)
					Case "1"c
						strToolTip = ""
					Case "2"c
						strToolTip = ""
					Case "3"c
						strToolTip = Ty("Für jeden V+eintrag wird per Zufallsgenerator eine der beiden Richtungen bestimmt.§03996§")
					Case "4"c
						strToolTip = Ty("Jeder V+eintrag erscheint doppelt: einmal in der einen, einmal in der anderen Richtung.§03997§")
				End Select
			End If
			ToolTip1.SetToolTip(cboDirec(intQA), strToolTip)
		Next intQA
		
		' The learn-mode panel is offered only for Train, Connect, Dictation and MChoice when exam
		' or Vocatraz mode is enabled in gShow. The other types get a fixed mode: Learn for Super
		' and Speak, Exam for the rest, and Traz when called in Vocatraz learn mode.
		If mblnCall_LearnModeTraz Then
			mblnPnlLearnModeVis = False
			meintCurLearnMode = genuLearnMode.Traz
		Else
			Select Case meintCurTrainType
				Case genuTT.Train, genuTT.Connect, genuTT.Dictation, genuTT.MChoice
					mblnPnlLearnModeVis = gShow.Unit_Exam Or gShow.Unit_Traz
				Case genuTT.Super, genuTT.Speak
					mblnPnlLearnModeVis = False
					meintCurLearnMode = genuLearnMode.Learn
				Case Else
					mblnPnlLearnModeVis = False
					meintCurLearnMode = genuLearnMode.Exam
			End Select
		End If
		
		pnlLearnMode.Visible = mblnPnlLearnModeVis
		If mblnPnlLearnModeVis Then
			pnlLearnMode.Top = intTop
			intTop = pnlLearnMode.Bottom + Pix(8)
		End If
		
		' Index 0 of blnHAPIVoices is unused; indexes 1 and 2 match the two languages of mVF.
		ReDim blnHAPIVoices(2)
		blnHAPIVoices(1) = False
		blnHAPIVoices(2) = False
		blnHAPILangSpec = False
		mstrHAPIInitSum = ""
		' mstrHAPIInitSum collects the HAPI name of each language with a voice, each followed by
		' "/", and blnHAPILangSpec notes whether UK or US is among them.
		For shtLang = 1 To 2
			mintLanguage = mVF.meintHAPILang(shtLang)
			If gHAPI(mintLanguage) Then
				mstrHAPIInitSum = mstrHAPIInitSum & clsHAPI.HAPILangName(mintLanguage) & "/"
				blnHAPIVoices(shtLang) = True
				Select Case mintLanguage
					Case clsHAPI.menuLang.UK, clsHAPI.menuLang.US
						blnHAPILangSpec = True
				End Select
			End If
		Next shtLang
		
		' Speech recognition is offered only when gShow allows it, at least one language has a
		' voice, the mode is not Exam, and a visible block has media flagged for it.
		blnWithHAPI = False
		If gShow.Unit_HAPI Then
			If blnHAPIVoices(1) Or blnHAPIVoices(2) Then
				If meintCurLearnMode <> genuLearnMode.Exam Then
					If mblnBlockVis(0) And mblnHasWrdMedPho Or mblnBlockVis(1) And mblnHasPhrMedPho Then
						Select Case meintCurTrainType
							Case genuTT.Train, genuTT.MChoice, genuTT.Speak
								' For a fixed direction the language checked is the answer
								' language, which is swapped for Speak. For example, Train with
								' direction "1" needs a voice for language 2, while Speak with "1"
								' needs language 1. Random and both-ways directions always
								' qualify.
								For intQA = 0 To 1
									If mblnBlockVis(intQA) Then
										Select Case mchrDirecCur(intQA)
											Case "1"c
												intLang = IIfInt(meintCurTrainType = genuTT.Speak, 1, 2)
												If blnHAPIVoices(intLang) Then
													blnWithHAPI = True
												End If
											Case "2"c
												intLang = IIfInt(meintCurTrainType = genuTT.Speak, 2, 1)
												If blnHAPIVoices(intLang) Then
													blnWithHAPI = True
												End If
											Case "3"c, "4"c
												blnWithHAPI = True
										End Select
									End If
								Next intQA
							Case genuTT.Connect
								' Connect needs voices for both languages.
								blnWithHAPI = blnHAPIVoices(1) And blnHAPIVoices(2)
						End Select
					End If
				End If
			End If
		End If
		
		If blnWithHAPI Then
			' If the two languages are exactly UK and US, both dialects are already covered and no
			' dialect choice is needed. Otherwise the dialect combo decides: index 0 swaps any US
			' name for UK, and any other index swaps UK for US; for example, "US/" with index 0
			' becomes "UK/".
			Select Case mstrHAPIInitSum
				Case clsHAPI.HAPILangName(clsHAPI.menuLang.US) & "/" & clsHAPI.HAPILangName(clsHAPI.menuLang.UK) & "/", clsHAPI.HAPILangName(clsHAPI.menuLang.UK) & "/" & clsHAPI.HAPILangName(clsHAPI.menuLang.US) & "/"
					blnHAPILangSpec = False
				Case Else
					If cboDialect.SelectedIndex = 0 Then
						mstrHAPIInitSum = SReplace(mstrHAPIInitSum, clsHAPI.HAPILangName(clsHAPI.menuLang.US), clsHAPI.HAPILangName(clsHAPI.menuLang.UK), False)
					Else
						mstrHAPIInitSum = SReplace(mstrHAPIInitSum, clsHAPI.HAPILangName(clsHAPI.menuLang.UK), clsHAPI.HAPILangName(clsHAPI.menuLang.US), False)
					End If
			End Select
		Else
			mstrHAPIInitSum = ""
		End If
		
		mblnPnlHAPIVis = blnWithHAPI
		' The dialect combo appears only when the speech panel is shown, its checkbox is ticked,
		' and a UK or US language needs a dialect.
		mblnCboDialectVis = mblnPnlHAPIVis And BlnOfChk(chkHAPIUse) And blnHAPILangSpec
		pnlHAPI.Visible = mblnPnlHAPIVis
		If mblnPnlHAPIVis Then
			pnlHAPI.Top = intTop
			intTop = pnlHAPI.Bottom + Pix(8)
		End If
		cboDialect.Visible = mblnCboDialectVis
		
		If meintCurTrainType = genuTT.Cross Or meintCurTrainType = genuTT.Search Then
			mblnPnlPuzzleFormVis = gShow.Unit_PuzzleFieldForm
			Select Case cboPuzzleFieldForm.SelectedIndex
				Case 0, 1, 2
					' The shape index 0, 1 or 2 gives 2, 3 or 4 word directions, and the reverse
					' option doubles that; for example, index 1 with reverse gives 6.
					intPuzzleDirs = cboPuzzleFieldForm.SelectedIndex + 2
					If BlnOfChk(chkPuzzleReverse) Then
						intPuzzleDirs = intPuzzleDirs * 2
					End If
					ToolTip1.SetToolTip(cboPuzzleFieldForm, Tx(Ty("(Wörter in ~1 Richtungen)§00494§"), CultStr(intPuzzleDirs)))
				Case Else
					UnexpectedCase("")
			End Select
			' The field-size panel is pointless when the puzzle is to use as many entries as
			' possible.
			mblnPnlPuzzleSizeVis = Not BlnOfChk(chkPuzzleUseAll) And gShow.Unit_PuzzleFieldSize
		Else
			mblnPnlPuzzleFormVis = False
			mblnPnlPuzzleSizeVis = False
		End If
		
		pnlPuzzleForm.Visible = mblnPnlPuzzleFormVis
		If mblnPnlPuzzleFormVis Then
			pnlPuzzleForm.Top = intTop
			intTop = pnlPuzzleForm.Bottom + Pix(8)
		End If
		
		pnlPuzzleFieldSize.Visible = mblnPnlPuzzleSizeVis
		If mblnPnlPuzzleSizeVis Then
			pnlPuzzleFieldSize.Top = intTop
			intTop = pnlPuzzleFieldSize.Bottom + Pix(8)
		End If
		
		' In Type mode the captions say the extra items are typed along. The captions offer forms
		' and gaps for translations, and keywords and sentences for form/gap content.
		If meintCurTrainType = genuTT.Type Then
			If meintCurCont = clsAbf.menuCont.Translation Then
				strShowFormsWrd = Ty("Formen mittippen§03973§")
				strShowFormsPhr = Ty("Lücken mittippen§03974§")
			Else
				strShowFormsWrd = Ty("V+n{{keywords}} mittippen§03975§")
				strShowFormsPhr = Ty("Beispielsätze mittippen§03976§")
			End If
		ElseIf meintCurCont = clsAbf.menuCont.Translation Then
			strShowFormsWrd = Ty("Formen§03977§")
			strShowFormsPhr = Ty("Lückentexte§03978§")
		Else
			strShowFormsWrd = Ty("V+n{{keywords}}§03979§")
			strShowFormsPhr = Ty("Beispielsätze§03980§")
		End If
		chkShowForms(0).Text = strShowFormsWrd
		chkShowForms(1).Text = strShowFormsPhr
		
		If meintCurCont = clsAbf.menuCont.Translation Then
			mblnChkShowFormsVis(0) = mblnHasWrdF Or mblnHasWrdGap
			mblnChkShowFormsVis(1) = mblnHasPhrF Or mblnHasPhrGap
		Else
			mblnChkShowFormsVis(0) = mblnHasWrdN
			mblnChkShowFormsVis(1) = mblnHasPhrN
		End If
		' The option to show the other block is tied to data of that other block: words (row 0)
		' look at phrases, and phrases look at words. Type never offers it.
		mblnChkShowOtherBlockVis(0) = mblnHasPhrNF And Not (meintCurTrainType = genuTT.Type)
		mblnChkShowOtherBlockVis(1) = mblnHasWrdNF And Not (meintCurTrainType = genuTT.Type)
		chkShowForms(0).Visible = mblnChkShowFormsVis(0)
		chkShowForms(1).Visible = mblnChkShowFormsVis(1)
		chkShowOtherBlock(0).Visible = mblnChkShowOtherBlockVis(0)
		chkShowOtherBlock(1).Visible = mblnChkShowOtherBlockVis(1)
		
		' The forms sub-option appears only while its parent "other block" checkbox is both shown
		' and ticked.
		mblnChkShowOtherBlockFVis(0) = mblnHasPhrF And (mblnChkShowOtherBlockVis(0) And BlnOfChk(chkShowOtherBlock(0)))
		mblnChkShowOtherBlockFVis(1) = mblnHasWrdF And (mblnChkShowOtherBlockVis(1) And BlnOfChk(chkShowOtherBlock(1)))
		chkShowOtherBlockF(0).Visible = mblnChkShowOtherBlockFVis(0)
		chkShowOtherBlockF(1).Visible = mblnChkShowOtherBlockFVis(1)
		
		mblnLblShowAddVis(0) = mblnChkShowFormsVis(0) Or mblnChkShowOtherBlockVis(0) Or mblnHasPhrF And (mblnChkShowOtherBlockVis(0) And BlnOfChk(chkShowOtherBlock(0)))
		mblnLblShowAddVis(1) = mblnChkShowFormsVis(1) Or mblnChkShowOtherBlockVis(1) Or mblnHasPhrF And (mblnChkShowOtherBlockVis(1) And BlnOfChk(chkShowOtherBlock(1)))
		lblShowAdd(0).Visible = mblnLblShowAddVis(0)
		lblShowAdd(1).Visible = mblnLblShowAddVis(1)
		
		' The sentence display label follows the word row's "other block" option only.
		mblnLblDispSentVis = mblnChkShowOtherBlockVis(0) And BlnOfChk(chkShowOtherBlock(0))
		lblDispSent.Visible = mblnLblDispSentVis
		
		' Type hides all ask-separately and show-rest options. Search and Cross keep only
		' show-rest for forms and gaps. Other types show the word row's options only for forms and
		' gaps, and show-rest depends on its own checkboxes being ticked.
		Select Case meintCurTrainType
			Case genuTT.Type
				mblnChkAskSeplyVis(0) = False
				mblnChkAskSeplyVis(1) = False
				mblnChkShowRestVis(0) = False
				mblnChkShowRestVis(1) = False
			Case genuTT.Search, genuTT.Cross
				mblnChkAskSeplyVis(0) = False
				mblnChkAskSeplyVis(1) = False
				mblnChkShowRestVis(0) = meintCurCont = clsAbf.menuCont.FormOrGap
				mblnChkShowRestVis(1) = False
			Case Else
				mblnChkAskSeplyVis(0) = meintCurCont = clsAbf.menuCont.FormOrGap
				mblnChkAskSeplyVis(1) = True
				mblnChkShowRestVis(0) = meintCurCont = clsAbf.menuCont.FormOrGap And (BlnOfChk(chkAskSeply(0)) Or BlnOfChk(chkLimitUse(0)))
				mblnChkShowRestVis(1) = BlnOfChk(chkAskSeply(1)) Or meintCurCont = clsAbf.menuCont.FormOrGap And BlnOfChk(chkLimitUse(1))
		End Select
		
		' Only the phrase/gap row can always be limited; the word row can be limited only for
		' form/gap content.
		mblnLimitUseVis(0) = meintCurCont = clsAbf.menuCont.FormOrGap
		mblnLimitUseVis(1) = True
		
		For intQA = 0 To 1
			chkAskSeply(intQA).Visible = mblnChkAskSeplyVis(intQA)
			chkShowRest(intQA).Visible = mblnChkShowRestVis(intQA)
			chkLimitUse(intQA).Visible = mblnLimitUseVis(intQA)
			txtLimit(intQA).Visible = mblnLimitUseVis(intQA)
			' The "first only" option makes sense only while limiting is both available and
			' ticked.
			mblnChkLimitFirstVis(intQA) = mblnLimitUseVis(intQA) And BlnOfChk(chkLimitUse(intQA))
			chkLimitFirst(intQA).Visible = mblnChkLimitFirstVis(intQA)
			mblnLblAskVis(intQA) = mblnLimitUseVis(intQA) Or mblnChkAskSeplyVis(intQA) Or mblnChkShowRestVis(intQA)
			lblAsk(intQA).Visible = mblnLblAskVis(intQA)
		Next intQA
		
		' SingOrPl picks the singular or plural text from the number currently in the limit text
		' box.
		chkLimitFirst(0).Text = SingOrPl(Ty("die erste {{V+=keyword}}§03981§"), Ty("die ersten {{X V+n=keywords}}§03982§"), mTxtLimitWrd.ToSng())
		If meintCurCont = clsAbf.menuCont.Translation Then
			chkLimitFirst(1).Text = SingOrPl(Ty("den ersten {{Satz}}§03983§"), Ty("die ersten {{X Sätze}}§03984§"), mTxtLimitPhr.ToSng())
		Else
			chkLimitFirst(1).Text = SingOrPl(Ty("die erste {{Form / Lücke}}§03985§"), Ty("die ersten {{X Formen / Lücken}}§03986§"), mTxtLimitPhr.ToSng())
		End If
		
		' The system tab is shown for learning-style modes only, never in Exam. Super shows it
		' whenever gShow allows, and all other types hide it.
		Select Case meintCurTrainType
			Case genuTT.Train, genuTT.Connect, genuTT.Dictation, genuTT.MChoice, genuTT.Speak
				Select Case meintCurLearnMode
					Case genuLearnMode.Learn, genuLearnMode.Traz
						mblnTpgSysVis = gShow.Unit_Sys
					Case genuLearnMode.Exam
						mblnTpgSysVis = False
					Case Else
						UnexpectedCase("")
						mblnTpgSysVis = False
				End Select
			Case genuTT.Super
				mblnTpgSysVis = gShow.Unit_Sys
			Case Else
				mblnTpgSysVis = False
		End Select
		
		mblnChkMixAbfExamVis = meintCurLearnMode = genuLearnMode.Exam
		
		' The limit tab's title and layout follow what it holds. With both the time limit and the
		' exam order option, the checkbox sits below pnlTimeExam; with the order option alone it
		' moves to the top.
		Select Case meintCurTrainType
			Case genuTT.Super, genuTT.Memo, genuTT.Search, genuTT.Cross
				mblnTpgLimitVis = False
			Case Else
				mblnTpgLimitVis = gShow.Unit_Limit Or mblnChkMixAbfExamVis
				If gShow.Unit_Limit And mblnChkMixAbfExamVis Then
					tpgLimit.Text = Ty("Zeitlimit und Reihenfolge§09845§")
					chkMixAbfExam.Top = pnlTimeExam.Bottom + Pix(8)
				ElseIf mblnChkMixAbfExamVis Then
					tpgLimit.Text = Ty("Reihenfolge§09846§")
					chkMixAbfExam.Top = Pix(16)
				ElseIf gShow.Unit_Limit Then
					tpgLimit.Text = Ty("Zeitlimit§09847§")
				End If
		End Select
		
		' Only the time panel matching the current learn mode is shown.
		mblnPnlTimeLearnVis = meintCurLearnMode = genuLearnMode.Learn
		mblnPnlTimeExamVis = meintCurLearnMode = genuLearnMode.Exam
		mblnPnlTimeTrazVis = meintCurLearnMode = genuLearnMode.Traz
		pnlTimeLearn.Visible = mblnPnlTimeLearnVis
		pnlTimeExam.Visible = mblnPnlTimeExamVis
		pnlTimeTraz.Visible = mblnPnlTimeTrazVis
		chkMixAbfExam.Visible = mblnChkMixAbfExamVis
		
		mblnPnlViewVis = meintCurTrainType = genuTT.View And gShow.Unit_OptView
		pnlView.Visible = mblnPnlViewVis
		mblnPnlSuperVis = meintCurTrainType = genuTT.Super And gShow.Unit_OptSuper
		pnlSuper.Visible = mblnPnlSuperVis
		mblnPnlWrittenVis = meintCurTrainType = genuTT.Train And meintCurCont = clsAbf.menuCont.FormOrGap And gShow.Unit_OptWritten
		pnlWritten.Visible = mblnPnlWrittenVis
		mblnPnlConnectVis = meintCurTrainType = genuTT.Connect And gShow.Unit_OptConnect
		pnlConnect.Visible = mblnPnlConnectVis
		
		Select Case meintCurTrainType
			Case genuTT.Connect
				' For Connect, wrong-answer options matter only when a wrong-item count is set on
				' either side.
				mblnPnlWrongVis = mTxtConWrongL.ToInt() <> 0 Or mTxtConWrongR.ToInt() <> 0
			Case genuTT.MChoice
				mblnPnlWrongVis = True
			Case Else
				mblnPnlWrongVis = False
		End Select
		mblnPnlWrongVis = mblnPnlWrongVis And gShow.Unit_OptWrong
		pnlWrong.Visible = mblnPnlWrongVis
		
		mblnPnlMChoiceVis = meintCurTrainType = genuTT.MChoice And gShow.Unit_OptMChoice
		pnlMChoice.Visible = mblnPnlMChoiceVis
		lblAltWrong.Visible = mblnPnlWrongVis
		
		If meintCurTrainType = genuTT.MChoice Or meintCurTrainType = genuTT.Connect Then
			If meintCurCont = clsAbf.menuCont.Translation Then
				optAltOtherEntries.Text = Ty("Von anderen V+einträgen nehmen§03987§")
			Else
				optAltOtherEntries.Text = Ty("Von anderen Lücken (desselben V+eintrags) nehmen§03988§")
			End If
		End If
		
		' In VB And binds tighter than Or, so the warning appears if either the wrong-alternatives
		' route or the written-gap route has its misgeneration option visible and selected.
		mblnLblMisGenWarnVis = mblnPnlWrongVis And mblnOptAltMisGenVis And BlnOfOpt(optAltMisGen) Or mblnPnlWrittenVis And mblnChkGapMisGenUseVis And BlnOfChk(chkGapMisGenUse)
		lblMisGenWarn.Visible = mblnLblMisGenWarnVis
		
		mblnPnlPuzzleVis = (meintCurTrainType = genuTT.Cross Or meintCurTrainType = genuTT.Search) And gShow.Unit_OptPuzzle
		pnlPuzzle.Visible = mblnPnlPuzzleVis
		
		' The settings tab exists to hold these panels, so it is shown only if at least one of
		' them is.
		mblnTpgSettingsVis = mblnPnlSuperVis Or mblnPnlWrittenVis Or mblnPnlConnectVis Or mblnPnlMChoiceVis Or mblnPnlWrongVis Or mblnPnlViewVis Or mblnPnlPuzzleVis
		
		If meintCurTrainType = genuTT.Train Then
			mblnChkGapMisGenIfNecVis = BlnOfChk(chkGapMisGenUse)
			chkGapMisGenIfNec.Visible = mblnChkGapMisGenIfNecVis
		End If
		
		mblnChkAltIfNecVis = meintCurTrainType = genuTT.MChoice And BlnOfChk(chkAltWrong)
		chkAltIfNec.Visible = mblnChkAltIfNecVis
		
		mblnLblCatMatchVis = mblnPnlWrongVis And mblnOptAltOtherEntriesVis And BlnOfOpt(optAltOtherEntries) And meintCurTrainType = genuTT.MChoice
		lblCatMatch.Visible = mblnLblCatMatchVis
		mblnLstCatMatchVis = mblnLblCatMatchVis
		lstCatMatch.Visible = mblnLstCatMatchVis
		
		mblnTpgContentVis = mblnPnlDirecVis Or mblnPnlContVis Or mblnPnlHAPIVis Or mblnPnlLearnModeVis
		
		' This second pass hides a show/ask panel that would be empty, because none of its child
		' options survived the decisions above.
		For intQA = 0 To 1
			mblnPnlShowAddVis(intQA) = mblnPnlShowAddVis(intQA) And (mblnChkShowFormsVis(intQA) Or mblnChkShowOtherBlockVis(intQA) Or mblnChkShowOtherBlockFVis(intQA))
			mblnPnlAskVis(intQA) = mblnPnlAskVis(intQA) And (mblnLimitUseVis(intQA) Or mblnChkAskSeplyVis(intQA) Or mblnChkShowRestVis(intQA))
			pnlShowAdd(intQA).Visible = mblnPnlShowAddVis(intQA)
			pnlAsk(intQA).Visible = mblnPnlAskVis(intQA)
		Next intQA
		
		' This overrides the value set from gShow near the top, so the view tab appears only when
		' one of its panels has content.
		mblnTpgViewVis = mblnPnlShowAddVis(0) Or mblnPnlShowAddVis(1) Or mblnPnlAskVis(0) Or mblnPnlAskVis(1)
		
		' This call comes only after every visibility flag above has its final value.
		OptionsGet(False)
		
		' The "no options" label considers only the content-tab choices, not the other tabs.
		blnAnyOption = mblnPnlContVis Or mblnDirecVis(0) Or mblnDirecVis(1) Or mblnPnlLearnModeVis Or mblnPnlHAPIVis Or mblnPnlPuzzleFormVis Or mblnPnlPuzzleSizeVis
		mblnLblNoOptionsVis = Not blnAnyOption
		lblNoOptions.Visible = mblnLblNoOptionsVis
		
		mblnTabUnitVis = mblnTpgContentVis Or mblnTpgViewVis Or mblnTpgSysVis Or mblnTpgLimitVis Or mblnTpgSettingsVis
		tabUnit.Visible = mblnTabUnitVis
		
		strWarning = ""
		Select Case mbnContBlock
			Case menuContBlock.WrdAndPhr, menuContBlock.FormAndGap
				blnBothBlocks = True
			Case Else
				blnBothBlocks = False
		End Select
		
		' For speech types the phrase-side message is checked after the word-side one, so it
		' replaces the word-side message when both media kinds are missing; the closing advice is
		' then appended once.
		Select Case meintCurTrainType
			Case genuTT.Train, genuTT.MChoice, genuTT.Speak
				If mblnPnlHAPIVis And BlnOfChk(chkHAPIUse) And blnBothBlocks Then
					If Not mblnHasWrdMedPho Then
						strWarning = Ty("Hinweis: Bitte beachten Sie, dass die Spracherkennung nur für die Sätze, nicht aber für die V+n{{keywords}} vorgesehen ist.§03989§")
					End If
					If Not mblnHasPhrMedPho Then
						strWarning = Ty("Hinweis: Bitte beachten Sie, dass die Spracherkennung nur für die V+n{{keywords}}, nicht aber für die Beispielsätze vorgesehen ist.§03990§")
					End If
					If Not mblnHasWrdMedPho Or Not mblnHasPhrMedPho Then
						strWarning = strWarning & " " & Ty("Daher ist es in der Regel nicht sinnvoll, V+n{{keywords}} und Sätze gleichzeitig als Lerninhalt auszuwählen, wenn Sie die Spracherkennung verwenden möchten.§03991§")
					End If
				End If
			Case genuTT.Connect
				If meintCurCont = clsAbf.menuCont.Translation And blnBothBlocks Then
					strWarning = Ty("Hinweis: Bitte beachten Sie, dass es für diesen Trainingstyp in der Regel nicht sinnvoll ist, V+n{{keywords}} und Sätze gleichzeitig auszuwählen!§03992§")
				End If
			Case genuTT.Search, genuTT.Cross
				' More than 75 entries with "use all" ticked triggers the note about a large
				' puzzle field.
				If BlnOfChk(chkPuzzleUseAll) And mAbfs.Count > 75 And gShow.Unit_OptPuzzle Then
					strWarning = Ty("Hinweis: Sie haben sehr viele V+einträge ausgewählt.§00490§") & " " & Ty("Wenn Sie vermeiden möchten, dass das Rätselfeld sehr groß (und die Schrift klein) wird, deaktivieren Sie bitte die Option 'Möglichst alle V+n{{keywords}} eintragen' in der Registerkarte 'Einstellungen'.§07150§")
				End If
			Case genuTT.Memo
				If gStatus.mintSelected > 25 Then
					strWarning = Ty("Hinweis: Für Memo-Spiele wird eine V+auswahl von maximal 25 V+einträgen empfohlen!§03993§")
				End If
				' The Memo advice is appended to the count warning when that one is already set,
				' and used alone otherwise.
				If meintCurCont = clsAbf.menuCont.Translation And blnBothBlocks Then
					If strWarning = "" Then
						strWarning = Ty("Hinweis: Bitte beachten Sie, dass es in der Regel sinnvoller ist, Memo entweder nur mit V+n{{keywords}} zu spielen oder nur mit Sätzen, nicht aber mit beidem gleichzeitig.§03994§") & " "
					Else
						strWarning = strWarning & " " & Ty("Bitte beachten Sie außerdem, dass es in der Regel sinnvoller ist, Memo entweder nur mit V+n{{keywords}} zu spielen oder nur mit Sätzen, nicht aber mit beidem gleichzeitig.§03995§") & " "
					End If
				End If
		End Select
		
		lblWarning.Text = strWarning
		mblnLblWarningVis = Not (strWarning = "")
		lblWarning.Visible = mblnLblWarningVis
		
		' TabPages.Add always appends at the end. Once a page has been added (blnTabDelete), every
		' later page is removed and re-added so the fixed order is kept. For example, with Content
		' and Sys present and View becoming visible, View is appended after Sys, then Sys is
		' removed and re-added, giving Content, View, Sys.
		tabUnit.SuspendLayout()
		blnTabDelete = False
		For intTab = 0 To 4
			Select Case intTab
				Case 0
					tbp = tpgContent
					blnVis = mblnTpgContentVis
				Case 1
					tbp = tpgView
					blnVis = mblnTpgViewVis
				Case 2
					tbp = tpgSys
					blnVis = mblnTpgSysVis
				Case 3
					tbp = tpgLimit
					blnVis = mblnTpgLimitVis
				Case 4
					tbp = tpgSettings
					blnVis = mblnTpgSettingsVis
				Case Else
					tbp = Nothing
			End Select
			If blnTabDelete Then
				tabUnit.TabPages.Remove(tbp)
				If blnVis Then
					tabUnit.TabPages.Add(tbp)
				End If
			ElseIf tabUnit.TabPages.Contains(tbp) Then
				If Not blnVis Then
					tabUnit.TabPages.Remove(tbp)
				End If
			ElseIf blnVis Then
				tabUnit.TabPages.Add(tbp)
				blnTabDelete = True
			End If
		Next intTab
		tabUnit.ResumeLayout(False)
		
' Both the normal path and the early exit for a missing content block arrive here.
ResumeAll:
		tpgSettings.ResumeLayout()
		tpgLimit.ResumeLayout()
		tpgSys.ResumeLayout()
		tpgView.ResumeLayout()
		tpgContent.ResumeLayout()
		tabUnit.ResumeLayout()
		Me.ResumeLayout()
		
		mintChanging = mintChanging - 1
		
	End Sub
End Class
