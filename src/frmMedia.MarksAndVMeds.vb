' Lets the user step through the entries of mSelection and through the media-bearing text parts
' (VMeds) inside them, and edit the media attached to the current part. MoveMark searches forward
' or backward by the language, part-kind and media-type filters on the form, rebuilding each entry
' through MoveMarkSplit, and can also count every match instead of moving. The navigation buttons
' first call FinishVMeds, which writes the five media editors back into mCurVMeds through
' FinishVMedsTreatType. Only then do they call MoveMark, which on success re-splits the entry in
' mEntryViewer and calls BeginVMeds to load the editors for the new mark. Shared state is
' mintISelItem, mintCurLang, mCurVMeds and mVMedsList.
Partial Friend Class frmMedia
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Scans the VMeds of the current entry from the current mark onward, then the other marked
	''' language, then, if vblnAllowMoveEntry, the neighbouring entries with wrap-around, stopping
	''' at the first acceptable part. With vblnCountOnly no part is ever accepted, so the scan runs
	''' until it returns to the start entry, collecting texts and reporting the count instead of
	''' moving.
	''' </summary>
	Private Sub MoveMark(ByVal vblnAllowMoveEntry As Boolean, ByVal vblnDescending As Boolean, _
	Optional ByVal vblnCountOnly As Boolean = False)

		Dim vMT As modMain.genuMT
		' Static, so it persists across calls; it blocks re-entry while the loop paints labels or
		' shows the hourglass, and the Finally block clears it again.
		Static Busy As Boolean
		Dim vblnMarkLang1 As Boolean
		Dim vblnMarkLang2 As Boolean
		Dim vblnMarkWrd As Boolean
		Dim vblnUsableMT As Boolean
		Dim vblnAcceptableVMeds As Boolean
		Dim vblnMoveEntryBeganHourGlass As Boolean
		Dim vdatLastPing As Date
		Dim vdatTimer As Date
		Dim vintISelectionStart As Integer
		Dim vintISelectionNew As Integer
		Dim vintILastSplitSelection As Integer
		Dim vintILastSplitPart As Integer
		Dim vvarOldVMeds As clsVMeds
		Dim vVEntry As clsVEntry
		Dim vobjCounter As clsSortedStringArray
		Dim vintCount As Integer
		Dim vintCurLang As Integer
		Dim vblnAcceptsEmptyVMeds As Boolean
		Dim vintSign As Integer
		Dim vintCountSign As Integer
		Dim vblnAcceptVMeds As Boolean
		Dim vText As String
		Dim vintUnique As Integer
		Dim vstrAllUnique As String
		Dim vSign As clsVMedsSignature
		Dim vFoundSign As clsVMedsSignature

		If Busy Then Exit Sub

		If vblnCountOnly Then
			' Holds the distinct texts of the matches; vintCount counts every match, duplicates
			' included.
			vobjCounter = New clsSortedStringArray(CompareMethod.Binary)
		End If

		Try

			Busy = True

			vdatLastPing = Now()

			' Set 0.1 s in the past so the first entry change already passes the throttle check
			' further down and updates the label at once.
			vdatTimer = vdatLastPing.AddSeconds(-0.1)
			vblnMoveEntryBeganHourGlass = False

			vblnMarkLang1 = BlnOfChk(chkMarkLang1)
			vblnMarkLang2 = BlnOfChk(chkMarkLang2)

			If Not vblnMarkLang1 And Not vblnMarkLang2 Then
				'If neither language is marked, do both.
				vblnMarkLang1 = True
				vblnMarkLang2 = True
			End If

			' Local copy because it may be forced on below; the phrase, gap and additional-element
			' checks read their controls directly each time.
			vblnMarkWrd = BlnOfChk(chkMarkWrd)

			If Not BlnOfChk(chkMarkWrd) And Not BlnOfChk(chkMarkPhr) And _
			Not ChkMarkGapValue() And Not ChkMarkRigValue() And Not ChkMarkWroValue() And Not ChkMarkInfValue() Then

				'If neither word, phrase, gap, dialect, or specification text is marked, do Word.
				vblnMarkWrd = True
			End If

			' vintISelectionStart is kept unchanged so a full wrap through mSelection can be
			' detected.
			vintISelectionStart = mintISelItem
			vintISelectionNew = vintISelectionStart
			vintCurLang = mintCurLang
			vvarOldVMeds = Nothing
			If mCurVMeds Is Nothing Then
				vSign = Nothing
			Else
				vSign = mCurVMeds.Signature
			End If

			' A language of 0 means none is current, so the first marked language in the search
			' direction is used: 2 when descending if marked, 1 when ascending if marked.
			If vintCurLang = 0 Then
				If vblnDescending Then
					vintCurLang = IIfInt(vblnMarkLang2, 2, 1)
				Else
					vintCurLang = IIfInt(vblnMarkLang1, 1, 2)
				End If
			End If

			' Index 0 means no media filter; 1 to 5 and 6 to 10 select the same five media types
			' in two modes, told apart by vblnAcceptsEmptyVMeds below.
			Select Case Me.cboMarkFilter.SelectedIndex
				Case 0 : vMT = genuMT.Unknown
				Case 1, 6 : vMT = genuMT.Aud
				Case 2, 7 : vMT = genuMT.Pic
				Case 3, 8 : vMT = genuMT.Vid
				Case 4, 9 : vMT = genuMT.Txt
				Case 5, 10 : vMT = genuMT.Pho
			End Select

			' For indices 1 to 5 a part is accepted only when its media of that type is absent or
			' unresolved; for 6 to 10 only when it is present and resolvable (see the comparison
			' of vblnAcceptVMeds further down).
			Select Case Me.cboMarkFilter.SelectedIndex
				Case 0
				Case 1, 2, 3, 4, 5 : vblnAcceptsEmptyVMeds = False
				Case 6, 7, 8, 9, 10 : vblnAcceptsEmptyVMeds = True
			End Select

			' Passed to MoveMarkSplit as vblnFilterRequiresAutoText, so the entry is built with
			' its auto-text flags only when a concrete media type is filtered.
			Select Case vMT
				Case genuMT.Aud, genuMT.Pic, genuMT.Vid, genuMT.Txt, genuMT.Pho
					vblnUsableMT = True
				Case Else
					vblnUsableMT = False
			End Select

			vblnAcceptableVMeds = False
			' Zero never equals a 1-based selection position or a language number, so the first
			' pass always splits.
			vintILastSplitSelection = 0
			vintILastSplitPart = 0
			vintCount = 0

			Do
				' Re-split only when the entry or the language changed; otherwise the previous
				' vVEntry is reused.
				If vintISelectionNew <> vintILastSplitSelection Or vintCurLang <> vintILastSplitPart Then
					MoveMarkSplit(mVF, vintISelectionNew, vintCurLang, vVEntry, vblnUsableMT)
					vintILastSplitSelection = vintISelectionNew
					vintILastSplitPart = vintCurLang
				End If

				' mVMedsList is a form field and is rebuilt on every pass, so afterwards it
				' reflects the last entry and language scanned.
				mVMedsList = New clsVMedsList(vVEntry)

				' Starting just outside the list makes the first step land on an end: with Count
				' 4, descending starts at 5 and first checks 4, ascending starts at 0 and first
				' checks 1.
				vintSign = IIfInt(vblnDescending, (mVMedsList.Count + 1), 0)

				' Resumes after the last examined VMeds when there is one; otherwise, only on the
				' first pass, after the current mark, and vSign is cleared so later passes start
				' at an end.
				If vvarOldVMeds Is Nothing = False Then
					vintSign = mVMedsList.IndexOf(vvarOldVMeds, vintSign)
				ElseIf Not vSign Is Nothing Then
					vintSign = mVMedsList.IndexOf(vSign, vintSign)
					vSign = Nothing
				End If

				vintCountSign = vintSign

				' Steps one position per round and leaves as soon as the index falls outside 1 to
				' Count.
				Do
					If vblnDescending Then
						vintCountSign = vintCountSign - 1
					Else
						vintCountSign = vintCountSign + 1
					End If

					If vintCountSign < 1 Or vintCountSign > mVMedsList.Count Then Exit Do

					vvarOldVMeds = mVMedsList.Item(vintCountSign)
					vblnAcceptableVMeds = False

					' The empty branches leave the part unacceptable when its language is not
					' marked.
					If vintCurLang = 1 And Not vblnMarkLang1 Then
					ElseIf vintCurLang = 2 And Not vblnMarkLang2 Then
					ElseIf vvarOldVMeds.BelongsToLin Then
						' A line part matches if it is a word with word marking on or a phrase
						' with phrase marking on; gap and additional-element parts use their own
						' checkboxes.
						vblnAcceptableVMeds = (vvarOldVMeds.ParentLin.IsWrd And vblnMarkWrd) Or (vvarOldVMeds.ParentLin.IsPhr And BlnOfChk(chkMarkPhr))
					ElseIf vvarOldVMeds.BelongsToGap Then
						vblnAcceptableVMeds = ChkMarkGapValue()
					ElseIf vvarOldVMeds.BelongsToAddElem Then
						Select Case vvarOldVMeds.ParentAddType.Type
							Case genuAT.Rig : vblnAcceptableVMeds = ChkMarkRigValue()
							Case genuAT.Wro : vblnAcceptableVMeds = ChkMarkWroValue()
							Case genuAT.Inf : vblnAcceptableVMeds = ChkMarkInfValue()
							Case Else : vblnAcceptableVMeds = False
						End Select
					End If

					If vblnAcceptableVMeds Then
						Select Case vMT
							Case genuMT.Unknown
							Case Else

								' Media counts as present when the first element is auto text,
								' when it is a phonetic string that needs no source, or when the
								' language's media source can resolve its text.
								vblnAcceptVMeds = vvarOldVMeds.mType(vMT).HasElem

								If vblnAcceptVMeds Then
									With vvarOldVMeds.mType(vMT).mElem(0)
										If .mblnIsAutoText Then
										ElseIf vMT = genuMT.Pho Then
											If clsVPhon.PhonIsIndependent(.mstrText) Then
											ElseIf Not mVF.mMediaSources(vintCurLang)(vMT).HasFileOrString(.mstrText) Then
												vblnAcceptVMeds = False
											End If
										ElseIf Not mVF.mMediaSources(vintCurLang)(vMT).HasFileOrString(.mstrText) Then
											vblnAcceptVMeds = False
										End If
									End With
								End If

								' Acceptance needs the presence result to equal
								' vblnAcceptsEmptyVMeds, which realises the two filter modes.
								If vblnAcceptVMeds <> vblnAcceptsEmptyVMeds Then vblnAcceptableVMeds = False
						End Select
					End If

					' Count-only mode records the match and then clears acceptance so the inner
					' loop keeps going; without a filtered element the audio auto text is used as
					' the recorded text.
					If vblnAcceptableVMeds And vblnCountOnly Then
						vblnAcceptableVMeds = False
						If vMT <> genuMT.Unknown AndAlso vvarOldVMeds.mType(vMT).HasElem Then
							vText = vvarOldVMeds.mType(vMT).mElem(0).mstrText
						Else
							vText = vvarOldVMeds.AutoTextForMed(mVF, genuMT.Aud)
						End If
						If Not vobjCounter.Contains(vText) Then
							vobjCounter.Add(vText, False)
						End If
						vintCount = vintCount + 1
					End If
				Loop Until vblnAcceptableVMeds

				If vblnAcceptableVMeds Then
					Exit Do
				Else
					' Before leaving the entry, the other marked language is tried: descending
					' moves from 2 to 1, ascending from 1 to 2.
					If vblnDescending Then
						If vintCurLang = 2 And vblnMarkLang1 Then vintCurLang = 1 : Continue Do
					Else
						If vintCurLang = 1 And vblnMarkLang2 Then vintCurLang = 2 : Continue Do
					End If

					' Without entry movement the search ends inside the current entry.
					If Not vblnAllowMoveEntry Then Exit Do

					' Wraps around mSelection: with Count 10, descending from 1 goes to 10 and
					' ascending from 10 goes to 1.
					If vblnDescending Then
						vintISelectionNew = vintISelectionNew - 1
						If vintISelectionNew < 1 Then vintISelectionNew = mSelection.Count
					Else
						vintISelectionNew = vintISelectionNew + 1
						If vintISelectionNew > mSelection.Count Then vintISelectionNew = 1
					End If

					' A new entry is scanned from its end, beginning with the first marked
					' language for the direction.
					vvarOldVMeds = Nothing
					If vblnDescending Then
						vintCurLang = IIfInt(vblnMarkLang2, 2, 1)
					Else
						vintCurLang = IIfInt(vblnMarkLang1, 1, 2)
					End If
					' Reaching the start entry again ends the search without scanning it a second
					' time.
					If vintISelectionNew = vintISelectionStart Then Exit Do 'Full Auto.
					If Not vblnMoveEntryBeganHourGlass Then
						' The hourglass appears only after the search has run for more than half a
						' second.
						If Now.Subtract(vdatLastPing).TotalSeconds > 0.5 Then
							Call MousePointerHourglass()
							vblnMoveEntryBeganHourGlass = True
						End If
					End If
					' The entry label is refreshed at most every 0.1 s so the user sees progress
					' without slowing the loop.
					If Now.Subtract(vdatTimer).TotalSeconds > 0.1 Then
						ShowSelection(vintISelectionNew, True)
						vdatTimer = Now()
					End If
				End If
			Loop

			vblnMoveEntryBeganHourGlass = False

			'CountOnly?
			If vblnCountOnly Then
				' Restores the label to the current item, since the loop may have shown other
				' positions.
				Call ShowSelection(mintISelItem, False)
				' 0 matches gives a not-found message, 1 shows the single text, and more copy the
				' distinct texts to the clipboard; e.g. 5 matches with 3 distinct texts gives the
				' message naming both 5 and 3.
				Select Case vintCount
					Case 0 : MsgBoxWithProgramTitle(Ty("Zu diesen Einstellungen konnte kein Textteil gefunden werden!§02296§"), MsgBoxStyle.OkOnly)
					Case 1 : MsgBoxWithProgramTitle(Tx(Ty("Insgesamt entspricht 1 Textteil den Suchkriterien: ~1§09914§"), vobjCounter.ToText(vbNewLine, False)), MsgBoxStyle.OkOnly)
					Case Else
						vintUnique = vobjCounter.ItemCount
						Clipboard.SetText(vobjCounter.ToText(vbNewLine, False))
						vstrAllUnique = vbNewLine & vbNewLine & Ty("Die Textteile wurden in die Zwischenablage kopiert.§09915§")
						If vintUnique < vintCount Then
							MsgBoxWithProgramTitle(Tx(Ty("Insgesamt entsprechen ~1 Textteile den Suchkriterien, davon ~2 unterschiedliche Textteile!§09916§"), _
							CultStr(vintCount, True), CultStr(vintUnique, True)) & vstrAllUnique, MsgBoxStyle.OkOnly)
						Else
							MsgBoxWithProgramTitle(Tx(Ty("Insgesamt entsprechen ~1 Textteile den Suchkriterien!§02298§"), CultStr(vintCount, True)) & vstrAllUnique, MsgBoxStyle.OkOnly)
						End If
				End Select
				' Exit Sub skips navigation, so counting leaves the mark and entry unchanged.
				Call vobjCounter.Dispose()
				Exit Sub
			End If

			'Go to Marked Location
			If vblnAcceptableVMeds Then

				' The found VMeds belongs to the entry built by MoveMarkSplit, not to the viewer,
				' so only its signature is kept and the matching object is looked up again after
				' the viewer re-splits.
				vFoundSign = vvarOldVMeds.Signature
				Call mEntryViewer.CallSplit(mVF, CInt(mSelection.mItem(vintISelectionNew).mintVocID), True, False, True, True, True)
				Call mEntryViewer.CalcLayout(mVF)
				mintISelItem = vintISelectionNew
				ShowSelection(mintISelItem, False)
				mintCurLang = vintCurLang
				mCurVMeds = mEntryViewer.VP(mintCurLang).VEntry.VMedsOfSignature(vFoundSign)
				' The flag is set around the assignment so the scrollbar's change handling can
				' tell the value came from code.
				mblnChangingVsbNum = True
				vsbNum.Value = mintISelItem
				mblnChangingVsbNum = False
				RefreshPicView()
				' Loads the media editors for the newly selected part.
				BeginVMeds()
			Else
				' Nothing found: the label returns to the current item; the message appears only
				' for searches that were allowed to leave the entry.
				ShowSelection(mintISelItem, False)
				If vblnAllowMoveEntry Then
					MsgBoxWithProgramTitle(Ty("Zu diesen Einstellungen konnte kein Textteil gefunden werden!§02299§"), MsgBoxStyle.OkOnly)
				End If
			End If
		Catch EX As Exception

		Finally

			' Runs even after a swallowed exception; without it Busy would stay set and every
			' later MoveMark call would exit at once.
			Busy = False

		End Try

	End Sub

	''' <summary>
	''' Always assigns rVEntry: the language part vintIPart of the entry whose VocID is at
	''' vintISelection, found by primary key in mdtabVoc, or an empty entry when the row is missing
	''' or anything fails.
	''' </summary>
	Private Sub MoveMarkSplit(ByVal vVF As clsVF, ByVal vintISelection As Integer, _
	ByVal vintIPart As Integer, ByRef rVEntry As clsVEntry, ByVal vblnFilterRequiresAutoText As Boolean)

		Dim vdtrVoc As DataRow
		Dim vintVocID As Integer

		Try

			vdtrVoc = Nothing
			vintVocID = mSelection.mItem(vintISelection).mintVocID
			vdtrVoc = vVF.mdtabVoc.Rows.Find(vintVocID)

			If vdtrVoc Is Nothing Then
				rVEntry = New clsVEntry(vintIPart, String.Empty, False, False, False, False, Nothing, -1, False, "")
			Else
				rVEntry = New clsVEntry(vintIPart, vVF.VEntry(vintIPart, vdtrVoc), False, _
				vblnFilterRequiresAutoText, vblnFilterRequiresAutoText, vblnFilterRequiresAutoText, vVF, -1, False, "")
			End If

			vdtrVoc = Nothing
		Catch EX As Exception
			rVEntry = New clsVEntry(vintIPart, String.Empty, False, False, False, False, Nothing, -1, False, "")
		End Try

	End Sub

	''' <summary>
	''' Moves to the previous entry, wrapping from position 1 to the last; the move controls are
	''' disabled around MoveToEntry.
	''' </summary>
	Private Sub cmdEntryPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEntryPrev.Click
		Dim vintISelItem As Integer

		vintISelItem = mintISelItem - 1
		If vintISelItem < 1 Then vintISelItem = mSelection.Count
		Call EnableCmdMove(False)
		Call MoveToEntry(vintISelItem)
		Call EnableCmdMove(True)
		Call SecureSetFocus(cmdEntryPrev)

	End Sub

	''' <summary>
	''' Moves to the next entry, wrapping from the last position to 1.
	''' </summary>
	Private Sub cmdEntryNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEntryNext.Click
		Dim vintISelItem As Integer

		vintISelItem = mintISelItem + 1
		If vintISelItem > mSelection.Count Then vintISelItem = 1
		Call EnableCmdMove(False)
		Call MoveToEntry(vintISelItem)
		Call EnableCmdMove(True)
		Call SecureSetFocus(cmdEntryNext)

	End Sub

	''' <summary>
	''' Backward mark search that may cross entries; it runs only after the current edits were
	''' written back.
	''' </summary>
	Private Sub cmdMarkPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMarkPrev.Click
		'If we can't finish VMeds, no sense in moving the mark.
		If Not FinishVMeds() Then Exit Sub

		Call EnableCmdMove(False)
		Call Me.MoveMark(True, True, False)
		Call EnableCmdMove(True)
		Call SecureSetFocus(cmdMarkPrev)

	End Sub

	''' <summary>
	''' Forward counterpart of cmdMarkPrev_Click.
	''' </summary>
	Private Sub cmdMarkNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMarkNext.Click
		'if we can't finish VMeds, no sense in moving the mark.
		If Not FinishVMeds() Then Exit Sub

		Call EnableCmdMove(False)
		Call Me.MoveMark(True, False, False)
		Call EnableCmdMove(True)
		Call SecureSetFocus(cmdMarkNext)

	End Sub

	''' <summary>
	''' Positions outside 1 to Count, such as 0 for an empty selection, show the plain label;
	''' vblnRefreshLbl forces a repaint while a long loop runs.
	''' </summary>
	Private Sub ShowSelection(ByVal vintISelItem As Integer, Optional ByVal vblnRefreshLbl As Boolean = False)
		If vintISelItem > 0 And vintISelItem <= mSelection.Count Then
			Dim vintVocID As Integer
			vintVocID = CInt(mSelection.mItem(vintISelItem).mintVocID)
			lblEntry.Text = Tx(Ty("Eintrag ~1 ~2 / Pos ~3§02300§"), "Nr", CultStr(vintVocID, True), CultStr(vintISelItem, True))
		Else
			lblEntry.Text = Ty("Eintrag§02301§")
		End If
		If vblnRefreshLbl Then lblEntry.Refresh()
	End Sub

	Private Sub EnableCmdMove(ByVal vblnValue As Boolean)

		'cmdMarkPrev will be pressed. And as soon as cmdMarkPrev has the focus, cmdMarkNext will
		'not fire its event, even if cmdMarkPrev Disappears ! -> one has to set focus, wait for
		'"GotFocus", then Disable cmdMarkPrev, which causes "LostFocus" to be sent, but not "Click".
		If Not vblnValue Then
			Call SecureSetFocus(Me.picView_1)
		End If

		' All five navigation controls, the scrollbar included, are switched together so no second
		' move can start during one.
		cmdEntryPrev.Enabled = vblnValue
		cmdEntryNext.Enabled = vblnValue
		cmdMarkPrev.Enabled = vblnValue
		cmdMarkNext.Enabled = vblnValue
		vsbNum.Enabled = vblnValue

	End Sub

	Private Sub SetFocusToRtfInput(Optional ByVal vblnSetCboStyle As Boolean = True)

		' The flag is raised only while focus is set from code, so rtfInput's enter handling can
		' skip that case.
		vblnSuppressRtfInputEnter = True
		Call SecureSetFocus(Me.rtfInput)
		vblnSuppressRtfInputEnter = False

		Call ShowCurStyle(vblnSetCboStyle)

	End Sub

	''' <summary>
	''' Computes a page number for the part kind and language and the part's text, then initialises
	''' each of the five media editors with the existing element, a suggested new name and a preset
	''' audio auto text.
	''' </summary>
	Private Sub BeginVMeds()

		Dim vintPageTxt As Integer
		Dim vblnChangeAuto As Boolean
		Dim vblnIsWrd As Boolean
		Dim vHAPILang As clsHAPI.menuLang
		Dim vblnShowPhonExPage As Boolean
		Dim vintMT As modMain.genuMT
		Dim vintIMT As Integer
		Dim vintVocID As Integer
		Dim vstrOldName As String
		Dim vstrNewName As String
		Dim vstrText As String
		Dim vVMedElem As clsVMedElem

		Dim vstrPresetAutoText As String

		vstrText = String.Empty
		vintPageTxt = 0

		If Not mCurVMeds Is Nothing Then

			vblnIsWrd = mCurVMeds.ParentLin.IsWrd

			If mCurVMeds.BelongsToLin Then
				vintPageTxt = IIfInt(vblnIsWrd, 1, 5)
				vstrText = mCurVMeds.ParentLin.mstrText
				vblnChangeAuto = Not vblnIsWrd
			ElseIf mCurVMeds.BelongsToAddElem Then
				vintPageTxt = IIfInt(vblnIsWrd, 2, 6) + IIfInt(mCurVMeds.ParentAdds.BelongsToGap, 2, 0)
				vstrText = mCurVMeds.ParentAddElem.mstrText
				vblnChangeAuto = Not vblnIsWrd
				If mCurVMeds.ParentAddType.Type = genuAT.Inf Then vblnChangeAuto = True
			ElseIf mCurVMeds.BelongsToGap Then
				vintPageTxt = IIfInt(vblnIsWrd, 3, 7)
				vstrText = mCurVMeds.ParentGap.Text
				vblnChangeAuto = False
			End If

			If mintCurLang = 2 Then vintPageTxt = vintPageTxt + 13

		End If

		' With no current mark vstrText stays empty and vblnChangeAuto keeps its default False.
		vstrPresetAutoText = mVF.mAutoTexts(mintCurLang).AutoText(vblnChangeAuto, clsAutoText.menuAutoType.Aud).ResultSingleString(vstrText, mVF.Stys)

		vHAPILang = mVF.meintHAPILang(mintCurLang)
		' The language stored in the file wins; otherwise it is derived from the language's ISO
		' code.
		If vHAPILang = clsHAPI.menuLang.None Then vHAPILang = gLangInfos.HAPILang(mVF.Lang(mintCurLang).ISOLang)
		vblnShowPhonExPage = True

		' UK and US both offer two phonetic variants; every other language gets one, with Other as
		' the fallback.
		Select Case vHAPILang
			Case clsHAPI.menuLang.GE
				meintRtfPhoIPALang(0) = clsIPA.menuLang.GE
				meintRtfPhoIPALang(1) = clsIPA.menuLang.None
			Case clsHAPI.menuLang.UK, clsHAPI.menuLang.US
				meintRtfPhoIPALang(0) = clsIPA.menuLang.UK
				meintRtfPhoIPALang(1) = clsIPA.menuLang.US
			Case clsHAPI.menuLang.FR
				meintRtfPhoIPALang(0) = clsIPA.menuLang.FR
				meintRtfPhoIPALang(1) = clsIPA.menuLang.None
			Case clsHAPI.menuLang.IT
				meintRtfPhoIPALang(0) = clsIPA.menuLang.IT
				meintRtfPhoIPALang(1) = clsIPA.menuLang.None
			Case clsHAPI.menuLang.SP
				meintRtfPhoIPALang(0) = clsIPA.menuLang.SP
				meintRtfPhoIPALang(1) = clsIPA.menuLang.None
			Case Else
				meintRtfPhoIPALang(0) = clsIPA.menuLang.Other
				meintRtfPhoIPALang(1) = clsIPA.menuLang.None
		End Select

		' vblnShowPhonExPage is set True above and never changed, so this tab is always shown.
		Me.tabMedia.TabPages(4).Visible = vblnShowPhonExPage

		If vblnShowPhonExPage Then Me.picPhonEx.Invalidate()
		Call ClearWavFile()
		vintVocID = mSelection.mItem(mintISelItem).mintVocID
		If vintPageTxt > 0 Then
			' The suggested name is the VocID formatted by DataStrDigits plus a letter,
			' ChrW(96+page): page 1 gives "a", page 21 gives "u"; without a mark no letter is
			' added.
			vstrNewName = DataStrDigits(vintVocID, 6, True) & ChrW(96 + vintPageTxt)
		Else
			vstrNewName = DataStrDigits(vintVocID, 6, True)
		End If

		' Each index 0 to 4 is cast to genuMT; a type without an element passes an empty old name
		' and Nothing.
		For vintIMT = 0 To 4
			vintMT = CType(vintIMT, genuMT)
			If Not mCurVMeds Is Nothing AndAlso mCurVMeds.mType(vintIMT).HasElem Then
				vVMedElem = mCurVMeds.mType(vintIMT).mElem(0)
				vstrOldName = vVMedElem.mstrText
			Else
				vVMedElem = Nothing
				vstrOldName = String.Empty
			End If
			Call mMedRef(vintMT).Initialize(mAct, mVF.Lang(mintCurLang).ISOLang, mVF.mMediaSources(mintCurLang)(vintMT), vstrOldName, vstrNewName, vstrPresetAutoText, vVMedElem, gUser)
		Next vintIMT
		Call SecureSetFocus(Me.lstMed)
	End Sub

	''' <summary>
	''' Writes the editors' choices back into mCurVMeds, stores the changed entry text in mVF, then
	''' re-splits the viewer and finds mCurVMeds again by signature. Every path returns True, so
	''' callers always go on.
	''' </summary>
	Private Function FinishVMeds() As Boolean
		Dim vstrDisplayPathFile As String
		Dim vstrOldPathFileForDisplay As String
		Dim vstrEnterToVMeds As String
		Dim vblnCompressAudFiles As Boolean
		Dim vblnOK As Boolean
		Dim vblnUserMadeEntriesHere As Boolean
		Dim vintMT As modMain.genuMT
		Dim vintIMT As Integer
		Dim vMedRef As clsMediaRef
		Dim vSign As clsVMedsSignature
		Dim vVMedType As clsVMedType
		Dim vdtrVoc As DataRow
		Dim vintVocID As Integer

		If mCurVMeds Is Nothing Then Return True

		'39221 Work-around: Can happen with Playback or Recording or MessageBox.
		Call StopPlayback()

		Call ClearWavFile()

		vstrEnterToVMeds = String.Empty

		'Compress audio file
		If BlnOfChk(Me.chkRecordForPublisher) Then
			vblnCompressAudFiles = False
		Else
			Select Case gWinOpt.mintMediRecordingFormat
				Case 1, 2 : vblnCompressAudFiles = True
				Case Else : vblnCompressAudFiles = False
			End Select
		End If

		vblnUserMadeEntriesHere = False

		For vintIMT = 0 To 4

			vintMT = CType(vintIMT, genuMT)
			vMedRef = mMedRef(vintMT)

			vstrOldPathFileForDisplay = vMedRef.OldPathFileForDisplay
			vstrDisplayPathFile = vMedRef.DisplayPathFile

			vstrEnterToVMeds = String.Empty

			'Save rtfInput text.
			If vintMT = genuMT.Txt And Not Trim(Me.rtfInput.Text) = String.Empty Then

				' And binds tighter than Or: the text is saved for the new option, or for the old
				' option only when the old file is to be replaced.
				If BlnOfOpt(vMedRef.optNew) Or BlnOfOpt(vMedRef.optOld) And vMedRef.ReplaceOldFile Then

					Dim vblnRichText As Boolean
					' A .txt target gets a plain-text save to a .txt temp file; any other target
					' gets RichText to a .rtf temp file.
					If BlnOfOpt(vMedRef.optNew) Then
						vblnRichText = FileHasSuffix(vMedRef.txtNewKey.Text, ".txt")
					Else
						vblnRichText = FileHasSuffix(vstrOldPathFileForDisplay, ".txt")
					End If

					Dim vstrPath As String

					vstrPath = PathAndFile(gUser.TempPath, String.Empty & "_VMedsTxtTemp" & IIfStr(vblnRichText, ".txt", ".rtf"))
					' The fixed temp name is reused, so any leftover file is removed first.
					Call SecureKill(vstrPath)

					If vblnRichText Then
						rtfInput.SaveFile(vstrPath, RichTextBoxStreamType.PlainText)
					Else
						rtfInput.SaveFile(vstrPath, RichTextBoxStreamType.RichText)
					End If
					vstrDisplayPathFile = vstrPath

				End If

			End If

			' Phonetics take their value from PhoMerge instead of a file path.
			Select Case vintMT
				Case genuMT.Pho
					vblnOK = FinishVMedsTreatType(vintMT, vMedRef, PhoMerge(), vstrOldPathFileForDisplay, vblnCompressAudFiles, vstrEnterToVMeds)
				Case Else
					vblnOK = FinishVMedsTreatType(vintMT, vMedRef, vstrDisplayPathFile, vstrOldPathFileForDisplay, vblnCompressAudFiles, vstrEnterToVMeds)
			End Select

			vVMedType = mCurVMeds.mType(vintIMT)
			If vVMedType.HasElem Then
				' An auto-text element is removed before the result is applied, so auto text never
				' stays stored as if entered.
				If vVMedType.mElem(0).mblnIsAutoText Then
					vVMedType.Clear()
				End If
			End If

			' Empty result clears stored media, a result for an empty type adds it, and a
			' different result overwrites it and marks it as not auto text; vblnOK False leaves
			' the type unchanged.
			If vblnOK Then
				If vstrEnterToVMeds = String.Empty Then
					'The user deletes the Source Path, and pressed OK.
					If Not vVMedType.IsEmpty Then
						'Just now we delete the last media of this type.
						vVMedType.Clear()
						vblnUserMadeEntriesHere = True
					End If
				ElseIf vVMedType.IsEmpty Then
					vVMedType.AddElem(vstrEnterToVMeds, False)
					vblnUserMadeEntriesHere = True
				Else
					If Not vVMedType.mElem(0).mstrText = vstrEnterToVMeds Then
						vVMedType.mElem(0).mstrText = vstrEnterToVMeds
						vVMedType.mElem(0).mblnIsAutoText = False
						vblnUserMadeEntriesHere = True
					End If
				End If
			End If
		Next vintIMT

		' mCurVMeds was taken from the viewer's entry, so serialising that entry captures the
		' edits.
		If vblnUserMadeEntriesHere Then
			'One of the MediaSources was changed.
			vintVocID = mSelection.mItem(mintISelItem).mintVocID
			vdtrVoc = mVF.mdtabVoc.Rows.Find(vintVocID)
			If Not vdtrVoc Is Nothing Then mVF.VEntry(mintCurLang, vdtrVoc) = mEntryViewer.VP(mintCurLang).VEntry.ToStringV(False)
		End If

		'Signature must be saved before Split.
		vSign = mCurVMeds.Signature

		'Since an Alternative Sound Expression Type could switch on or off, some ensure consistency.
		Call mEntryViewer.CallSplit(mVF, CInt(mSelection.mItem(mintISelItem).mintVocID), True, False, True, True, True)
		Call mEntryViewer.CalcLayout(mVF)
		' The split replaces the VMeds objects, so the current one is found again by the signature
		' saved before the split.
		mCurVMeds = mEntryViewer.VP(mintCurLang).VEntry.VMedsOfSignature(CType(vSign, clsVMedsSignature))
		Call RefreshPicView()

		Return True
	End Function

	''' <summary>
	''' Turns one editor's option into the value for the VMeds, returned in rstrEnterToVMeds, and
	''' does the file or collection work. The Boolean tells FinishVMeds whether to apply that value.
	''' </summary>
	Private Function FinishVMedsTreatType(ByVal veintIMT As modMain.genuMT, ByVal vMedRef As clsMediaRef, _
	ByVal vstrDisplayPathFile As String, ByVal vstrOldPathFileForDisplay As String, ByVal vblnCompressAudFiles As Boolean, _
	ByRef rstrEnterToVMeds As String) As Boolean

		Dim vblnSaveVMC As Boolean
		Dim vblnCompress As Boolean
		Dim vstrPathFileForOverwrite As String
		Dim vblnOK As Boolean
		Dim vSource As clsMediaTypeSource
		Dim vstrKey As String
		Dim vMediaColl As clsMediaColl
		Dim vstrNewKey As String
		Dim vSS As clsMediaTypeSource
		Dim vMC As clsMediaColl
		Dim vstrMediaCollName As String
		Dim vstrKeyOfMedia As String
		Dim vstrNewPathFile As String
		Dim vSourceCollToBeSaved As clsMediaTypeSource

		' Only audio is ever compressed.
		vblnCompress = veintIMT = genuMT.Aud And vblnCompressAudFiles

		vstrPathFileForOverwrite = vstrDisplayPathFile
		vblnOK = True

		If BlnOfOpt(vMedRef.optNone) Then
			'return String.Empty Enter
			rstrEnterToVMeds = String.Empty
			' Removing is reported as a change only when an old value existed; a writable
			' collection also loses the key, and the cache entry is dropped in every collection
			' case.
			vblnOK = vMedRef.HasOld
			If vMedRef.OldSourceIsMediaColl Then
				vMC = gMediaCollManager.MediaColl(vMedRef.OldSource.mstrSource)
				If vMC Is Nothing Then
					'Nothing to do, since file does not exist for deleted key.
				ElseIf vMC.AuthorType = clsVF.menuAuthorType.Publisher Then
					MsgBoxWithProgramTitle(Tx(Ty("Die Media-Sammlung ~1 kann nicht verändert werden!§09545§"), NoSuffix(FileOf(vMC.IndexPathFile), gstrSUFFIX_MI(genuVersion.V5), False)), MsgBoxStyle.OkOnly)
				Else
					Call vMC.DelKeys(veintIMT, vMedRef.OldKey)
					Call vMC.MayAutoSave(Me)
				End If
				Call gMediaCollManager.RemoveFromCache(vMedRef.OldSource.mstrSource, veintIMT, vMedRef.OldKey)
			End If
		ElseIf vstrDisplayPathFile = String.Empty Then
			rstrEnterToVMeds = String.Empty
			vblnOK = False
		ElseIf BlnOfOpt(vMedRef.optOld) Then
			' Keeping the old media is normally no change: False unless the old file is replaced
			' by a different one, compared case-insensitively.
			rstrEnterToVMeds = vMedRef.OldKey
			vblnOK = False
			'Nothing to do since still the old DeleteMe shall exist in anonymous place.
			If Not vMedRef.ReplaceOldFile Or vstrOldPathFileForDisplay.ToUpper = vstrDisplayPathFile.ToUpper Then Return False

			vSource = vMedRef.OldSource
			vstrPathFileForOverwrite = vMedRef.OldPathFileForOverwrite
			If vMedRef.OldSourceIsMediaColl Then
				vstrKey = vMedRef.OldKey
				vMediaColl = gMediaCollManager.MediaColl(vSource.mstrSource)
				If vMediaColl Is Nothing Then vMediaColl = New clsMediaColl(gAccess.NewVFAuthorType, genuVersion.V5, NoSuffix(vSource.mstrSource, gstrSUFFIX_MI(genuVersion.V5), False), False)
				If vMediaColl.AuthorType = clsVF.menuAuthorType.Publisher Then
					MsgBoxWithProgramTitle(Tx(Ty("Die Media-Sammlung ~1 kann nicht verändert werden!§09546§"), NoSuffix(FileOf(vMediaColl.IndexPathFile), gstrSUFFIX_MI(genuVersion.V5), False)), MsgBoxStyle.OkOnly)
				Else
					If vblnCompress Then
						vstrDisplayPathFile = CompressFile(vstrDisplayPathFile, "")
					End If
					Call vMediaColl.ReplaceMed(vstrDisplayPathFile, veintIMT, vstrKey, True, False, False)
					Call vMediaColl.MayAutoSave(Me)
					Call gMediaCollManager.RemoveFromCache(vSource.mstrSource, veintIMT, vstrKey)
				End If
			Else
				If veintIMT = genuMT.Pho Then
					vblnOK = True
				ElseIf Not vstrPathFileForOverwrite = String.Empty Then
					' The target is deleted before copying; when CorrectAudioSuffix changes the
					' file name, the stored key is corrected the same way and marked as a change.
					If FileExists(vstrPathFileForOverwrite) Then Call KillFile(vstrPathFileForOverwrite)
					vstrNewPathFile = vstrPathFileForOverwrite
					If veintIMT = genuMT.Aud Then
						vstrNewPathFile = CorrectAudioSuffix(vstrNewPathFile, vblnCompress)
						If Not vstrPathFileForOverwrite.ToUpper = vstrNewPathFile.ToUpper Then
							rstrEnterToVMeds = CorrectAudioSuffix(rstrEnterToVMeds, vblnCompress)
							vblnOK = True
						End If
					End If
					Call CopyOrCompressFile(vstrDisplayPathFile, vstrNewPathFile, vblnCompress)
				End If
			End If
		ElseIf BlnOfOpt(vMedRef.optNew) And veintIMT = genuMT.Pho And vMedRef.cboNewSource.SelectedIndex = 0 Then
			rstrEnterToVMeds = PhoAddPrefix(vstrDisplayPathFile)
			vblnOK = True
		ElseIf BlnOfOpt(vMedRef.optNew) Then
			vSS = vMedRef.NewSourceSelected
			' No source or an empty key returns an empty value with vblnOK still True, so the
			' caller clears that media type.
			If vSS Is Nothing Or vMedRef.txtNewKey.Text = String.Empty Then
				rstrEnterToVMeds = String.Empty
			ElseIf vSS.meintSourceType = clsMediaTypeSource.menuType.MediaColl Then
				vstrKeyOfMedia = vMedRef.txtNewKey.Text
				vMC = gMediaCollManager.MediaColl(vSS.mstrSource)
				If vMC Is Nothing Then
					' A collection the manager does not know is created and, unless it is a
					' publisher collection, saved after the media is added.
					vMC = New clsMediaColl(gAccess.NewVFAuthorType, genuVersion.V5, NoSuffix(vSS.mstrSource, gstrSUFFIX_MI(genuVersion.V5), False), False)
					vblnSaveVMC = True
				End If
				If vblnCompress Then vstrDisplayPathFile = CompressFile(vstrDisplayPathFile, "")
				If vMC.AuthorType = clsVF.menuAuthorType.Publisher Then
					MsgBoxWithProgramTitle(Tx(Ty("Die Media-Sammlung ~1 kann nicht verändert werden!§09547§"), NoSuffix(FileOf(vMC.IndexPathFile), gstrSUFFIX_MI(genuVersion.V5), False)), MsgBoxStyle.OkOnly)
					vblnSaveVMC = False
				Else
					Call vMC.AddMed(vstrDisplayPathFile, veintIMT, vstrKeyOfMedia, True, False, False)
					Call vMC.MayAutoSave(Me)
					Call gMediaCollManager.RemoveFromCache(vSS.mstrSource, veintIMT, vstrKeyOfMedia)
				End If
				If vblnSaveVMC Then Call vMC.Save(False)
				' A key equal to the editor's suggested key is stored as an empty string.
				rstrEnterToVMeds = IIfStr(vstrKeyOfMedia = vMedRef.SuggestedKeyText, String.Empty, vstrKeyOfMedia)
			ElseIf veintIMT = genuMT.Pho Then
				UnexpectedCase("")
				rstrEnterToVMeds = PhoAddPrefix(vstrDisplayPathFile)
				vblnOK = True
			Else
				vstrMediaCollName = vSS.mstrSource
				vstrNewKey = vMedRef.txtNewKey.Text
				If veintIMT = genuMT.Aud Then
					vstrNewKey = CorrectAudioSuffix(vstrNewKey, vblnCompress)
				ElseIf SuffixOfFile(vstrNewKey, False) = String.Empty Then
					If Not SuffixOfFile(vstrDisplayPathFile, False) = String.Empty And Not UCase(SuffixOfFile(vstrDisplayPathFile, True)) = UCase(".tmp") Then
						vstrNewKey = vstrNewKey & SuffixOfFile(vstrDisplayPathFile, True)
					Else
						Select Case veintIMT
							Case genuMT.Aud : vstrNewKey = vstrNewKey & ".wav"
							Case genuMT.Pic : vstrNewKey = vstrNewKey & ".bmp"
							Case genuMT.Vid : vstrNewKey = vstrNewKey & ".avi"
							Case genuMT.Txt : vstrNewKey = vstrNewKey & ".rtf"
							Case genuMT.Pho : vstrNewKey = vstrNewKey & ".pho"
						End Select
					End If
				End If
				' The name from NextMedFileName is used for the directory, the copy and the stored
				' key alike.
				vstrNewKey = NextMedFileName(vstrMediaCollName, vstrNewKey)
				Call CreateDirTree(PathAndFile(vstrMediaCollName, vstrNewKey), True)
				Call CopyOrCompressFile(vstrDisplayPathFile, PathAndFile(vstrMediaCollName, vstrNewKey), vblnCompress)
				rstrEnterToVMeds = vstrNewKey
			End If
		ElseIf BlnOfOpt(vMedRef.optRef) And Not veintIMT = genuMT.Pho Then
			' Only what SourceOfPathFile leaves in rstrEnterToVMeds is used; the source it returns
			' is discarded.
			vSourceCollToBeSaved = Nothing
			rstrEnterToVMeds = String.Empty
			vSourceCollToBeSaved = vMedRef.SourceOfPathFile(vMedRef.ExternalPathFile, rstrEnterToVMeds)
			vSourceCollToBeSaved = Nothing
		Else
			' Any other option state, including a reference for phonetics, leaves the media
			' unchanged.
			vblnOK = False
		End If

		Return vblnOK

	End Function

End Class
