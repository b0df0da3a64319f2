' Holds one parsed dictionary entry as 1-based lists of headword and sense records, filled from
' SGML text by GetFromSGML or from LFG text by GetFromLFG. Each sense keeps a translation, an
' optional phrase, the separator printed before it, and the entry, group and part-of-speech
' indexes it came from, plus add strings derived from style markers. ShowInLstChoice lists the
' records as check rows, and EnterToVoc reads that same row order back to store the checked ones.
' Text in between carries one-letter style markers such as {k} and the pop marker {-}, which
' VocSty, TagSty and the shared ToRTF each map to their own format.
Option Strict Off
Option Explicit On

Friend Class clsDictEntrySGML
	'
	'mSense     ist die Sinnübersetzung    (eine Übersetzung hat immer nur einen Satz und somit 1 Sense-Eintrag);
	'           mSense kann durch ";" oder "," unterteilt sein;
	'           jeder Teil ist zudem mit anderen sense.«.grp in einer Sinngruppe zusammengefaßt


	Private mSense() As clsDictEntrySGMLSense
	''' <summary>
	''' Senses withdrawn by NewSenseUndo stay in the array but fall outside this count.
	''' </summary>
	Private mintNSense As Integer 'Anzahl von einzelnen Sensen = mSense( mi)-Einträge (Einträge von verschiedenen Wörtern werden zusammengezählt)
	''' <summary>
	''' Highest index that holds an allocated object; ReDimSense only ever raises it.
	''' </summary>
	Private mintMSense As Integer 'Dimension von mSense(j)

	''' <summary>
	''' Headword records at indexes 1 to mintNLemma, allocated and reused in the same way as mSense.
	''' </summary>
	Private mLemma() As clsDictEntrySGMLLemma
	Private mintNLemma As Integer 'Anzahl mLemma-Einträge
	Private mintMLemma As Integer 'Dimension von mLemma(j)

	''' <summary>
	''' Part-of-speech labels found at the start of sense blocks, 1-based; a sense's mintISensePos
	''' points here, and 0 there means the sense has no label.
	''' </summary>
	Private mstrSensePos() As String
	''' <summary>
	''' Capacity of mstrSensePos, raised to five past the needed count whenever it overflows.
	''' </summary>
	Private mintMSensePos As Integer
	''' <summary>
	''' Number of labels stored by the current GetFromSGML call; that call resets it, Clear does
	''' not.
	''' </summary>
	Private mintNSensePos As Integer
	''' <summary>
	''' Raised by GetFromSGML per sense.a.grp block and copied into each sense as mintIEntry; while
	''' it stays below 1, EnterToVoc makes a single pass over all senses.
	''' </summary>
	Private mintNEntry As Integer 'Anzahl von verschiedenen Wörtern


	''' <summary>
	''' One translation piece. A sense with an empty mstrPhrase is a plain translation of the
	''' headword, one with a phrase is a phrase/translation pair, and every output method treats the
	''' two kinds separately.
	''' </summary>
	Private Class clsDictEntrySGMLSense
		Friend mstrPreText As String 'max. vor Übersetzung noch ", " oder "; "
		Friend mstrPhrase As String '<phrase.grp><phrase>-Text  (nur zum Auswählen der Bedeutung)
		Friend mstrPhraseAdd As String
		Friend mstrTrans As String '<trans>-Text, max. 1 Trans-Bit in 1 Sense
		Friend mstrTransAdd As String
		Friend mintISensePos As Integer 'Index in mstrSensePos()
		Friend mintIEntry As Integer '1=erstes Wort erster senegroup in SGML, 2=zweites, usw.
		Friend mintIGroup As Integer '1=erstgenannte Bedeutung, 2=zweitgenannte

		''' <summary>
		''' Resets every field, because NewSense hands out reused objects that may still hold data
		''' of an earlier entry.
		''' </summary>
		Friend Sub Clear()
			mstrPreText = ""
			mstrPhrase = ""
			mstrPhraseAdd = ""
			mstrTrans = ""
			mstrTransAdd = ""
			mintISensePos = 0
			mintIEntry = 0
			mintIGroup = 0
		End Sub

	End Class

	''' <summary>
	''' One headword form with its add text and the part of speech read from the lemma group.
	''' </summary>
	Private Class clsDictEntrySGMLLemma
		Friend mstrLemma As String
		Friend mstrLemmaAdd As String
		Friend mstrPOS As String 'max. 1 POS für ein Lemma

		Friend Sub Clear()
			mstrLemma = ""
			mstrLemmaAdd = ""
			mstrPOS = ""
		End Sub

	End Class


	''' <summary>
	''' Only the two list counts drop to zero; allocated objects, the sense-POS list and the entry
	''' count stay, and later NewLemma and NewSense calls overwrite the slots in order.
	''' </summary>
	Friend Sub Clear()
		mintNLemma = 0
		mintNSense = 0
	End Sub

	''' <summary>
	''' Releases both record arrays; counts and capacities keep their values.
	''' </summary>
	Friend Sub Dispose()
		mSense = Nothing
		mLemma = Nothing
	End Sub

	''' <summary>
	''' Grows mSense up to index vintNewDim and gives each new slot a fresh object while keeping the
	''' existing ones; a size not above the capacity does nothing.
	''' </summary>
	Private Sub ReDimSense(ByVal vintNewDim As Integer)
		Dim i As Integer

		If vintNewDim > mintMSense Then
			ReDim Preserve mSense(vintNewDim)
			For i = mintMSense + 1 To vintNewDim
				mSense(i) = New clsDictEntrySGMLSense
			Next i
			mintMSense = vintNewDim
		End If
	End Sub

	''' <summary>
	''' Same growth scheme as ReDimSense, applied to mLemma.
	''' </summary>
	Private Sub ReDimLemma(ByVal vintNewDim As Integer)
		Dim i As Integer

		If vintNewDim > mintMLemma Then
			ReDim Preserve mLemma(vintNewDim)
			For i = mintMLemma + 1 To vintNewDim
				mLemma(i) = New clsDictEntrySGMLLemma
			Next i
			mintMLemma = vintNewDim
		End If
	End Sub

	''' <summary>
	''' Appends a sense and returns it cleared. Growth goes ten past the needed index: with capacity
	''' 0 the first call creates slots 1 to 11, so the next ten calls need no resize.
	''' </summary>
	Private Function NewSense() As clsDictEntrySGMLSense
		mintNSense = mintNSense + 1
		If mintNSense > mintMSense Then ReDimSense(mintNSense + 10)
		mSense(mintNSense).Clear()
		NewSense = mSense(mintNSense)
	End Function

	''' <summary>
	''' Appends a headword in the same way NewSense appends a sense.
	''' </summary>
	Private Function NewLemma() As clsDictEntrySGMLLemma
		mintNLemma = mintNLemma + 1
		If mintNLemma > mintMLemma Then ReDimLemma(mintNLemma + 10)
		mLemma(mintNLemma).Clear()
		NewLemma = mLemma(mintNLemma)
	End Function

	''' <summary>
	''' Drops the sense added last by lowering the count. Its object stays in place and is cleared
	''' when NewSense reuses it, so this is only meaningful right after NewSense.
	''' </summary>
	Private Sub NewSenseUndo()
		mintNSense = mintNSense - 1
	End Sub

	''' <summary>
	''' Writes the checked rows to the vocabulary once per entry number. With mintNEntry below 1,
	''' one pass with entry 0 covers all senses. Otherwise pass i takes, when a list is given, only
	''' senses whose mintIEntry is i, while every pass takes all checked headwords.
	''' </summary>
	Friend Sub EnterToVoc(ByVal lstChoice As CheckedListBox, ByVal vDictOpt As clsDictOpt, ByVal vNewEntry As clsDictNewEntry, ByVal vActDest As clsAct, ByVal vUser As clsUser)
		Dim i As Integer

		Select Case mintNEntry
			Case Is < 1
				EnterToVoc(0, lstChoice, vDictOpt, vNewEntry, vActDest, vUser)

			Case Else
				For i = 1 To mintNEntry
					EnterToVoc(i, lstChoice, vDictOpt, vNewEntry, vActDest, vUser)
				Next i

		End Select
	End Sub

	''' <summary>
	''' Builds one vocabulary record in vNewEntry and stores it. Part 1 gets the headword line plus
	''' one line per phrase sense; part 2 gets the plain translations, each after its separator,
	''' followed by the phrase translations. Rows are read with the layout of ShowInLstChoice:
	''' headword i at row i-1, the separator row at mintNLemma, sense i at row mintNLemma+i. Without
	''' a list, every sense and headword is used.
	''' </summary>
	Private Sub EnterToVoc(ByVal vintIEntry As Integer, ByVal lstChoice As CheckedListBox, ByVal vDictOpt As clsDictOpt, ByVal vNewEntry As clsDictNewEntry, ByVal vActDest As clsAct, ByVal vUser As clsUser)
		Dim intI As Integer
		Dim intOldISensePos As Integer
		Dim strWrdAdd As String
		Dim strWrd As String
		Dim strLemmaAdd As String
		Dim strLemma As String
		Dim strSensePos As String
		Dim objSense As clsDictEntrySGMLSense
		Dim objSenseH As clsDictEntrySGMLSense
		Dim strText As String

		' Any exception ends the pass and is shown with ErrorMsg; entries already stored remain.
		Try

			' Both parts start empty, since the same vNewEntry is refilled for every record
			' stored.
			vNewEntry.PartClear(1)
			vNewEntry.PartClear(2)
			strWrd = ""
			strLemma = ""
			intOldISensePos = 0
			strSensePos = ""

			For intI = 1 To mintNSense
				objSense = mSense(intI)
				If lstChoice IsNot Nothing Then
					' Skips senses whose row does not exist; with 2 headwords, sense 3 needs row
					' index 5 and so at least 6 rows.
					If lstChoice.Items.Count < intI + 1 + mintNLemma Then Continue For
					If lstChoice.GetItemChecked(intI + mintNLemma) = False Then Continue For
					If mintNEntry <> 0 Then
						If vintIEntry <> objSense.mintIEntry Then Continue For
					End If
				End If
				' In single-phrase mode phrase senses are left out here and stored one by one
				' after the main record.
				If vDictOpt.mblnPhraseSingle = True And objSense.mstrPhrase <> vbNullString Then Continue For

				If objSense.mstrPhrase = vbNullString Then
					strText = objSense.mstrPreText
					' The separator gets a trailing space and [sep] markup, and it is dropped
					' while part 2 is still empty, so the first translation never starts with a
					' comma or semicolon.
					If strText <> vbNullString Then
						If StrEndsWith(strText, " ", True) = False Then strText = strText & " "
						strText = "[sep]" & strText & "[/sep]"
						If vNewEntry.mstrPart(2) = vbNullString Then strText = ""
					End If
					vNewEntry.PartAddLin(2, strText & VocSty(objSense.mstrTrans), objSense.mstrTransAdd)
				Else
					' A phrase sense goes on a line of its own in part 1, and its translation is
					' collected as a matching line in strLemma for part 2, so phrase lines and
					' translation lines keep the same order.
					strText = "[sep][par][/sep]"
					vNewEntry.PartAddLin(1, strText & VocSty(objSense.mstrPhrase), objSense.mstrPhraseAdd)
					strLemma = strLemma & vbCrLf & "  [lin]" & strText & VocSty(objSense.mstrTrans)
					If objSense.mstrTransAdd <> vbNullString Then strLemma = strLemma & "[add]" & objSense.mstrTransAdd & "[/add]"
					strLemma = strLemma & "[/lin]"
				End If

				' A label is added only when the index rises, so consecutive senses sharing one
				' label print it once; indexes 1, 1, 2 give the first and second labels joined by
				' ', '.
				If objSense.mintISensePos > intOldISensePos Then
					If strSensePos <> "" Then strSensePos = strSensePos & ", "
					strSensePos = strSensePos & Trim(mstrSensePos(objSense.mintISensePos))
					intOldISensePos = objSense.mintISensePos
				End If

			Next intI

			' Closes the plain-translation line before the phrase translation lines are appended.
			vNewEntry.PartFinishWrd(2)
			vNewEntry.PartAddPhr(2, strLemma)


			For intI = 1 To mintNLemma
				If lstChoice IsNot Nothing Then
					' Headword i is row i-1; rows missing from the list are skipped.
					If lstChoice.Items.Count < intI Then Continue For
					If lstChoice.GetItemChecked(intI - 1) = False Then Continue For
				End If

				strWrdAdd = ""
				' The first checked headword opens the line in styled form. If any sense had a
				' part of speech, the labels follow in the k style and add text is built from the
				' unstyled headword. Further headwords are appended raw after '; '.
				If strWrd = vbNullString Then
					strWrd = vbCrLf & "  [lin]" & VocSty(mLemma(intI).mstrLemma)
					If strSensePos <> "" Then
						strLemmaAdd = RemoveTags(mLemma(intI).mstrLemma, "{", "}")
						strWrdAdd = gstrSfAdd(1) & strLemmaAdd & gstrSfAddE(1) & gstrSfAdd(4) & strLemmaAdd & gstrSfAddE(4)
						strWrd = strWrd & clsSty.Tag("k") & " " & strSensePos
					End If
				Else
					strWrd = strWrd & vbCrLf & "  [lin][sep]; [/sep]" & mLemma(intI).mstrLemma
				End If
				' The [add] markup is written only when there is add text.
				If strWrdAdd <> "" Or mLemma(intI).mstrLemmaAdd <> "" Then strWrd = strWrd & "[add]" & strWrdAdd & mLemma(intI).mstrLemmaAdd & "[/add]"
				strWrd = strWrd & "[/lin]"
			Next intI
			vNewEntry.PartFinishPhr(1)
			vNewEntry.PartAddWrd(1, strWrd)
			' Stores the main record; vNewEntry is then refilled for the single-phrase records.
			vNewEntry.EnterToVoc(vActDest, vDictOpt, vUser, "", "")
			' Each checked phrase sense of this pass becomes a record of its own, with the phrase
			' in part 1 and its translation in part 2, after the same row and entry filters as
			' above.
			If vDictOpt.mblnPhraseSingle = True Then
				vNewEntry.PartClear(1)
				vNewEntry.PartClear(2)
				strWrd = ""
				strLemma = ""
				intOldISensePos = 0
				strSensePos = ""

				For intI = 1 To mintNSense
					objSenseH = mSense(intI)
					If lstChoice IsNot Nothing Then
						If lstChoice.Items.Count < intI + 1 + mintNLemma Then Continue For
						If lstChoice.GetItemChecked(intI + mintNLemma) = False Then Continue For
						If mintNEntry <> 0 Then
							If vintIEntry <> objSenseH.mintIEntry Then Continue For
						End If
					End If
					If objSenseH.mstrPhrase = vbNullString Then Continue For
					vNewEntry.PartAddLin(1, VocSty(objSenseH.mstrPhrase), objSenseH.mstrPhraseAdd)
					vNewEntry.PartFinishWrd(1)
					vNewEntry.PartAddLin(2, VocSty(objSenseH.mstrTrans), objSenseH.mstrTransAdd)
					vNewEntry.PartFinishWrd(2)
					vNewEntry.EnterToVoc(vActDest, vDictOpt, vUser, "", "")
				Next intI

			End If

		Catch ex As Exception
			ErrorMsg(genuErrorLevel.High, ex)
		End Try
	End Sub

	''' <summary>
	''' Joins the translations of all plain senses, ignoring check states and phrase senses. Each
	''' sense's separator goes in front of it unless the result is still empty, and TagSty reduces
	''' the styles to {k}...{/k}. An exception stops the join, but the text gathered so far is still
	''' post-processed and returned.
	''' </summary>
	Friend Function WrdTranslationToText(ByVal vblnRemoveGermanGenus As Boolean, ByVal vblnForWiki As Boolean) As String
		Dim strT As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim i As Integer
		Dim strText As String
		Dim objSense As clsDictEntrySGMLSense

		Try
			For i = 1 To mintNSense
				objSense = mSense(i)
				If objSense.mstrPhrase = vbNullString Then
					If strT.Length > 0 Then
						If objSense.mstrPreText <> vbNullString Then
							If StrEndsWith(objSense.mstrPreText, " ", True) = True Then
								strT.Append(objSense.mstrPreText)
							Else
								strT.Append(objSense.mstrPreText & " ")
							End If
						End If
					End If
					strT.Append(TagSty(objSense.mstrTrans))
				End If
			Next i


		Catch ex As Exception

		End Try

		strText = strT.ToString
		' Removes gender labels written as a space plus {k}m{/k}, {k}f{/k} or {k}n{/k}, so 'Haus
		' {k}n{/k}' becomes 'Haus'; a label not preceded by a space stays.
		If vblnRemoveGermanGenus = True Then
			strText = SReplace(strText, " {k}m{/k}", "", False)
			strText = SReplace(strText, " {k}f{/k}", "", False)
			strText = SReplace(strText, " {k}n{/k}", "", False)
		End If
		' Wiki output drops the f style and writes k spans as plain braces, so '{k}adj{/k}'
		' becomes '{adj}'.
		If vblnForWiki = True Then
			strText = SReplace(strText, "{f}", "", False)
			strText = SReplace(strText, "{/f}", "", False)
			strText = SReplace(strText, "{k}", "{", False)
			strText = SReplace(strText, "{/k}", "}", False)
		End If
		WrdTranslationToText = strText
	End Function

	''' <summary>
	''' Rewrites a marker string so that only the k style survives, as an open/close pair, and all
	''' other style markers are dropped. A stack of letters starting with 'n' tracks the active
	''' style, and a tag is written only when a push or pop changes the style. Example: 'Haus
	''' {k}n{-}' pushes k (stack 'nk', writes {k}) and pops back to 'n' (writes {/k}), giving 'Haus
	''' {k}n{/k}'.
	''' </summary>
	Private Function TagSty(ByVal vstrText As String) As String
		Dim Found As Integer
		Dim intI As Integer
		Dim strRText As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim strWrk As String
		Dim strAkStack As String
		Dim strAk As String

		intI = 0
		strAkStack = "n"
		Do
			' Text between markers is copied unchanged. Each marker is taken to be three
			' characters ('{', one letter, '}'), so scanning resumes at Found+3.
			Found = InStr(intI + 1, vstrText, "{")
			If Found = 0 Then Found = Len(vstrText) + 1
			If Found - intI > 1 Then strRText.Append(Mid(vstrText, intI + 1, Found - intI - 1))

			'Tag evaluation
			If Found <= Len(vstrText) - 2 Then
				strAk = Mid(vstrText, Found + 1, 1)
				If strAk = "-" Then 'Pop
					' On a pop the closing tag is written only when the top differs from the entry
					' below it, that is when leaving k really ends the k style.
					If strAkStack.Length < 2 OrElse strAkStack(strAkStack.Length - 1) <> strAkStack(strAkStack.Length - 2) Then ' Change from any style to the current laststyle
						strWrk = Right(strAkStack, 1)
						Select Case strWrk
							Case "n", "", "a", "u", "g", "f", "p" 'nothing
							Case "k" : strRText.Append("{/k}")
						End Select
					End If
					If Len(strAkStack) > 0 Then strAkStack = Left(strAkStack, Len(strAkStack) - 1)
				Else
					strAkStack = strAkStack & strAk
					If strAkStack.Length < 2 OrElse strAkStack(strAkStack.Length - 1) <> strAkStack(strAkStack.Length - 2) Then ' Change from any style to the current laststyle
						Select Case strAk
							Case "n", "", "a", "u", "g", "f", "p" 'do Nothing
							Case "k" : strRText.Append("{k}")
						End Select
					End If
				End If
			End If

			intI = Found + 2
		Loop While intI < Len(vstrText)
		strWrk = strRText.ToString
		' Moves a space that follows an opening tag in front of it, so the style starts on the
		' word itself.
		strWrk = SReplace(strWrk, "{k} ", " {k}", False)
		strWrk = SReplace(strWrk, "{f} ", " {f}", False)
		TagSty = strWrk
	End Function

	''' <summary>
	''' Adds one checked row per headword, an unchecked separator row, and one row per sense;
	''' EnterToVoc depends on this exact order. Whether a sense row starts checked follows the
	''' options, which are counted separately for plain senses (index 0) and phrase senses (index
	''' 1).
	''' </summary>
	Friend Sub ShowInLstChoice(ByVal lstChoice As CheckedListBox, ByVal vDictOpt As clsDictOpt)
		'Fill records of lstChoice with available senses

		Dim intI As Integer
		Dim intIFirstSense As Integer
		Dim blnChecked As Boolean
		' Last group number seen per kind; the start value -1 makes the first sense open a new
		' group.
		Dim intFirstGroup(1) As Integer
		Dim intRecGroupCount(1) As Integer
		' Senses checked so far per kind, compared with mintMaxTotal.
		Dim intIRecTotal(1) As Integer
		Dim bytIPhrase As Short

		For intI = 1 To mintNLemma
			lstChoice.Items.Add(ChoiceCapt(mLemma(intI).mstrLemma))
			lstChoice.SetItemChecked(intI - 1, True)
		Next intI

		lstChoice.Items.Add(frmDict.mstrCHOICE_PHR_SEP)
		lstChoice.SetItemChecked(lstChoice.Items.Count - 1, False)

		' Sense rows start after all headword rows and the separator row.
		intIFirstSense = lstChoice.Items.Count
		intFirstGroup(0) = -1
		intFirstGroup(1) = -1
		intIRecTotal(0) = 0
		intIRecTotal(1) = 0

		For intI = 1 To mintNSense
			blnChecked = False

			If mSense(intI).mstrPhrase <> vbNullString Then
				bytIPhrase = 1
				' Phrase rows are indented and show 'phrase = translation'.
				lstChoice.Items.Add("     " & ChoiceCapt(mSense(intI).mstrPhrase & " = " & mSense(intI).mstrTrans))
			Else
				bytIPhrase = 0
				lstChoice.Items.Add(ChoiceCapt(mSense(intI).mstrTrans))
			End If

			' A rising group number restarts the per-group count; a group number not above the
			' last one continues the current group.
			If mSense(intI).mintIGroup > intFirstGroup(bytIPhrase) Then
				intFirstGroup(bytIPhrase) = mSense(intI).mintIGroup
				intRecGroupCount(bytIPhrase) = 0
			End If
			intRecGroupCount(bytIPhrase) = intRecGroupCount(bytIPhrase) + 1

			' A row is checked when its kind is enabled, the group is group 1 or the
			' first-group-only option is off, the per-group limit is 0 (no limit) or not yet
			' exceeded, and the total limit is not yet reached. With a per-group limit of 2, a
			' total limit of 5 and three plain senses in group 1, the first two rows are checked
			' and the third is not.
			If vDictOpt.mblnMeanSent(bytIPhrase) AndAlso _
			   (intFirstGroup(bytIPhrase) = 1 Or vDictOpt.mblnFirstGroupOnly(bytIPhrase) = False) AndAlso _
			   (vDictOpt.mintMaxPerGroup(bytIPhrase) = 0 Or vDictOpt.mintMaxPerGroup(bytIPhrase) >= intRecGroupCount(bytIPhrase)) AndAlso _
			   intIRecTotal(bytIPhrase) < vDictOpt.mintMaxTotal(bytIPhrase) Then
				blnChecked = True
				intIRecTotal(bytIPhrase) = intIRecTotal(bytIPhrase) + 1
			End If

			lstChoice.SetItemChecked(intIFirstSense + intI - 1, blnChecked)
		Next intI
	End Sub

	''' <summary>
	''' Plain caption for a list row: style markers removed, the character noted as &amp;hellip;
	''' turned into three dots, guillemets turned into straight quotes, and line breaks removed.
	''' </summary>
	Private Function ChoiceCapt(ByVal vstrText As String) As String
		vstrText = RemoveTags(vstrText, "{", "}")
		vstrText = SReplace(vstrText, ChrW(&H85), "...", False) '&hellip;
		vstrText = SReplace(vstrText, "«", """", False)
		vstrText = SReplace(vstrText, "»", """", False)
		vstrText = SReplace(vstrText, vbCrLf, "", False)
		ChoiceCapt = vstrText
	End Function

	''' <summary>
	''' Converts one-letter markers into clsSty style tags. A tag is written only before a text run,
	''' and only when the style differs from the last one written, starting from the standard style,
	''' so leading text gets no tag. Letters a, g and f map to Tag("f"), u to Tag("o"), k to
	''' Tag("k"), and n, p or an emptied stack to the standard style.
	''' </summary>
	Private Function VocSty(ByVal vstrText As String) As String
		Dim Found As Integer
		Dim intI As Integer
		Dim strRText As System.Text.StringBuilder = New System.Text.StringBuilder

		Dim strSty As String
		Dim strLastSty As String
		Dim strAk As String
		Dim strAkStack As String
		strLastSty = clsSty.TagOfStandardStyle
		strSty = strLastSty
		intI = 0
		strAkStack = "n"
		Do
			Found = InStr(intI + 1, vstrText, "{")
			If Found = 0 Then Found = Len(vstrText) + 1
			If Found - intI > 1 Then
				If strSty <> strLastSty Then
					strRText.Append(strSty)
					strLastSty = strSty
				End If
				strRText.Append(Mid(vstrText, intI + 1, Found - intI - 1))
			End If

			'Tag evaluation
			If Found <= Len(vstrText) - 2 Then
				strAk = Mid(vstrText, Found + 1, 1)
				If strAk = "-" Then
					If Len(strAkStack) > 0 Then strAkStack = Left(strAkStack, Len(strAkStack) - 1)
					strAk = Right(strAkStack, 1)
				Else
					strAkStack = strAkStack & strAk
				End If
				Select Case strAk
					Case "n", "" : strSty = clsSty.TagOfStandardStyle
					Case "a" : strSty = clsSty.Tag("f")
					Case "u" : strSty = clsSty.Tag("o")
					Case "g" : strSty = clsSty.Tag("f")
					Case "k" : strSty = clsSty.Tag("k")
					Case "f" : strSty = clsSty.Tag("f")
					Case "p" : strSty = clsSty.TagOfStandardStyle
				End Select
			End If

			intI = Found + 2
		Loop While intI < Len(vstrText)
		VocSty = strRText.ToString
	End Function

	''' <summary>
	''' Parses one SGML entry. The lemma group gives one headword, and each innermost sense block
	''' under it yields a run of senses. Lemma and sense counts are not reset here, so new records
	''' are appended after any already held, while the sense-POS list and entry count start again
	''' from 0. Nothing is added when there is no complete &lt;lemma.grp&gt;.
	''' </summary>
	Friend Sub GetFromSGML(ByVal vstrDictPathFile As String, ByVal vstrText As String, ByVal veintDictDataType As clsDicts.menuDataType)
		Dim blnIsFirstSense As Boolean
		Dim blnIsOfFormPhraseTrans As Boolean
		Dim intL1 As Integer
		Dim intL2 As Integer
		Dim intL3 As Integer
		Dim intIGroup As Integer
		Dim objLemma As clsDictEntrySGMLLemma
		Dim objSense As clsDictEntrySGMLSense
		Dim bytStartPosType As Short
		Dim bytForPosType As Short
		Dim bytForPosType0 As Short
		Dim strForPosType As String
		Dim strFName As String
		Dim strISense As String
		Dim strPreText As String
		Dim strPostText As String
		Dim intINewSensePos As Integer
		Dim strText As String
		Dim strLemmaPOS As String


		Dim strI(3) As String

		strForPosType = "" : strPostText = ""
		' The bare file name selects the per-dictionary rules in RemoveFinalStop and NoteTreat.
		strFName = FileOf(vstrDictPathFile)

		RemoveFinalStop(strFName, vstrText)

		' Keeps only the part inside <entry>...</entry> when those tags are present.
		intL1 = InStr(vstrText, "<entry>")
		If intL1 > 0 Then vstrText = Mid(vstrText, intL1 + Len("<entry>"))
		intL1 = InStr(vstrText, "</entry>")
		If intL1 > 0 Then vstrText = Left(vstrText, intL1 - 1)

		'Get Pronunciation
		strText = ""
		intL1 = InStr(vstrText, "<pron>")
		If intL1 > 0 Then
			intL2 = InStr(intL1, vstrText, "</pron>")
			If intL2 > 0 Then
				strText = Trim(Mid(vstrText, intL1 + Len("<pron>"), intL2 - intL1 - Len("<pron>")))
				If StrBeginsWith(strText, "[", True) Then strText = Mid(strText, 2)
				If StrEndsWith(strText, "]", True) Then strText = Left(strText, Len(strText) - 1)
			End If
		End If

		' Pronunciation, inflection, cross-reference groups, homograph numbers, middle-dot
		' entities and '|' marks do not take part in headword or sense text.
		vstrText = RemoveTags(vstrText, "<pron>", "</pron>")
		vstrText = RemoveTags(vstrText, "<flex>", "</flex>")
		vstrText = RemoveTags(vstrText, "<ref.grp>", "</ref.grp>")
		vstrText = RemoveTags(vstrText, "<number.hom>", "</number.hom>")
		vstrText = SReplace(vstrText, "&amp;middot;", "", False)
		vstrText = SReplace(vstrText, "&amp;middot2;", "", False)
		vstrText = SReplace(vstrText, "&middot;", "", False)
		vstrText = SReplace(vstrText, "|", "", False)

		intL1 = InStr(vstrText, "<lemma.grp>")
		If intL1 = 0 Then Exit Sub
		intL1 = intL1 + Len("<lemma.grp>")
		intL2 = InStr(intL1, vstrText, "</lemma.grp>")
		If intL2 = 0 Then Exit Sub
		strText = Mid(vstrText, intL1, intL2 - intL1)
		' Everything after the lemma group is the sense material for the loop below.
		strI(0) = Mid(vstrText, intL2 + Len("</lemma.grp>"))

		strText = RemoveTags(strText, "<paren.grp>", "</paren.grp>")
		strText = RemoveTags(strText, "<note>", "</note>")


		' Part of speech of the headword: the text between the first <pos> and </pos>, taken
		' without further processing.
		strLemmaPOS = ""
		intL1 = InStr(strText, "<pos>")
		If intL1 > 0 Then
			intL1 = intL1 + Len("<pos>")
			intL2 = InStr(intL1, strText, "</pos>")
			If intL2 > 0 Then
				strLemmaPOS = Mid(strText, intL1, intL2 - intL1)
			End If
		End If

		' Separator tags become visible punctuation inside the headword.
		strText = SReplace(strText, "`", "", False)
		strText = SReplace(strText, "|", "", False)
		strText = SReplace(strText, "·", "", False)
		strText = SReplace(strText, "<sep.komma>", ", ", False)
		strText = SReplace(strText, "<sep.semicolon>", "; ", False)
		strText = SReplace(strText, "<sep.colon>", ": ", False)

		' InsertStyle turns tags into style markers before all tags are stripped, so a
		' part-of-speech label survives as '{k}n{-}' and CreateAddFromStyle can tell it apart from
		' the headword.
		strISense = InsertStyle(strText)
		strISense = RemoveTags(strISense, "<", ">")

		objLemma = NewLemma()
		With objLemma
			.mstrLemma = clsISO.SReplace(strISense, True, veintDictDataType, True, True, False, Nothing, Nothing)
			.mstrLemmaAdd = clsISO.SReplace(CreateAddFromStyle(strISense), True, veintDictDataType, True, True, False, Nothing, Nothing)
			.mstrPOS = strLemmaPOS
		End With

		' Drops everything up to <sense.grp> and every closing </sense.grp>, leaving the sense
		' groups of all levels in strI(0).
		intL1 = InStr(strI(0), "<sense.grp>")
		If intL1 > 0 Then strI(0) = Mid(strI(0), intL1 + Len("<sense.grp>"))
		strI(0) = SReplace(strI(0), "</sense.grp>", "", False)

		' strI(0) to strI(3) hold the unread text at the levels sense.grp, sense.i.grp,
		' sense.1.grp and sense.a.grp; each pass of this loop cuts the next innermost block into
		' strI(3).
		mintNSensePos = 0
		mintNEntry = 0
		intIGroup = 0
		bytForPosType0 = 0
		bytStartPosType = 1
		Do
			' For each level from the one being resumed: if the parent holds a group of this
			' level, its content becomes the child text and the parent keeps what follows the
			' group's closing tag. If not, the whole parent moves down one level and the parent is
			' emptied, so text without any sense.i.grp passes unchanged into strI(1).
			For bytForPosType = bytStartPosType To 3
				Select Case bytForPosType
					Case 1 : strForPosType = "i"
					Case 2 : strForPosType = "1"
					Case 3 : strForPosType = "a"
				End Select
				intL1 = InStr(strI(bytForPosType - 1), "<sense." & strForPosType & ".grp")
				If intL1 > 0 Then
					' The opening tag may carry attributes, so the content starts after its '>'.
					intL1 = InStr(intL1, strI(bytForPosType - 1), ">") + 1
					intL2 = InStr(intL1, strI(bytForPosType - 1), "</sense." & strForPosType & ".grp")
					If intL2 > 0 Then
						strI(bytForPosType) = Mid(strI(bytForPosType - 1), intL1, intL2 - intL1)
						bytForPosType0 = bytForPosType
						intL2 = InStr(intL2, strI(bytForPosType - 1), ">") + 1
						strI(bytForPosType - 1) = Mid(strI(bytForPosType - 1), intL2)
					End If
				Else
					strI(bytForPosType) = strI(bytForPosType - 1)
					strI(bytForPosType - 1) = ""
				End If
			Next bytForPosType

			' bytForPosType0 keeps the deepest level that matched a group tag and is not reset per
			' pass. A pass with it at 3 advances mintNEntry before that block's senses are
			' stamped.
			If bytForPosType0 = 3 Then
				mintNEntry = mintNEntry + 1
			End If

			' Each innermost block is one meaning group, numbered from 1 in reading order.
			intIGroup = intIGroup + 1
			intINewSensePos = 0

			' A <pos> counts as the block's part of speech only when it comes before the first
			' <phrase and the first <trans. It is cut out of the block and stored, with ' reg'
			' appended when the &amp;box; gram tag follows directly.
			intL1 = InStr(strI(3), "<pos>")
			If intL1 > 0 Then
				intL2 = InStr(strI(3), "<phrase")
				If intL2 = 0 Or intL2 > intL1 Then
					intL2 = InStr(strI(3), "<trans")
					If intL2 = 0 Or intL2 > intL1 Then
						intL2 = InStr(intL1, strI(3), "</pos>")
						If intL2 > 0 Then
							mintNSensePos = mintNSensePos + 1
							' Capacity grows to five past the count; at capacity 0 the first label
							' creates slots up to 5.
							If mintNSensePos > mintMSensePos Then
								mintMSensePos = mintNSensePos + 5
								ReDim Preserve mstrSensePos(mintMSensePos)
							End If
							If StrContainsAt(strI(3), intL2, "</pos><gram> &amp;box;</gram>", True, 0) Then
								mstrSensePos(mintNSensePos) = Mid(strI(3), intL1 + Len("<pos>"), intL2 - intL1 - Len("<pos>")) & " reg"
								strI(3) = StrWithoutMid(strI(3), intL1, intL2 + Len("</pos><gram> &amp;box;</gram>") - 1)
							Else
								mstrSensePos(mintNSensePos) = Mid(strI(3), intL1 + Len("<pos>"), intL2 - intL1 - Len("<pos>"))
								strI(3) = StrWithoutMid(strI(3), intL1, intL2 + Len("</pos>") - 1)
							End If
							mstrSensePos(mintNSensePos) = RemoveTags(mstrSensePos(mintNSensePos), "<", ">")

							' Senses of this block get the label's index, or 0 when the block has
							' none.
							intINewSensePos = mintNSensePos
						End If
					End If
				End If
			End If

			' The first sense of a block gets ';' as its separator; each later one gets the
			' separator that ended the piece before it.
			strPreText = ";"
			blnIsFirstSense = False
			' The outer loop reads one piece per separator tag until the block is used up. The
			' inner Do ... Loop While False runs once, so an Exit Do inside it only skips ahead to
			' the separator hand-over for the next piece.
			Do
				Do
					intL1 = InStr(strI(3), "<sep.")
					If intL1 > 0 Then
						strText = Left(strI(3), intL1 - 1)
						intL2 = InStr(intL1, strI(3), ">")

						blnIsOfFormPhraseTrans = False
						' The piece ends at the next <sep.*> tag, whose kind sets the separator of
						' the following sense.
						Select Case Mid(strI(3), intL1, intL2 - intL1 + 1)
							Case "<sep.komma>"
								strPostText = ", "

								' A comma after an opening phrase group lies inside the phrase.
								' The piece is therefore widened to the next semicolon (or the
								' block end), its commas become literal text, and the group's
								' closing tag is moved to the end so that it appears once.
								intL3 = InStr(strI(3), "<phrase.grp")
								If intL3 > 0 And intL3 < intL1 Then
									intL1 = InStr(strI(3), "<sep.semicolon>")
									If intL1 = 0 Then
										strText = strI(3)
										intL1 = Len(strI(3)) + 1
										intL2 = intL1
									Else
										strText = Left(strI(3), intL1 - 1)
										intL2 = intL1 + Len("<sep.semicolon>") - 1
									End If

									strText = SReplace(strText, "<sep.komma>", ", ", False)
									strText = SReplace(strText, "</phrase.grp>", "", False)
									strText = strText & "</phrase.grp>"
									strPostText = "; "
								End If

							Case "<sep.colon>"
								' A colon with no translation before it sets
								' blnIsOfFormPhraseTrans: the text before the colon yields no
								' sense and reading resumes after it.
								If InStr(strText, "<trans") = 0 Then
									blnIsOfFormPhraseTrans = True
								End If

							' Semicolons and any other separator set '; ' for the next sense.
							Case Else
								strPostText = "; "
						End Select

						If intL1 > 0 Then
							strI(3) = Mid(strI(3), intL2 + 1)
						Else
							strI(3) = ""
						End If
						If blnIsOfFormPhraseTrans = True Then Exit Do
					Else
						strText = strI(3)
						strI(3) = ""
					End If

					' Blank pieces create no sense.
					If Trim(strText) = vbNullString Then Exit Do

					'Remove <paren.grp> at Sense start before <trans> start
					intL1 = InStr(strText, "<trans")
					If intL1 > 0 Then
						strText = RemoveTags(Left(strText, intL1 - 1), "<paren.grp>", "</paren.grp>") & _
						   Mid(strText, intL1)
					End If

					' For pieces with a translation, NoteTreat moves a leading note, and adjacent
					' phrase tags are merged so that one phrase group remains.
					intL1 = InStr(strText, "<trans")
					If intL1 > 0 Then
						NoteTreat(strText, strFName)
						strText = SReplace(strText, "</phrase></phrase.grp><phrase.grp><phrase>", "", False)
						strText = SReplace(strText, "</phrase><phrase.grp><phrase>", "", False)
						strText = SReplace(strText, "</phrase>, <phrase.grp><phrase>", ", ", False)
					End If

					' The sense is created first and withdrawn with NewSenseUndo if the piece
					' turns out to be unusable.
					objSense = NewSense()
					With objSense
						.mintIEntry = mintNEntry
						.mintISensePos = intINewSensePos
						.mintIGroup = intIGroup
					End With

					intL1 = InStr(strText, "<phrase.grp>")
					' Once a phrase sense has been read in this block, later pieces without a
					' phrase group are dropped.
					If intL1 = 0 Then
						If blnIsFirstSense = True Then
							NewSenseUndo()
							Exit Do
						End If
						objSense.mstrPhrase = vbNullString
						objSense.mstrPhraseAdd = vbNullString
					Else
						blnIsFirstSense = True
						' A closed phrase group containing <phrase>...</phrase> is required;
						' otherwise the piece is dropped.
						intL1 = intL1 + Len("<phrase.grp>")
						intL2 = InStr(intL1, strText, "</phrase.grp>")
						If intL2 = 0 Then
							NewSenseUndo()
							Exit Do
						End If
						strText = Mid(strText, intL1, intL2 - intL1)
						intL1 = InStr(strText, "<phrase>")
						intL2 = InStr(intL1 + 1, strText, "</phrase>")
						If intL1 = 0 Or intL2 = 0 Then
							NewSenseUndo()
							Exit Do
						End If
						intL1 = intL1 + Len("<phrase>")

						' Phrase text gets markers inserted and tags stripped; a leading space
						' after markers and empty parentheses are removed. The add text is derived
						' from the same string.
						strISense = InsertStyle(Mid(strText, intL1, intL2 - intL1))
						strISense = RemoveTags(strISense, "<", ">")
						strISense = RemoveFirstSpace(strISense)
						' Remove empty paren.grp
						strISense = SReplace(strISense, "()", "", False)
						With objSense
							.mstrPhrase = clsISO.SReplace(strISense, True, veintDictDataType, True, True, False, Nothing, Nothing)
							.mstrPhraseAdd = clsISO.SReplace(CreateAddFromStyle(strISense), True, veintDictDataType, True, True, False, Nothing, Nothing)
						End With

						' What follows </phrase> inside the group is the translation.
						strText = Mid(strText, intL2 + Len("</phrase>"))
					End If

					' Translation text is cleaned like phrase text; a plain sense uses the whole
					' piece.
					strISense = InsertStyle(strText)
					strISense = RemoveTags(strISense, "<", ">")
					strISense = RemoveFirstSpace(strISense)
					' Remove empty paren.grp
					strISense = SReplace(strISense, "()", "", False)
					With objSense
						.mstrTrans = clsISO.SReplace(strISense, True, veintDictDataType, True, True, False, Nothing, Nothing)
						.mstrTransAdd = clsISO.SReplace(CreateAddFromStyle(strISense), True, veintDictDataType, True, True, False, Nothing, Nothing)
						.mstrPreText = strPreText
					End With

					' A sense with an empty translation is withdrawn, phrase senses included.
					If objSense.mstrTrans = vbNullString Then NewSenseUndo()
				Loop While False
				' Hands the separator that closed this piece on to the next sense.
				strPreText = strPostText
			Loop While strI(3) <> vbNullString

			' The block is used up. The loop below finds the deepest level whose parent still
			' holds text, and the level loop resumes there.
			strI(3) = ""

			' If no parent holds text, the For ends with bytStartPosType at 0 and, with strI(0)
			' empty, parsing stops. When text is left only in strI(1), the search stops at 2, so
			' the next pass cuts the next sense.1.grp (or the rest) out of strI(1).
			For bytStartPosType = 3 To 1 Step -1
				If strI(bytStartPosType - 1) <> vbNullString Then Exit For 'Change branch
			Next bytStartPosType
		Loop Until bytStartPosType <= 1 And strI(0) = vbNullString

	End Sub

	''' <summary>
	''' Parses one LFG entry. In the main section, the part before [|] gives the headwords and the
	''' part after it the plain senses; each later [phr] section gives one phrase sense. Tags are
	''' first turned into split markers, style markers and {RR}...{/RR} spans, then stripped, and
	''' the text is split at the markers. This method calls Clear first, so the object then holds
	''' only this entry.
	''' </summary>
	Friend Sub GetFromLFG(ByVal vstrDictPathFile As String, ByVal vstrText As String)
		Dim intL1 As Integer
		Dim intL2 As Integer
		Dim intL3 As Integer
		Dim intL4 As Integer
		Dim strText As String
		Dim strForPosType As String
		Dim strFName As String
		Dim blnStopSearch As Boolean

		Dim objSense As clsDictEntrySGMLSense
		Dim objLemma As clsDictEntrySGMLLemma
		Dim bytPhrase As Short

		Dim strBit As String = ""
		Dim blnIsPhrase As Boolean
		Dim blnStopSearch0 As Boolean
		Dim strSearchMarker As String
		Dim strPreMarker As String = ""
		Dim strString(2) As String

		Dim strText0 As String
		Dim strText1 As String
		Dim intSense As Integer
		Dim strISense As String
		Dim strLRRText As String
		Dim strIRRText As String

		strFName = FileOf(vstrDictPathFile)

		RemoveFinalStop(strFName, vstrText)

		strLRRText = ""
		' The header before the first </FG> keeps its <RR> texts as <ST> items separated by [,]
		' when it has an <LFT>, whose own text is removed; otherwise its <RR> text is dropped.
		intL1 = InStr(vstrText, "</FG>")
		If intL1 > 0 Then
			intL1 = intL1 + Len("</FG>")
			strText0 = Left(vstrText, intL1 - 1)
			vstrText = Mid(vstrText, intL1)
			If InStr(strText0, "<LFT>") > 0 Then
				strText0 = RemoveTags(strText0, "<LFT>", "</LFT>")
				strText0 = SReplace(strText0, "</RR><RR>", "[,]", False)
				strText0 = SReplace(strText0, "<RR>", "<ST>", False)
				strText0 = SReplace(strText0, "</RR>", "</ST>", False)
			Else
				strText0 = RemoveTags(strText0, "<RR>", "</RR>")
			End If
			strLRRText = strLRRText & strText0
		End If
		strLRRText = strLRRText & vstrText
		vstrText = strLRRText
		strLRRText = ""
		'Handle <MWGs> with LFREFs within them
		Do
			intL1 = InStr(vstrText, "<MWG>")
			If intL1 = 0 Then Exit Do
			intL1 = intL1 + Len("<MWG>")
			strLRRText = strLRRText & Left(vstrText, intL1 - 1)
			vstrText = Mid(vstrText, intL1)

			intL2 = InStr(vstrText, "</MWG>")
			' For an unclosed <MWG> the loop ends, and the text after its opening tag is appended
			' afterwards unchanged.
			If intL2 = 0 Then Exit Do
			intL2 = intL2 + Len("</MWG>")
			strText0 = Left(vstrText, intL2 - 1)
			vstrText = Mid(vstrText, intL2)

			' Attach any subsequent <SG>s within this text to strText0
			intL2 = InStr(strText0, "<SG>")
			If intL2 = 0 Then
				strText1 = ""
			Else
				strText1 = Mid(strText0, intL2)
				strText0 = Left(strText0, intL2 - 1)
			End If

			' Handle LFREF within MWG
			If InStr(strText0, "<LFREF>") > 0 Then
				intL2 = InStr(strText0, "<RR>")
				If intL2 > 0 Then
					strText0 = Mid(strText0, intL2)
					strIRRText = strText0
					strIRRText = SReplace(strIRRText, "</RR><RR>", "; ", False)
					strIRRText = SReplace(strIRRText, "<RR>", "", False)
					strIRRText = SReplace(strIRRText, "</RR>", "", False)
					strIRRText = "<MWLF>" & strIRRText & "</MWLF>"
					If InStr(strText0, "</RR><RR>") > 0 Then
						strText0 = strIRRText & strText0
					Else
						strText0 = strIRRText
					End If
				End If
			End If

			strText = strText0 & strText1
			strLRRText = strLRRText & strText
		Loop

		strLRRText = strLRRText & vstrText
		vstrText = strLRRText

		' Puts parentheses around NOTE, DOM, GEO, ETYM, ABBR and CONT content, with adjacent tags
		' from this set forming one run: '<DOM>x</DOM><GEO>y</GEO>' becomes
		' '<DOM>(x</DOM><GEO>y)</GEO>'. A missing closing tag ends the whole scan.
		intL1 = 0
		blnStopSearch = False
		Do
			intL1 = InStr(intL1 + 1, vstrText, "<")
			If intL1 > 0 Then
				intL2 = InStr(intL1 + Len("<"), vstrText, ">")
				If intL2 > 0 Then
					' intL1 moves to the '>' so that the next search starts after this tag.
					strForPosType = Mid(vstrText, intL1 + 1, intL2 - intL1 - 1)
					intL1 = intL2 + Len(">") - 1
					Select Case strForPosType
						Case "NOTE", "DOM", "GEO", "ETYM", "ABBR", "CONT"
						Case Else : Continue Do
					End Select

					vstrText = Left(vstrText, intL1) & "(" & Mid(vstrText, intL1 + 1)
					intL1 = intL1 + (1 + Len("("))

					Do
						intL2 = InStr(intL1, vstrText, "</" & strForPosType & ">")
						If intL2 > 0 Then
							intL3 = intL2 + Len("</" & strForPosType & ">")
							blnStopSearch0 = False
							If StrContainsAt(vstrText, intL3, "<", True, 0) Then
								intL4 = InStr(intL3, vstrText, ">")
								If intL4 > 0 Then
									strBit = Mid(vstrText, intL3 + 1, intL4 - intL3 - 1)
									intL3 = intL4 + Len(">")
									Select Case strBit
										Case "NOTE", "DOM", "GEO", "ETYM", "ABBR", "CONT"
											blnStopSearch0 = True
									End Select
								Else
									blnStopSearch = True
								End If
							End If
							If blnStopSearch0 = True Then
								strForPosType = strBit
								intL1 = intL3
							End If
						Else
							blnStopSearch = True
						End If
					Loop While blnStopSearch0 = True
					If blnStopSearch = False Then
						vstrText = Left(vstrText, intL2 - 1) & ")" & Mid(vstrText, intL2)
						' Scanning resumes at the inserted ')'.
						intL1 = intL2 - 1
					End If
				Else
					blnStopSearch = True
				End If
			End If
		Loop While intL1 <> 0 And blnStopSearch = False
		' Sets up the markers for the split below: [|] before a sense group divides headwords from
		' translations, [,] and [;] separate items, and [phr] starts a phrase section. DOM, GR and
		' REFSNO runs get literal commas instead.
		vstrText = SReplace(vstrText, "<SG>", "[|]<SG>", False)
		vstrText = SReplace(vstrText, "</DOM><DOM>", ",</DOM><DOM>", False)
		vstrText = SReplace(vstrText, "</TR><TR>", "</TR>[,]<TR>", False)
		vstrText = SReplace(vstrText, "</GR><GR>", ",</GR><GR>", False)
		vstrText = SReplace(vstrText, "<TRSUB>", "[;]<TRSUB>", False)
		vstrText = SReplace(vstrText, "</SG><MWG>", "</SG>[phr]<MWG>", False)
		vstrText = SReplace(vstrText, "</MWG><MWG>", "</MWG>[phr]<MWG>", False)
		vstrText = SReplace(vstrText, "</FG><MWG>", "</FG>[phr]<MWG>", False)
		vstrText = SReplace(vstrText, "</REFSNO><REFSNO>", "</REFSNO>,<REFSNO>", False)

		' Sense numbers from 2 on get a [;] before their <S id=...> tag, stopping at the first
		' number absent from the text or once the counter passes 100. Sense 1 gets none, so the
		' first translation has no separator.
		intSense = 0
		Do
			intSense = intSense + 1
			strISense = DataStr(intSense)
			If InStr(vstrText, "<S id=" & strISense & ">") > 0 Then
				If intSense <> 1 Then vstrText = SReplace(vstrText, "<S id=" & strISense & ">", "[;]<S id=" & strISense & ">", False)
			Else
				intSense = 0
			End If
		Loop Until intSense = 0 Or intSense > 100

		' A space after these opening tags keeps words apart once the tags are stripped;
		' references get 's. ' in front.
		vstrText = SReplace(vstrText, "<ST>", "<ST> ", False)
		vstrText = SReplace(vstrText, "<ANTE>", "<ANTE> ", False)
		vstrText = SReplace(vstrText, "<WORD>", "<WORD> ", False)
		vstrText = SReplace(vstrText, "<BIT>", "<BIT> ", False)
		vstrText = SReplace(vstrText, "<NOTE>", "<NOTE> ", False)
		vstrText = SReplace(vstrText, "<GEO>", "<GEO> ", False)
		vstrText = SReplace(vstrText, "<DOM>", "<DOM> ", False)
		vstrText = SReplace(vstrText, "<ETYM>", "<ETYM> ", False)
		vstrText = SReplace(vstrText, "<GR>", "<GR> ", False)
		vstrText = SReplace(vstrText, "<DEF>", "<DEF> ", False)
		vstrText = SReplace(vstrText, "<CONT>", "<CONT> ", False)
		vstrText = SReplace(vstrText, "<MWG>", "<MWG> ", False)
		vstrText = SReplace(vstrText, "<REF>", "<REF> s. ", False)
		vstrText = SReplace(vstrText, "<REFSNO>", "<REFSNO> ", False)

		' Groups switch to the n style and labels to the k style, and each closing tag pops with
		' {-}. LFREF becomes ' ~', and RR spans become {RR}...{/RR} for BitToTextAndAdd.
		vstrText = SReplace(vstrText, "<FG>", "{n}<FG>", False)
		vstrText = SReplace(vstrText, "</FG>", "{-}</FG>", False)
		vstrText = SReplace(vstrText, "<MWLF>", "{n}<MWLF>", False)
		vstrText = SReplace(vstrText, "</MWLF>", "{-}</MWLF>", False)


		vstrText = SReplace(vstrText, "<SG>", "{n}<SG>", False)
		vstrText = SReplace(vstrText, "</SG>", "{-}</SG>", False)
		vstrText = SReplace(vstrText, "<MWG>", "{n}<MWG>", False)
		vstrText = SReplace(vstrText, "</MWG>", "{-}</MWG>", False)

		vstrText = SReplace(vstrText, "<DOM>", "{k}<DOM>", False)
		vstrText = SReplace(vstrText, "</DOM>", "{-}</DOM>", False)
		vstrText = SReplace(vstrText, "<ETYM>", "{k}<ETYM>", False)
		vstrText = SReplace(vstrText, "</ETYM>", "{-}</ETYM>", False)
		vstrText = SReplace(vstrText, "<GEO>", "{k}<GEO>", False)
		vstrText = SReplace(vstrText, "</GEO>", "{-}</GEO>", False)
		vstrText = SReplace(vstrText, "<GR>", "{k}<GR>", False)
		vstrText = SReplace(vstrText, "</GR>", "{-}</GR>", False)
		vstrText = SReplace(vstrText, "<NOTE>", "{k}<NOTE>", False)
		vstrText = SReplace(vstrText, "</NOTE>", "{-}</NOTE>", False)
		vstrText = SReplace(vstrText, "<CONT>", "{k}<CONT>", False)
		vstrText = SReplace(vstrText, "</CONT>", "{-}</CONT>", False)
		vstrText = SReplace(vstrText, "<ABBR>", "{k}<ABBR>", False)
		vstrText = SReplace(vstrText, "</ABBR>", "{-}</ABBR>", False)
		vstrText = SReplace(vstrText, "<DEF>", "{k}<DEF>", False)
		vstrText = SReplace(vstrText, "</DEF>", "{-}</DEF>", False)
		vstrText = SReplace(vstrText, "<LFREF>", " ~", False)


		vstrText = SReplace(vstrText, "<RR>", "{RR}", False)
		vstrText = SReplace(vstrText, "</RR>", "{/RR}", False)

		vstrText = RemoveTags(vstrText, "<", ">")
		vstrText = clsISO.SReplace(vstrText, False, clsDicts.menuDataType.LFG, True, True, False, Nothing, Nothing)

		' Removes the first space when only style markers precede it at the start, so '{n}{n}
		' word' becomes '{n}{n}word'; the scan stops at the first other character.
		intL1 = 1
		Do
			Select Case Mid(vstrText, intL1, 1)
				Case "{"
					intL1 = InStr(intL1 + Len("{"), vstrText, "}")
					If intL1 = 0 Then Exit Do
					intL1 = intL1 + Len("}")

				Case " "
					vstrText = Left(vstrText, intL1 - 1) & Mid(vstrText, intL1 + 1)
					Exit Do

				Case Else
					Exit Do
			End Select
		Loop While intL1 < Len(vstrText)

		' From here the text is split into records, so earlier headwords and senses are discarded.
		Clear()

		blnIsPhrase = False
		' The first section (before any [phr]) gives headwords and plain senses; every later
		' section gives one phrase sense.
		Do
			intL1 = InStr(vstrText, "[phr]")
			If intL1 = 0 Then
				strText = vstrText
				vstrText = ""
			Else
				strText = Left(vstrText, intL1 - 1)
				vstrText = Mid(vstrText, intL1 + Len("[phr]"))
			End If

			intL1 = InStr(strText, "[|]")
			If intL1 = 0 Then
				strString(1) = strText
				strString(2) = vbNullString
			Else
				strString(1) = Left(strText, intL1 - 1)
				strString(2) = Mid(strText, intL1 + Len("[|]"))
			End If

			' Phrase sections keep their separators as literal punctuation, and the phrase sense
			' gets a line break as its separator.
			If blnIsPhrase = True Then
				For bytPhrase = 1 To 2
					strString(bytPhrase) = SReplace(strString(bytPhrase), "[,]", ",", False)
					strString(bytPhrase) = SReplace(strString(bytPhrase), "[;]", ";", False)
				Next bytPhrase

				objSense = NewSense()
				objSense.mstrPreText = vbCrLf
				BitToTextAndAdd(strString(1), objSense.mstrPhrase, objSense.mstrPhraseAdd)
				BitToTextAndAdd(strString(2), objSense.mstrTrans, objSense.mstrTransAdd)
			Else
				' Both sides are cut at each [,] or [;]. Side 1 items become headwords; side 2
				' items become plain senses whose separator is the marker character before them,
				' empty for the first. 'a[,]b[;]c' gives senses 'a', 'b' after ',' and 'c' after
				' ';'.
				For bytPhrase = 1 To 2
					strSearchMarker = ""
					Do While strString(bytPhrase) <> vbNullString
						strPreMarker = strSearchMarker
						intL1 = 0

						Do
							intL1 = InStr(intL1 + 1, strString(bytPhrase), "[")
							If intL1 = 0 Then
								strText = strString(bytPhrase)
								strString(bytPhrase) = ""
								Exit Do
							End If
							' Any other '[' is part of the text, and the search goes on past it.
							Select Case Mid(strString(bytPhrase), intL1, Len("[,]"))
								Case "[,]", "[;]"
									strText = Left(strString(bytPhrase), intL1 - 1)
									strSearchMarker = Mid(strString(bytPhrase), intL1 + Len("["), Len(","))
									strString(bytPhrase) = Mid(strString(bytPhrase), intL1 + Len("[,]"))
									Exit Do
							End Select
						Loop While intL1 <> 0

						If bytPhrase = 1 Then
							objLemma = NewLemma()
							BitToTextAndAdd(strText, objLemma.mstrLemma, objLemma.mstrLemmaAdd)
						Else
							objSense = NewSense()
							With objSense
								.mstrPhrase = vbNullString
								.mstrPhraseAdd = vbNullString
								.mstrPreText = strPreMarker
							End With
							BitToTextAndAdd(strText, objSense.mstrTrans, objSense.mstrTransAdd)
						End If
					Loop
				Next bytPhrase
			End If

			blnIsPhrase = True
		Loop While vstrText <> vbNullString
	End Sub

	''' <summary>
	''' Splits a marker string into display text and add text. Each {RR}...{/RR} span is cut from
	''' the text and added, markers stripped, inside the gstrSfAdd(1) pair; the first span is also
	''' added inside the gstrSfAdd(4) pair. If the text has any {k}, the text outside k spans
	''' becomes a further add and replaces the (4) part. The returned text keeps its style markers.
	''' </summary>
	Private Sub BitToTextAndAdd(ByVal vstrText As String, ByRef rstrRText As String, ByRef rstrRAdd As String)
		Dim intI As Integer
		Dim Start As Integer
		Dim inDEnd As Integer
		Dim strWrk As String
		Dim strAdd As String
		Dim strAdd1 As String
		Dim strRRAddFirst As String

		strAdd = ""

		strRRAddFirst = ""
		Do
			intI = InStr(vstrText, "{RR}")
			If intI > 0 Then
				Start = InStr(intI, vstrText, "{/RR}")
				' An unclosed {RR} ends span extraction and stays in the text.
				If Start = 0 Then Exit Do
				strAdd1 = Mid(vstrText, intI + Len("{RR}"), Start - intI - Len("{RR}"))
				vstrText = StrWithoutMid(vstrText, intI, Start + Len("{/RR}") - 1)
				strAdd1 = RemoveTags(strAdd1, "{", "}")
				strAdd1 = SReplace(strAdd1, "  ", " ", False)
				strAdd = strAdd & gstrSfAdd(1) & strAdd1 & gstrSfAddE(1)
				If strRRAddFirst = vbNullString Then strRRAddFirst = strRRAddFirst & gstrSfAdd(4) & strAdd1 & gstrSfAddE(4)
			End If
		Loop While intI <> 0

		' Same leading-space removal as in GetFromLFG, applied again because cutting spans can
		' leave a space at the start.
		intI = 1
		Do
			Select Case Mid(vstrText, intI, 1)
				Case "{"
					intI = InStr(intI + Len("{"), vstrText, "}")
					If intI = 0 Then Exit Do
					intI = intI + Len("}")

				Case " "
					vstrText = Left(vstrText, intI - 1) & Mid(vstrText, intI + 1)
					Exit Do

				Case Else
					Exit Do
			End Select
		Loop While intI < Len(vstrText)

		' strAdd1 now serves as the style stack, starting with 'n'. Text runs are copied into
		' strWrk only while the top is not k, and a comma between two k spans ('{-},{k}') is
		' skipped too, so 'x {k}a{-},{k}b{-}' leaves 'x' after cleanup.
		inDEnd = 0
		strWrk = ""
		strAdd1 = "n"
		Dim blnWasK As Boolean ' Last was {k}
		blnWasK = False
		intI = 0
		Start = 1
		Do
			intI = InStr(intI + 1, vstrText, "{")
			If intI > 0 Then
				inDEnd = InStr(intI, vstrText, "}")
				If inDEnd = intI + 2 Then
					Dim sAk As String = Mid(vstrText, intI + 1, 1)
					Select Case sAk
						Case "-" : If strAdd1 <> "" Then strAdd1 = Left(strAdd1, Len(strAdd1) - 1)
						Case "a", "n", "f", "k", "u", "g", "p" : strAdd1 = strAdd1 & sAk
						Case "|", "phr", ",", ";" 'Do nothing
					End Select
				End If
			Else
				intI = Len(vstrText) + 1
			End If
			If Not blnWasK Then strWrk = strWrk & Mid(vstrText, Start, intI - Start)
			If blnWasK And Mid(vstrText, intI, Len("{-},{k}")) = "{-},{k}" Then
				intI = intI + Len("{-}")
				Start = intI + 1
			Else
				Start = intI
			End If
			blnWasK = (Right(strAdd1, 1) = "k")
		Loop While intI <= Len(vstrText)

		' Cleans strWrk: markers removed, parentheses that are empty or hold only commas removed,
		' double spaces collapsed.
		strWrk = RemoveTags(strWrk, "{", "}")
		strWrk = SReplace(strWrk, "(,,,)", "", False)
		strWrk = SReplace(strWrk, "(,,)", "", False)
		strWrk = SReplace(strWrk, "(,)", "", False)
		strWrk = SReplace(strWrk, "()", "", False)
		strWrk = SReplace(strWrk, "  ", " ", False)
		strWrk = Trim(strWrk)
		If (strWrk <> vbNullString) And InStr(vstrText, "{k}") > 0 Then
			strAdd = strAdd & gstrSfAdd(1) & strWrk & gstrSfAddE(1)
			strRRAddFirst = gstrSfAdd(4) & strWrk & gstrSfAddE(4)
		End If
		rstrRText = vstrText
		rstrRAdd = strAdd & strRRAddFirst
	End Sub

	''' <summary>
	''' Removes the first space only when it comes at the very start or right after leading
	''' three-character markers: '{k} abc' becomes '{k}abc', while 'ab c' is returned unchanged.
	''' </summary>
	Private Shared Function RemoveFirstSpace(ByVal vstrText As String) As String
		Dim i As Integer
		Dim strR As String

		strR = vstrText
		If Len(vstrText) <> 0 Then
			i = 0
			Do
				i = i + 1
				Select Case Mid(vstrText, i, 1)
					Case " " : strR = StrWithoutMid(vstrText, i, i) : Exit Do
					Case "{"
						If Not StrContainsAt(vstrText, i + 2, "}", True, 0) Then Exit Do
						i = i + 2
					Case Else
						Exit Do
				End Select
			Loop While i < Len(vstrText)
		End If
		Return strR
	End Function

	''' <summary>
	''' Wraps the marker-free, trimmed text in the gstrSfAdd(1) pair and, when vblnWithPuzzle is
	''' set, also in the gstrSfAdd(4) pair; text that is empty after cleanup gives an empty string.
	''' </summary>
	Private Shared Function CreateAddFromStyleAdd(ByVal vstrAdd As String, ByVal vblnWithPuzzle As Boolean) As String
		vstrAdd = RemoveTags(vstrAdd, "{", "}")
		vstrAdd = SReplace(vstrAdd, "()", "", False)
		vstrAdd = Trim(vstrAdd)
		vstrAdd = ReplaceBr(vstrAdd, False)
		If vstrAdd <> vbNullString Then
			Return gstrSfAdd(1) & vstrAdd & gstrSfAddE(1) & IIfStr(vblnWithPuzzle, gstrSfAdd(4) & vstrAdd & gstrSfAddE(4), "")
		End If
		Return ""
	End Function

	''' <summary>
	''' Builds add text from a marker string by leaving out the k-style parts. First the markers are
	''' normalised: each {-} is replaced by the style it returns to, and markers that repeat the
	''' current style are removed, so 'a {k}b{-} c' becomes 'a {k}b{n} c'. Without any {k} the
	''' result is empty.
	''' </summary>
	Private Function CreateAddFromStyle(ByVal vstrText As String) As String
		Dim blnContinue As Boolean
		Dim blnOldUnitsStart As Boolean
		Dim inD As Integer
		Dim intBegin As Integer
		Dim inDEnd As Integer
		Dim strRAdd As String
		Dim strRStyle As String
		Dim strAkStack As String
		Dim strLastAk As String
		Dim strAk As String

		strRAdd = ""
		vstrText = Trim(vstrText)

		strAkStack = "n"
		strLastAk = "n"
		inD = 0
		Do
			blnContinue = False
			inD = InStr(inD + 1, vstrText, "{")
			If inD > 0 Then
				blnContinue = True
				inDEnd = InStr(inD, vstrText, "}")
				If inDEnd = inD + 2 Then
					strAk = Mid(vstrText, inD + 1, 1)

					If strAk = "-" Then 'Change-back

						If Len(strAkStack) > 0 Then strAkStack = Left(strAkStack, Len(strAkStack) - 1)
						strAk = Right(strAkStack, 1)
					Else
						strAkStack = strAkStack & strAk
					End If

					' After a removal inD steps back, so the search resumes at the same position.
					If strAk = strLastAk Then
						vstrText = StrWithoutMid(vstrText, inD, inDEnd)
						inD = inD - 1
					Else
						vstrText = Left(vstrText, inD) & strAk & Mid(vstrText, inDEnd)
						strLastAk = strAk
					End If
				End If
			End If
		Loop While blnContinue = True

		blnOldUnitsStart = False
		inD = InStr(vstrText, "{k}")
		If inD > 0 Then
			' For text starting with k: with one k span, the rest after it is used (with the
			' puzzle form). With exactly two k spans where the second runs to the end, three adds
			' are made: the part between them, everything before the second, and everything from
			' the end of the first. Other layouts fall back to removing every k span.
			If inD = 1 Then
				inD = inD + Len("{k}")
				inDEnd = InStr(inD, vstrText, "{k}")
				If inDEnd = 0 Then
					inDEnd = InStr(inD, vstrText, "{")
					If inDEnd > 0 Then strRAdd = strRAdd & CreateAddFromStyleAdd(Mid(vstrText, inDEnd), True)
				Else
					intBegin = InStr(inDEnd + Len("{k}"), vstrText, "{")
					If intBegin = 0 Then
						intBegin = InStr(inD, vstrText, "{")
						strRAdd = strRAdd & _
								  CreateAddFromStyleAdd(Mid(vstrText, intBegin, inDEnd - intBegin), True) & _
								  CreateAddFromStyleAdd(Left(vstrText, inDEnd - 1), False) & _
								  CreateAddFromStyleAdd(Mid(vstrText, intBegin), False)
					Else : blnOldUnitsStart = True
					End If
				End If
			Else : blnOldUnitsStart = True
			End If
		End If

		' Every k span, from {k} to the next marker or the end, is cut out and the rest forms one
		' add; 'Bank {k}fin' leaves 'Bank ', trimmed to 'Bank'.
		If blnOldUnitsStart = True Then
			strRStyle = vstrText

			inD = 0
			Do
				inD = InStr(inD + 1, strRStyle, "{k}")
				If inD > 0 Then
					inDEnd = InStr(inD + Len("{k}"), strRStyle, "{")
					If inDEnd > 0 Then
						strRStyle = StrWithoutMid(strRStyle, inD, inDEnd - 1)
						inD = inD - 1
					Else
						strRStyle = Left(strRStyle, inD - 1)
						inD = 0
					End If
				End If
			Loop While inD <> 0 Or (inDEnd > 0 And InStr(strRStyle, "{k}") > 0)

			strRAdd = strRAdd & CreateAddFromStyleAdd(strRStyle, True)
		End If

		CreateAddFromStyle = strRAdd
	End Function

	''' <summary>
	''' Renders raw SGML or LFG entry text into the RichTextBox. The text is first turned into words
	''' with one-letter style markers, including sense labels such as ' 1.' and ' a)' for SGML
	''' levels or ' 1.' for LFG sense ids. Each marker is then mapped to an RTF formatting prefix
	''' written before every text run. Empty text clears the box.
	''' </summary>
	Friend Shared Sub ToRTF(ByVal vstrText As String, ByVal rtf As RichTextBox, ByVal veintTextDataType As clsDicts.menuDataType)
		Dim x As Integer
		Dim intP1 As Integer
		Dim y As Integer
		Dim intP2 As Integer
		Dim intP3 As Integer
		Dim intP4 As Integer
		Dim intP5 As Integer
		Dim blnContinue As Boolean
		Dim blnStopSearch As Boolean
		Dim blnStopSearch0 As Boolean
		Dim strTextC As String
		Dim strRTF As String
		Dim strLastSty As String
		Dim strRText As String
		Dim strWrk As String
		Dim strStyle As String
		Dim strWrk3 As String
		Dim strAkStack As String
		Dim strIRRText As String
		Dim strISense As String

		Dim strSize0 As String
		Dim strSize1 As String
		Dim strSizeOm2 As String

		'Reset Font-Size-Variables
		strRText = ""
		strRTF = ""

		strLastSty = ""
		strStyle = ""
		strAkStack = ""
		strWrk = ""
		strWrk3 = ""
		strSize0 = ""
		strSize1 = ""
		strSizeOm2 = ""
		strISense = ""
		strTextC = ""
		strIRRText = ""
		If vstrText = vbNullString Then
			clsMonoProblem.RTF_Rtf_set(rtf, "")
			Exit Sub
		End If

		' Font sizes come from the dictionary form and fill the \fs values below.
		My.Forms.frmDict.CalcRTFFontSize(strSize0, strSize1, strSizeOm2)

		Select Case veintTextDataType
			Case clsDicts.menuDataType.SGML
				vstrText = SReplace(vstrText, vbCrLf, "", False)
				vstrText = SReplace(vstrText, "<sep.semicolon>", "{n}; {-}", False)
				vstrText = SReplace(vstrText, "<sep.colon>", "{n}: {-}", False)
				vstrText = SReplace(vstrText, "<sep.komma>", "{n}, {-}", False)
				' The lemma gets the a style, and the first {f} in the text is changed to a as
				' well.
				vstrText = SReplace(vstrText, "<lemma", "{a}<lemma", False)
				vstrText = SReplace(vstrText, "</lemma", "{-}</lemma", False)
				x = InStr(vstrText, "{f}")
				If x > 0 Then Mid(vstrText, x, Len("{f}")) = "{a}"
				vstrText = InsertStyle(vstrText)
				vstrText = SReplace(vstrText, "|", "", False)
				' The following code puts {f}1.-{/f},..{f}2.a){/f} in front of each sense
				x = 0 : intP1 = 0 : intP3 = 0
				' Numbers the sense.1 groups 1, 2, ... Each pass letters, from 'a' on (character
				' 96 plus the count, capped at 255), the sense.a groups lying between the previous
				' and the current sense.1 group, or the text end. Groups before the first sense.1
				' are lettered in the first pass.
				Do
					y = 0
					intP1 = InStr(intP3 + 1, vstrText, "<sense.1.grp")
					If intP1 > 0 Then
						x = x + 1
						strWrk = "{f} " & DataStr(x) & ".{-}"
						vstrText = Left(vstrText, intP1 - 1) & strWrk & Mid(vstrText, intP1)
						intP1 = intP1 + Len(strWrk)
					Else
						intP1 = Len(vstrText) + 1
					End If
					intP2 = intP3
					Do
						intP2 = InStr(intP2 + 1, vstrText, "<sense.a.grp")
						If intP2 > 0 And intP2 < intP1 Then
							y = y + 1
							strWrk = "{n} " & ChrW(MinMaxInt(96 + y, 96, 255)) & "){-}"
							vstrText = Left(vstrText, intP2 - 1) & strWrk & Mid(vstrText, intP2)
							intP2 = intP2 + Len(strWrk)
							intP1 = intP1 + Len(strWrk)
						End If
					Loop While intP2 <> 0 And intP2 <= intP1
					intP3 = intP1
				Loop While intP3 <> 0 And intP3 <= Len(vstrText)
				vstrText = RemoveTags(vstrText, "<", ">")

				vstrText = clsISO.SReplace(vstrText, False, clsDicts.menuDataType.SGML, True, True, False, Nothing, Nothing)

			Case clsDicts.menuDataType.LFG
				strRText = ""
				' As in GetFromLFG, the header before the first </FG> loses its <LFT> part or its
				' <RR> text; here the RR text is then dropped everywhere.
				intP1 = InStr(vstrText, "</FG>")
				If intP1 > 0 Then
					intP1 = intP1 + Len("</FG>")
					strWrk = Left(vstrText, intP1 - 1)
					vstrText = Mid(vstrText, intP1)
					If InStr(strWrk, "<LFT>") > 0 Then
						strWrk = RemoveTags(strWrk, "<LFT>", "</LFT>")
					Else
						strWrk = RemoveTags(strWrk, "<RR>", "</RR>")
					End If
					strRText = strRText & strWrk
				End If
				'Handel alle <RR>s hinten
				vstrText = RemoveTags(vstrText, "<RR>", "</RR>")
				strRText = strRText & vstrText
				vstrText = strRText
				y = 0
				blnStopSearch = False
				' Same parenthesis wrapping as in GetFromLFG, except that a run continues only
				' across repeated tags of the same name: '<DOM>x</DOM><DOM>y</DOM>' becomes
				' '<DOM>(x</DOM><DOM>y)</DOM>'.
				Do
					y = InStr(y + 1, vstrText, "<")
					If y > 0 Then
						intP2 = InStr(y + Len("<"), vstrText, ">")
						If intP2 > 0 Then
							strTextC = Mid(vstrText, y + 1, intP2 - y - 1)
							y = intP2 + Len(">") - 1
							Select Case strTextC
								Case "NOTE", "DOM", "GEO", "ETYM", "ABBR", "CONT"
								Case Else : Continue Do
							End Select
							vstrText = Left(vstrText, y) & "(" & Mid(vstrText, y + 1)
							y = y + (1 + Len("("))
							Do
								intP3 = InStr(y, vstrText, "</" & strTextC & ">")
								If intP3 > 0 Then
									intP4 = intP3 + Len("</" & strTextC & ">")
									blnStopSearch0 = False
									If StrContainsAt(vstrText, intP4, "<", True, 0) Then
										intP5 = InStr(intP4, vstrText, ">")
										If intP5 > 0 Then
											strIRRText = Mid(vstrText, intP4 + 1, intP5 - intP4 - 1)
											intP4 = intP5 + Len(">")
											If strTextC = strIRRText Then blnStopSearch0 = True
										Else
											blnStopSearch = True
										End If
									End If
									If blnStopSearch0 = True Then
										strTextC = strIRRText
										y = intP4
									End If
								Else
									blnStopSearch = True
								End If
							Loop While blnStopSearch0 = True
							If blnStopSearch = False Then
								vstrText = Left(vstrText, intP3 - 1) & ")" & Mid(vstrText, intP3)
								y = intP3 - 1
							End If
						Else
							blnStopSearch = True
						End If
					End If
				Loop While y <> 0 And blnStopSearch = False

				' Here separators become literal punctuation instead of split markers: commas
				' between repeats, ';' before sub-translations and between groups, and ':' after
				' the header.
				vstrText = SReplace(vstrText, "</DOM><DOM>", "</DOM>,<DOM>", False)
				vstrText = SReplace(vstrText, "</TR><TR>", "</TR>,<TR>", False)
				vstrText = SReplace(vstrText, "</GR><GR>", "</GR>,<GR>", False)
				vstrText = SReplace(vstrText, "<TRSUB>", ";<TRSUB>", False)
				vstrText = SReplace(vstrText, "</SG><MWG>", "</SG>;<MWG>", False)
				vstrText = SReplace(vstrText, "</MWG><MWG>", "</MWG>;<MWG>", False)
				vstrText = SReplace(vstrText, "</FG><MWG>", "</FG>:<MWG>", False)
				vstrText = SReplace(vstrText, "</RR><RR>", "</RR>,<RR>", False)
				vstrText = SReplace(vstrText, "</REFSNO><REFSNO>", "</REFSNO>,<REFSNO>", False)

				' Each sense id n gets a ' n.' label in the f style; from 2 on, a full stop before
				' it closes the previous sense.
				y = 0
				Do
					y = y + 1
					strISense = DataStr(y)
					If InStr(vstrText, "<S id=" & strISense & ">") > 0 Then
						If y = 1 Then
							vstrText = SReplace(vstrText, "<S id=" & strISense & ">", "<S id=" & strISense & "> {f}" & strISense & ".{-}", False)
						Else
							vstrText = SReplace(vstrText, "<S id=" & strISense & ">", ".<S id=" & strISense & "> {f}" & strISense & ".{-}", False)
						End If
					Else
						y = 0
					End If
				Loop Until y = 0 Or y > 100
				vstrText = SReplace(vstrText, "<ST>", "<ST> ", False)
				vstrText = SReplace(vstrText, "<ANTE>", "<ANTE> ", False)
				vstrText = SReplace(vstrText, "<WORD>", "<WORD> ", False)
				vstrText = SReplace(vstrText, "<BIT>", "<BIT> ", False)
				vstrText = SReplace(vstrText, "<RR>", "<RR> ", False)
				vstrText = SReplace(vstrText, "<NOTE>", "<NOTE> ", False)
				vstrText = SReplace(vstrText, "<GEO>", "<GEO> ", False)
				vstrText = SReplace(vstrText, "<DOM>", "<DOM> ", False)
				vstrText = SReplace(vstrText, "<ETYM>", "<ETYM> ", False)
				vstrText = SReplace(vstrText, "<GR>", "<GR> ", False)
				vstrText = SReplace(vstrText, "<DEF>", "<DEF> ", False)
				vstrText = SReplace(vstrText, "<CONT>", "<CONT> ", False)
				vstrText = SReplace(vstrText, "<MWG>", "<MWG> &bull;", False)
				vstrText = SReplace(vstrText, "<REF>", "<REF> s. ", False)
				vstrText = SReplace(vstrText, "<REFSNO>", "<REFSNO> ", False)

				' Inserts a space after every <MWLF> that is directly followed by text rather than
				' by another tag.
				x = 0
				Do
					blnContinue = False
					x = InStr(x + 1, vstrText, "<MWLF>")
					If x > 0 Then
						blnContinue = True
						x = x + Len("<MWLF>")
						If Not StrContainsAt(vstrText, x, "<", True, 0) Then
							vstrText = Left(vstrText, x - 1) & " " & Mid(vstrText, x)
						Else
							x = x - 1
						End If
					End If
				Loop While blnContinue = True

				' Style mapping for LFG display: the header in a, MWLF blocks in f, groups in n,
				' labels in k.
				vstrText = SReplace(vstrText, "<FG>", "{a}<FG>", False)
				vstrText = SReplace(vstrText, "</FG>", "{-}</FG>", False)
				vstrText = SReplace(vstrText, "<MWLF>", "{f}<MWLF>", False)
				vstrText = SReplace(vstrText, "</MWLF>", "{-}</MWLF>", False)

				vstrText = SReplace(vstrText, "<SG>", "{n}<SG>", False)
				vstrText = SReplace(vstrText, "</SG>", "{-}</SG>", False)
				vstrText = SReplace(vstrText, "<MWG>", "{n}<MWG>", False)
				vstrText = SReplace(vstrText, "</MWG>", "{-}</MWG>", False)

				vstrText = SReplace(vstrText, "<DOM>", "{k}<DOM>", False)
				vstrText = SReplace(vstrText, "</DOM>", "{-}</DOM>", False)
				vstrText = SReplace(vstrText, "<ETYM>", "{k}<ETYM>", False)
				vstrText = SReplace(vstrText, "</ETYM>", "{-}</ETYM>", False)
				vstrText = SReplace(vstrText, "<GEO>", "{k}<GEO>", False)
				vstrText = SReplace(vstrText, "</GEO>", "{-}</GEO>", False)
				vstrText = SReplace(vstrText, "<GR>", "{k}<GR>", False)
				vstrText = SReplace(vstrText, "</GR>", "{-}</GR>", False)
				vstrText = SReplace(vstrText, "<NOTE>", "{k}<NOTE>", False)
				vstrText = SReplace(vstrText, "</NOTE>", "{-}</NOTE>", False)
				vstrText = SReplace(vstrText, "<CONT>", "{k}<CONT>", False)
				vstrText = SReplace(vstrText, "</CONT>", "{-}</CONT>", False)
				vstrText = SReplace(vstrText, "<ABBR>", "{k}<ABBR>", False)
				vstrText = SReplace(vstrText, "</ABBR>", "{-}</ABBR>", False)
				vstrText = SReplace(vstrText, "<DEF>", "{k}<DEF>", False)
				vstrText = SReplace(vstrText, "</DEF>", "{-}</DEF>", False)
				vstrText = SReplace(vstrText, "<LFREF>", " ~", False)

				vstrText = RemoveTags(vstrText, "<", ">")
				vstrText = clsISO.SReplace(vstrText, False, clsDicts.menuDataType.LFG, True, True, False, Nothing, Nothing)

				x = 1
				Do
					Select Case Mid(vstrText, x, 1)
						Case "{"
							x = InStr(x + Len("{"), vstrText, "}")
							If x = 0 Then Exit Do
							x = x + Len("}")

						Case " "
							vstrText = Left(vstrText, x - 1) & Mid(vstrText, x + 1)
							Exit Do

						Case Else
							Exit Do
					End Select
				Loop While x < Len(vstrText)
		End Select


		' Fixed RTF header: a font table (f2 and f3 are used below), a colour table with black and
		' one blue entry, and default language code 1031.
		strRTF = "{\rtf1\ansi\ansicpg1252\deff0\deftab720{\fonttbl{\f0\fswiss MS Sans Serif;}{\f1\froman\fcharset2 Symbol;}"
		strRTF = strRTF & "{\f2\froman\fprq2 Times New Roman;}{\f3\fswiss\fprq2 Arial;}"
		strRTF = strRTF & "}" & vbCrLf
		strRTF = strRTF & "{\colortbl\red0\green0\blue0;\red0\green0\blue192;}" & vbCrLf
		strRTF = strRTF & "\deflang1031\pard"

		' Walks the marker string as VocSty does, but writes the full current prefix before every
		' text run, even when unchanged. Only a '{' followed two characters later by '}' counts as
		' a marker; other braces stay text.
		strAkStack = "n"
		strLastSty = "\plain\f2\fs" & strSize0 & "\cf0 "
		y = 0
		Do
			intP1 = y
			Do
				intP1 = InStr(intP1 + 1, vstrText, "{")
				If intP1 = 0 Then
					intP1 = Len(vstrText) + 1
					Exit Do
				Else
					If StrContainsAt(vstrText, intP1 + 2, "}", True, 0) Then Exit Do
				End If
			Loop

			If intP1 - y > 1 Then
				Select Case strStyle
					' In the a style, backticks are written as apostrophes; text in the p style is
					' left out.
					Case "a"
						strWrk3 = Mid(vstrText, y + 1, intP1 - y - 1)
						strWrk3 = SReplace(strWrk3, "`", "'", False)
						strRTF = strRTF & strLastSty & strWrk3
					Case "p" 'nothing
					Case Else : strRTF = strRTF & strLastSty & Mid(vstrText, y + 1, intP1 - y - 1)
				End Select
			End If
			If intP1 <= Len(vstrText) - 2 Then
				strStyle = Mid(vstrText, intP1 + 1, 1)
				If strStyle = "-" Then
					If Len(strAkStack) > 0 Then strAkStack = Left(strAkStack, Len(strAkStack) - 1)
					strStyle = Right(strAkStack, 1)
				Else
					strAkStack = strAkStack & strStyle
				End If

				' Style letters to RTF: n and p give plain font f2; a and u give bold font f3 in
				' colour 1, with u in the smaller size; g gives bold italic f3; k gives italic f2;
				' f gives bold f2.
				Select Case strStyle
					Case "n", "" : strLastSty = "\plain\f2\fs" & strSize0 & " "
					Case "a" : strLastSty = "\plain\f3\fs" & strSize1 & "\cf1\b " '<f>
					Case "u" : strLastSty = "\plain\f3\fs" & strSizeOm2 & "\cf1\b " '<f>
					Case "g" : strLastSty = "\plain\f3\fs" & strSize1 & "\b\i " '<f>
					Case "k" : strLastSty = "\plain\f2\fs" & strSize0 & "\i " '<gr>
					Case "f" : strLastSty = "\plain\f2\fs" & strSize0 & "\b " '<f>
					Case "p" : strLastSty = "\plain\f2\fs" & strSize0 & " "
				End Select
			End If

			y = intP1 + 2
		Loop While y < Len(vstrText)

		strRTF = strRTF & "\par }"
		clsMonoProblem.RTF_Rtf_set(rtf, strRTF)
	End Sub

	''' <summary>
	''' Puts a style marker before each opening tag and {-} before each closing tag of the listed
	''' elements, matching on the name prefix. '&lt;phrase' therefore covers both &lt;phrase.grp&gt;
	''' and &lt;phrase&gt; and pushes g twice, with two pops at their ends.
	''' '&lt;pos&gt;n&lt;/pos&gt;' becomes '{k}&lt;pos&gt;n{-}&lt;/pos&gt;'.
	''' </summary>
	Private Shared Function InsertStyle(ByVal vstrText As String) As String
		vstrText = SReplace(vstrText, "<dom", "{k}<dom", False)
		vstrText = SReplace(vstrText, "</dom", "{-}</dom", False)
		vstrText = SReplace(vstrText, "<flex", "{k}<flex", False)
		vstrText = SReplace(vstrText, "</flex", "{-}</flex", False)
		vstrText = SReplace(vstrText, "<gram", "{k}<gram", False)
		vstrText = SReplace(vstrText, "</gram", "{-}</gram", False)
		vstrText = SReplace(vstrText, "<meta", "{k}<meta", False)
		vstrText = SReplace(vstrText, "</meta", "{-}</meta", False)
		vstrText = SReplace(vstrText, "<note", "{k}<note", False)
		vstrText = SReplace(vstrText, "</note", "{-}</note", False)
		vstrText = SReplace(vstrText, "<number.hom", "{u}<number.hom", False)
		vstrText = SReplace(vstrText, "</number.hom", "{-}</number.hom", False)
		vstrText = SReplace(vstrText, "<paren", "{n}<paren", False)
		vstrText = SReplace(vstrText, "</paren", "{-}</paren", False)
		vstrText = SReplace(vstrText, "<phrase", "{g}<phrase", False)
		vstrText = SReplace(vstrText, "</phrase", "{-}</phrase", False)
		vstrText = SReplace(vstrText, "<pos", "{k}<pos", False)
		vstrText = SReplace(vstrText, "</pos", "{-}</pos", False)
		vstrText = SReplace(vstrText, "<pron", "{p}<pron", False)
		vstrText = SReplace(vstrText, "</pron", "{-}</pron", False)
		vstrText = SReplace(vstrText, "<ref", "{n}<ref", False)
		vstrText = SReplace(vstrText, "</ref", "{-}</ref", False)
		vstrText = SReplace(vstrText, "<trans", "{n}<trans", False)
		vstrText = SReplace(vstrText, "</trans", "{-}</trans", False)
		vstrText = SReplace(vstrText, "<usg", "{k}<usg", False)
		vstrText = SReplace(vstrText, "</usg", "{-}</usg", False)
		InsertStyle = vstrText
	End Function

	Private Shared Sub NoteTreat(ByRef rstrISense As String, ByVal vstrDictFile As String)
		' Re-locate the note within the <trans>, so that for all dictionaries
		' the note comes at the end; and the colon is removed; except for the I-D-Dictionary

		'here: Note is just before <trans> now, no remove of ":" at "Note <phrase ...>="
		Dim intAPos As Integer
		Dim intBPos As Integer
		Dim intCPos As Integer


		Dim intERPos As Integer
		Dim blnHasSquareBrackets As Boolean
		Dim blnHasLeadingColon As Boolean
		Dim blnInsertOpeningBracket As Boolean
		Dim strNoteText As String

		' Acts only when exactly one complete <note> lies before the first <trans; several notes
		' there are all removed instead, and a note after it is left alone.
		intAPos = InStr(rstrISense, "<trans")
		If intAPos = 0 Then Exit Sub
		intBPos = InStr(rstrISense, "<note>")
		If intBPos = 0 Or intBPos > intAPos Then Exit Sub 'Nothing
		'<note> is before <trans> now
		intCPos = InStr(intBPos, rstrISense, "</note>")
		If intCPos = 0 Then Exit Sub 'Nothing
		intERPos = InStr(intCPos, rstrISense, "<note>")

		If intERPos > 0 And intERPos < intAPos Then 'More than one note before <trans>
			rstrISense = RemoveTags(Left(rstrISense, intAPos - 1), "<note>", "</note>") & Mid(rstrISense, intAPos)
			Exit Sub
		End If

		' The note text loses a directly following <sep.colon> (remembered as a trailing ':'), an
		' ending ': a.' is shortened to ':', and its final colon and enclosing parentheses are
		' removed, each recorded in a flag. '(x):' gives 'x' with both flags set.
		strNoteText = Trim(Mid(rstrISense, intBPos + Len("<note>"), intCPos - (intBPos + Len("<note>"))))
		rstrISense = StrWithoutMid(rstrISense, intBPos, intCPos + Len("</note>") - 1)

		If StrContainsAt(rstrISense, intBPos, "<sep.colon>", True, 0) Then
			rstrISense = StrWithoutMid(rstrISense, intBPos, intBPos + Len("<sep.colon>") - 1)
			strNoteText = strNoteText & ":"
		End If

		If StrEndsWith(strNoteText, ": a.", True) Then strNoteText = Left(strNoteText, Len(strNoteText) - Len(": a.")) & ":"

		blnHasLeadingColon = False
		If StrEndsWith(strNoteText, ":", True) Then
			blnHasLeadingColon = True
			strNoteText = Left(strNoteText, Len(strNoteText) - 1)
		End If

		blnHasSquareBrackets = False
		If StrBeginsWith(strNoteText, "(", True) And StrEndsWith(strNoteText, ")", True) Then
			blnHasSquareBrackets = True
			strNoteText = Mid(strNoteText, 2, Len(strNoteText) - 2)
		End If


		' The dictionary file decides whether the note is put back, as ' (text)' inside a note tag
		' just before the last </trans>. The default that keeps 'od.' out matters only for names
		' outside the list, because every listed file sets the flag itself; unknown names reach
		' UnexpectedCase.
		blnInsertOpeningBracket = True
		Select Case strNoteText
			Case "od." : blnInsertOpeningBracket = False
		End Select

		Select Case LCase(vstrDictFile)
			Case "euro_deu_eng.sgml", "euro_deu_eng_demo.sgml" : blnInsertOpeningBracket = True  'before ":" after
			Case "euro_deu_fra.sgml", "euro_deu_fra_demo.sgml" : blnInsertOpeningBracket = Not blnHasSquareBrackets   'before ":"
			Case "euro_deu_ita.sgml", "euro_deu_ita_demo.sgml" : blnInsertOpeningBracket = Not blnHasSquareBrackets 'before ":"
			Case "euro_deu_spa.sgml", "euro_deu_spa_demo.sgml" : blnInsertOpeningBracket = (blnHasLeadingColon And Not blnHasSquareBrackets)  'in ":"
			Case "euro_eng_deu.sgml", "euro_eng_deu_demo.sgml" : blnInsertOpeningBracket = blnHasLeadingColon 'in ":"
			Case "euro_fra_deu.sgml", "euro_fra_deu_demo.sgml" : blnInsertOpeningBracket = blnHasLeadingColon 'in ":"
			Case "euro_ita_deu.sgml", "euro_ita_deu_demo.sgml" : blnInsertOpeningBracket = Not blnHasSquareBrackets 'in ":"
			Case "euro_spa_deu.sgml", "euro_spa_deu_demo.sgml" : blnInsertOpeningBracket = True 'after ":"
			Case Else : UnexpectedCase("")
		End Select

		If blnInsertOpeningBracket = True Then
			' InStrRev places the note at the end of the last translation.
			intERPos = InStrRev(rstrISense, "</trans>")
			rstrISense = Left(rstrISense, intERPos - 1) & "<note> (" & strNoteText & ")</note>" & Mid(rstrISense, intERPos)
		End If

	End Sub

	''' <summary>
	''' For one set of dictionary files, removes a single full stop just before the entry's closing
	''' tag sequence, so 'word.&lt;/trans&gt;&lt;/sense.grp&gt;&lt;/entry&gt;' becomes
	''' 'word&lt;/trans&gt;&lt;/sense.grp&gt;&lt;/entry&gt;'. Text with '..' there keeps both dots.
	''' The other listed files are left unchanged, and unknown names reach UnexpectedCase.
	''' </summary>
	Private Sub RemoveFinalStop(ByVal vstrDictFile As String, ByRef rstrText As String)
		Dim strPat As String
		Dim i As Short
		Dim strStopPat As String

		'Remove Final Stop

		strStopPat = ""
		Select Case LCase(vstrDictFile)
			Case "euro_eng_deu.sgml", "euro_spa_deu.sgml", "euro_deu_eng.sgml", "euro_deu_spa.sgml", "euro_eng_deu_demo.sgml", "euro_spa_deu_demo.sgml", "euro_deu_eng_demo.sgml", "euro_deu_spa_demo.sgml"
				' Patterns with </entry> are tried first, then those without, and the first match
				' ends the search, so at most one dot is removed.
				For i = 1 To 12
					Select Case i
						Case 1 : strStopPat = "</trans></sense.grp></entry>"
						Case 2 : strStopPat = "</trans></sense.1.grp></entry>"
						Case 3 : strStopPat = "</trans></sense.a.grp></sense.grp></entry>"
						Case 4 : strStopPat = "</trans></phrase.grp></sense.grp></entry>"
						Case 5 : strStopPat = "</trans></phrase.grp></sense.1.grp></entry>"
						Case 6 : strStopPat = "</trans></phrase.grp></sense.a.grp></sense.grp></entry>"
						Case 7 : strStopPat = "</trans></sense.grp>"
						Case 8 : strStopPat = "</trans></sense.1.grp>"
						Case 9 : strStopPat = "</trans></sense.a.grp></sense.grp>"
						Case 10 : strStopPat = "</trans></phrase.grp></sense.grp>"
						Case 11 : strStopPat = "</trans></phrase.grp></sense.1.grp>"
						Case 12 : strStopPat = "</trans></phrase.grp></sense.a.grp></sense.grp>"
					End Select

					If StrEndsWith(rstrText, "." & strStopPat, True) AndAlso Not StrEndsWith(rstrText, ".." & strStopPat, True) Then
						strPat = "." & strStopPat
						rstrText = Left(rstrText, Len(rstrText) - Len(strPat)) & strStopPat
						Exit For
					End If
				Next i

			Case "euro_fra_deu.sgml", "euro_ita_deu.sgml", "euro_deu_fra.sgml", "euro_deu_ita.sgml", "euro_fra_deu_demo.sgml", "euro_ita_deu_demo.sgml", "euro_deu_fra_demo.sgml", "euro_deu_ita_demo.sgml", "fachk-wi_deu_eng.lfg", "fachk-wi_eng_deu.lfg", "fachk-wi_eng_deu_demo.lfg", "fachk-wi_deu_eng_demo.lfg"

			Case Else : UnexpectedCase("")
		End Select

	End Sub

	''' <summary>
	''' Builds a lookup form of an LFG headword: tags, grammar and etymology parts and accent marks
	''' removed, separators dropped, and some parenthesised forms mapped to fixed names. An
	''' &lt;LFT&gt; bit without a complete &lt;RR&gt; gives an empty string.
	''' </summary>
	Friend Shared Function ExtractLemmaFromLFG(ByVal vstrLemmaBit As String) As String
		Dim intI As Integer
		Dim intE As Integer
		Dim strL As String
		Dim strAnte As String

		ExtractLemmaFromLFG = ""

		' With <LFT>, the first RR text is the headword; when the <ANTE> text begins it, the rest
		' comes first, followed by ': ' and the full form.
		If InStr(vstrLemmaBit, "<LFT>") > 0 Then
			intI = InStr(vstrLemmaBit, "<RR>")
			intE = InStr(intI + Len("<RR>"), vstrLemmaBit, "</RR>")
			If intI = 0 Or intE = 0 Then Exit Function
			intI = intI + Len("<RR>")
			strL = Mid(vstrLemmaBit, intI, intE - intI)
			strL = RemoveTags(strL, " <GR>", "</GR>")
			strL = RemoveTags(strL, "<GR>", "</GR>")

			intI = InStr(vstrLemmaBit, "<ANTE>")
			If intI > 0 Then
				intI = intI + Len("<ANTE>")
				intE = InStr(intI, vstrLemmaBit, "</ANTE>")
				If intE > 0 Then
					strAnte = Mid(vstrLemmaBit, intI, intE - intI)
					If strAnte = Left(strL, Len(strAnte)) Then
						strL = Trim(Mid(strL, Len(strAnte) + 1)) & ": " & strL
					End If
				End If
			End If
		Else
			strL = vstrLemmaBit
			strL = RemoveTags(strL, "<RR>", "</RR>")
			strL = RemoveTags(strL, "<GR>", "</GR>")
			strL = SReplace(strL, "</WORD><WORD>&comma; ", ", ", False)
			strL = SReplace(strL, "</WORD><WORD>", " ", False)
			strL = RemoveTags(strL, "<ETYM>", "</ETYM>")

			strL = SReplace(strL, "</LF><LF>", ", ", False)
			strL = SReplace(strL, "</WORD>, </GR>", " ", False)


			' Text after </ANTE> is put in front, followed by ': '; '<ANTE>to</ANTE>run' gives
			' 'run: to run'.
			intI = InStr(strL, "</ANTE>")
			If intI > 0 Then
				intI = intI + Len("</ANTE>")
				strL = Mid(strL, intI) & ": " & strL
			End If
			strL = SReplace(strL, "</ANTE>", " ", False)
			strL = RemoveTags(strL, "<", ">")
		End If

		strL = SReplace(strL, "`", "", False)
		strL = SReplace(strL, "´", "", False)
		strL = SReplace(strL, "|", "", False)
		strL = clsISO.SReplace(strL, False, clsDicts.menuDataType.LFG, True, True, False, Nothing, Nothing)
		strL = SReplace(strL, ";", "", False)
		strL = SReplace(strL, ",", "", False)
		strL = Trim(strL)


		'LINK TO APPROPRIATE WIKI ENTRY
		Select Case strL
			Case "Betriebswirtschaft(slehre)" : strL = "Betriebswirtschaft"
			Case "Dispo(sitions)kredit" : strL = "Dispokredit"
			Case "Eingangs(steuer)satz" : strL = "Eingangs(steuer)satz"
			Case "kurzfristige (hochliquide) Anlagen" : strL = "kurzfristige Anlagen"
			Case "Schaden(s)aufnahme" : strL = "Schadenaufnahme"
			Case "Schaden(s)begleichung" : strL = "Schadenbegleichung"
			Case "Schaden(s)begrenzung" : strL = "Schadenbegrenzung"
			Case "Schaden(s)bericht" : strL = "Schadenbericht"
			Case "Schaden(s)ersatz" : strL = "Schadenersatz"
			Case "Schaden(s)ersatzanspruch" : strL = "Schadenersatzanspruch"
			Case "Schaden(s)ersatzklage" : strL = "Schadenersatzklage"
			Case "Schaden(s)ersatzzahlung" : strL = "Schadenersatzzahlung"
			Case "schaden(s)frei" : strL = "schadenfrei"
			Case "Schaden(s)freiheitsrabatt" : strL = "Schadenfreiheitsrabatt"
			Case "Schaden(s)höhe" : strL = "Schadenhöhe"
			Case "Schaden(s)minderung" : strL = "Schadenminderung"
			Case "Schaden(s)ursache" : strL = "Schadenursache"
			Case Else : strL = SReplace(strL, "(", "", False) : strL = SReplace(strL, ")", "", False)
		End Select
		Return strL
	End Function

	''' <summary>
	''' Lookup form of an SGML headword: inline POS, grammar and meta parts and all tags are
	''' removed, and parenthesis characters, accent marks and separators are dropped before
	''' trimming. '&lt;lemma&gt;Haus&lt;/lemma&gt;&lt;pos.in&gt;n&lt;/pos.in&gt;' gives 'Haus'.
	''' </summary>
	Friend Shared Function ExtractLemmaFromSGML(ByVal vstrLemmaBit As String) As String
		Dim strL As String

		strL = RemoveTags(vstrLemmaBit, "<pos.in>", "</pos.in>")
		strL = RemoveTags(strL, "<gram.in>", "</gram.in>")
		strL = RemoveTags(strL, "<meta>", "</meta>")
		strL = RemoveTags(strL, "<", ">")
		strL = SReplace(strL, "(", "", False)
		strL = SReplace(strL, ")", "", False)
		strL = SReplace(strL, "`", "", False)
		strL = SReplace(strL, "´", "", False)
		strL = SReplace(strL, "|", "", False)
		strL = clsISO.SReplace(strL, False, clsDicts.menuDataType.SGML, True, True, False, Nothing, Nothing)
		strL = SReplace(strL, ";", "", False)
		strL = SReplace(strL, ",", "", False)
		strL = Trim(strL)
		Return strL
	End Function
End Class
