' Keeps the grammar info entries from the personal, common and installed files in one list, and
' turns a vocabulary line into audio clips for its grammar markers. Load clears the list, appends
' each location's file in turn and then sorts. Save writes back only the entries of one location,
' plus the deactivated set for the personal file. CompileAudio splits the line into prefix, main
' text and suffix by style, then matches entries along the prefix and suffix. Each match becomes
' an audio item in the first or second result list.
Imports Vokabeltrainer.modCommonVar

Friend Class clsGrammarInfos

	''' <summary>
	''' Braces wrap a speak text when asking the media sources for a file; see
	''' CompileAudioCreateItem.
	''' </summary>
	Friend Const mstrMETA_BRACKET_1 As String = "{"
	Friend Const mstrMETA_BRACKET_2 As String = "}"

	''' <summary>
	''' One-based array: slot 0 is never used, entries sit in 1..mintNInfo, and mintMInfo is the
	''' highest allocated index.
	''' </summary>
	Friend mInfo() As clsGrammarInfo
	Friend mintNInfo As Integer
	Friend mintMInfo As Integer

	''' <summary>
	''' Deactivated entries are stored by hash, not by object, so the flag survives reloading; it is
	''' written only with the personal file.
	''' </summary>
	Friend mInactive As New clsHashItems(Of clsGrammarInfosInactiveHashItem)


	Friend Enum menuSpellMode
		None
		OnlyConfusable
		AllLetters
		AllLettersAndAccents
	End Enum

	Private Class clsCompareBySort
		Implements IComparer(Of clsGrammarInfo)
		''' <summary>
		''' Compares the keys built by CalcSort, so it only works while Sort has them set.
		''' </summary>
		Public Function Compare(ByVal x As clsGrammarInfo, ByVal y As clsGrammarInfo) As Integer Implements System.Collections.Generic.IComparer(Of clsGrammarInfo).Compare
			Return StrComp(x.mstrSort, y.mstrSort)
		End Function
	End Class


	Friend Function Count(ByVal veintLocation As clsFile.menuLocation) As Integer
		Dim i As Integer

		Count = 0
		For i = 1 To mintNInfo
			If mInfo(i).meintLocation = veintLocation Then
				Count += 1
			End If
		Next i
	End Function

	''' <summary>
	''' Grows by half when full, e.g. count 1 with capacity 0 gives CInt(1.5) = 2, and count 3 gives
	''' CInt(4.5) = 4 by banker's rounding.
	''' </summary>
	Friend Sub Add(ByVal vNewInfo As clsGrammarInfo)
		mintNInfo += 1

		If mintNInfo > mintMInfo Then
			mintMInfo = CInt(mintNInfo * 1.5)
			ReDim Preserve mInfo(mintMInfo)
		End If

		mInfo(mintNInfo) = vNewInfo
	End Sub

	''' <summary>
	''' Shifts every later entry down one slot to close the gap; the old last slot keeps a stale
	''' reference beyond mintNInfo.
	''' </summary>
	Friend Sub Remove(ByVal vInfo As clsGrammarInfo)
		Dim i As Integer

		i = IndexOf(vInfo)
		If i <= 0 Then
			UnexpectedCase("")
			Exit Sub
		End If

		Do While (i < mintNInfo)
			mInfo(i) = mInfo(i + 1)
			i += 1
		Loop

		mintNInfo -= 1
	End Sub

	''' <summary>
	''' Matches by reference with Is, not by content; returns -1 when the entry is absent.
	''' </summary>
	Friend Function IndexOf(ByVal vInfo As clsGrammarInfo) As Integer
		Dim i As Integer

		IndexOf = -1
		For i = 1 To mintNInfo
			If mInfo(i) Is vInfo Then
				IndexOf = i
				Exit Function
			End If
		Next i
	End Function

	''' <summary>
	''' Resets only the count; the array keeps its capacity and old references are overwritten by
	''' later adds.
	''' </summary>
	Friend Sub Clear()

		mintNInfo = 0
		mInactive.Clear()
	End Sub

	Friend Sub Save(ByVal veintLocationFilter As clsFile.menuLocation, Optional ByVal vUser As clsUser = Nothing)
		Dim File As New clsFile(gInstallInfo, veintLocationFilter, clsFile.menuType.GrammarInfo, vUser, True)
		Save(File, veintLocationFilter)
	End Sub
	''' <summary>
	''' FileMode.Create truncates an existing file, so the file holds just this location's entries.
	''' The layout is two version lines, the count, the entries, then for the personal location the
	''' inactive set. LoadAppend reads it in the same order. Errors are reported and swallowed, and
	''' Finally closes the streams.
	''' </summary>
	Friend Sub Save(ByVal vFile As clsFile, ByVal veintLocationFilter As clsFile.menuLocation)
		Dim objFileStream As System.IO.FileStream = Nothing
		Dim objStreamWriter As System.IO.StreamWriter = Nothing
		Dim i As Integer

		Try

			'dir erstellen
			vFile.CreateDirectory()

			'datei eroeffnen und oeffnen
			objFileStream = New System.IO.FileStream(vFile.PathFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
			objStreamWriter = New System.IO.StreamWriter(objFileStream, gencIO)

			objStreamWriter.WriteLine(DataStr(40047))
			objStreamWriter.WriteLine(DataStr(40050))
			' The count must cover only the filtered entries, since LoadAppend reads exactly that
			' many.
			objStreamWriter.WriteLine(DataStr(Count(veintLocationFilter)))

			For i = 1 To mintNInfo
				If mInfo(i).meintLocation = veintLocationFilter Then
					mInfo(i).Save(objStreamWriter)
				End If
			Next i

			If (veintLocationFilter = clsFile.menuLocation.Personal) Then
				mInactive.Save(objStreamWriter)
			End If

		Catch ex As System.Exception
			ErrorMsg(genuErrorLevel.High, ex, vFile.PathFile, "")
			Exit Sub
		Finally
			SecureClose(objStreamWriter, objFileStream)
		End Try
	End Sub

	''' <summary>
	''' Clears first, so the personal entries come first, then common, then installed, before Sort
	''' reorders them all.
	''' </summary>
	Friend Sub Load(ByVal vUser As clsUser)
		Clear()

		LoadAppend(clsFile.menuLocation.Personal, vUser)
		LoadAppend(clsFile.menuLocation.Common, vUser)
		LoadAppend(clsFile.menuLocation.Installed, vUser)

		Sort()
	End Sub
	Friend Sub LoadAppend(ByVal veintLocation As clsFile.menuLocation, Optional ByVal vUser As clsUser = Nothing)
		Dim File As New clsFile(gInstallInfo, veintLocation, clsFile.menuType.GrammarInfo, vUser, False)
		If File.Found Then LoadAppend(File.PathFile, veintLocation)
	End Sub
	Friend Sub LoadAppend(ByVal vstrPathFile As String, ByVal veintLocation As clsFile.menuLocation)
		Dim objFileStream As System.IO.FileStream = Nothing
		Dim objStreamReader As System.IO.StreamReader = Nothing
		Dim i As Integer
		Dim j As Integer
		Dim n As Integer
		Dim intFileVersion As Integer
		Dim intDataFileVersion As Integer
		Dim intNInfoStart As Integer

		If Not FileExists(vstrPathFile) Then Exit Sub
		' Kept so a read error can drop every entry appended from this file.
		intNInfoStart = mintNInfo

		Try

			objFileStream = New System.IO.FileStream(vstrPathFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, IO.FileShare.Read)
			objStreamReader = New System.IO.StreamReader(objFileStream, gencIO)

			intFileVersion = DataInt(objStreamReader.ReadLine, 0)
			intDataFileVersion = DataInt(objStreamReader.ReadLine, 0)
			' Files newer than the supported version are rejected before any entry is read.
			If intFileVersion > 40050 Then
				VersionError(vstrPathFile, intFileVersion)
				Exit Sub
			End If

			n = DataInt(objStreamReader.ReadLine, 0)
			' Grows to the exact size needed for the announced count rather than by half.
			If mintNInfo + n > mintMInfo Then
				mintMInfo = mintNInfo + n
				ReDim Preserve mInfo(mintMInfo)
			End If
			For j = 1 To n
				mintNInfo += 1
				mInfo(mintNInfo) = New clsGrammarInfo(objStreamReader, veintLocation, intDataFileVersion)
			Next j

			If (veintLocation = clsFile.menuLocation.Personal) Then
				mInactive.Load(objStreamReader, intDataFileVersion)
			End If

		Catch ex As System.Exception
			mintNInfo = intNInfoStart
			ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
			Exit Sub
		Finally
			SecureClose(objStreamReader, objFileStream)
		End Try
	End Sub

	Friend Sub Sort()
		Dim i As Integer

		For i = 1 To mintNInfo
			mInfo(i).CalcSort()
		Next i

		' Sort keys are built just before sorting and freed right after, so they take no memory
		' between sorts.
		Call clsSort(Of clsGrammarInfo).Sort(mInfo, 1, mintNInfo, New clsCompareBySort, Nothing, 0, 100)

		For i = 1 To mintNInfo
			mInfo(i).DisposeSort()
		Next i
	End Sub


	''' <summary>
	''' Setting True registers the entry's hash in the inactive set; setting False removes it.
	''' </summary>
	Default Friend Property Deactivated(ByVal vInfo As clsGrammarInfo) As Boolean
		Get
			Return mInactive.HasItemOfHash(vInfo.Hash)
		End Get
		Set(ByVal value As Boolean)
			Dim NewInactive As clsGrammarInfosInactiveHashItem

			If value = True Then
				NewInactive = mInactive.ItemOfHash(vInfo.Hash, True)
			Else
				mInactive.RemoveItemOfHash(vInfo.Hash)
			End If
		End Set
	End Property


	Friend Function CompileAudio(ByVal vVLin As clsVLin, ByVal vStys As clsStys, ByVal vISOLangOfVLin As clsISOLang, ByVal vOtherISOLang As clsISOLang, ByVal vVFTargetISOLang As clsISOLang, ByVal veintAudioFormat As clsMediaTypeSources.menuAudioFormat, ByVal vOptionsOpt As clsOptionsOpt, ByVal vUser As clsUser, Optional ByVal veintSpellMode As menuSpellMode = menuSpellMode.None) As clsGrammarInfoResults
		Dim Results As New clsGrammarInfoResults
		Dim grtf As clsRTF
		Dim strText1 As String = ""
		Dim strText2 As String
		Dim strMainText As String = ""
		Dim strSpelled As String
		Dim strSpelledSpeakText As String

		'---------------------------------------------------------
		'1. schritt: grammatik-info-eintrag für präfix- und suffixbits suchen, aufsammeln und aus jeweiligem satz entfernen

		strText2 = ""
		grtf = New clsRTF
		grtf.FromVocFormat(vVLin.mstrText, "0", False, True, vStys)
		' An empty line yields an empty result with no lookups.
		If grtf.Length = 0 Then Return Results

		' This also removes prefix and suffix from grtf, so strMainText holds only the middle
		' part.
		CompileAudioGetBits(grtf, vStys, strText1, strMainText, strText2)

		'buchstabieren
		If veintSpellMode <> menuSpellMode.None Then
			strSpelledSpeakText = ""
			strSpelled = vStys.VocCapt(strMainText, vISOLangOfVLin, TriState.True, True)
			If vISOLangOfVLin.IsOldHebrew Then
				strSpelledSpeakText = clsTheoFonts.SpellUnicodeHebrew(strSpelled, veintSpellMode, " ")
			ElseIf vISOLangOfVLin.IsOldGreek Then
				strSpelledSpeakText = clsTheoFonts.SpellUnicodeGreek(strSpelled, veintSpellMode, " ")
			Else
				UnexpectedCase("")
			End If
			If Not String.IsNullOrEmpty(strSpelledSpeakText) Then strText2 &= strSpelledSpeakText
		End If

		'---------------------------------------------------------
		'2. schritt: gramm-info-einträge für prae und suffixbits alle aufsuchen und aufsammeln

		CompileAudioTreatBit(strText1, True, vISOLangOfVLin, vOtherISOLang, vVFTargetISOLang, veintAudioFormat, vOptionsOpt, vUser, Results)
		CompileAudioTreatBit(strText2, False, vISOLangOfVLin, vOtherISOLang, vVFTargetISOLang, veintAudioFormat, vOptionsOpt, vUser, Results)

		Return Results
	End Function
	''' <summary>
	''' Prefix is the run of leading characters whose style has mblnAutoAudDel; suffix is the like
	''' run at the end, never reaching past the prefix. For "ab XY cd" with "ab " and " cd" flagged:
	''' i = 3, prefix "ab", j stops at 4, suffix Mid(text, 6) trimmed to "cd". The RTF then loses
	''' "ab" and "cd" and is trimmed to "XY".
	''' </summary>
	Friend Shared Sub CompileAudioGetBits(ByVal vRTF As clsRTF, ByVal vStys As clsStys, ByRef rstrText1 As String, ByRef rstrTextMain As String, ByRef rstrText2 As String)
		Dim i As Integer
		Dim j As Integer

		i = 0
		rstrText1 = ""
		Do While (i < vRTF.Length)
			If vStys.ValidSty(AscW(vRTF.mstrSty(i))).mblnAutoAudDel Then
				i += 1
			Else
				If (i > 0) Then
					rstrText1 = Trim(vRTF.mstrText.Substring(0, i))
				End If
				Exit Do
			End If
		Loop
		' A line that is flagged throughout becomes prefix in full.
		If (i = vRTF.Length) Then rstrText1 = Trim(vRTF.mstrText)

		j = vRTF.Length - 1
		rstrText2 = ""
		Do While (j > i)
			If vStys.ValidSty(AscW(vRTF.mstrSty(j))).mblnAutoAudDel Then
				j -= 1
			Else
				If (j < vRTF.Length - 1) Then
					rstrText2 = Trim(Mid(vRTF.mstrText, j + 2))
				End If
				Exit Do
			End If
		Loop

		If Not String.IsNullOrEmpty(rstrText1) Then vRTF.DeleteFromRTF(1, rstrText1.Length)
		If Not String.IsNullOrEmpty(rstrText2) Then vRTF.DeleteFromRTF(vRTF.Length - rstrText2.Length + 1, rstrText2.Length)

		vRTF.Trim()

		rstrTextMain = vRTF.ToVocFormat(vStys, True, True, False)
	End Sub
	''' <summary>
	''' Walks the text from one-based position i. At each position, every entry is tried and the
	''' longest match wins; on a tie the earliest entry is kept because the test is strict. On no
	''' match, a whole letter or digit run is skipped, else one character. Then spaces and ) , . : ;
	''' are skipped.
	''' </summary>
	Private Sub CompileAudioTreatBit(ByVal vstrText As String, ByVal vblnIsPrefix As Boolean, ByVal vISOLangOfVLin As clsISOLang, ByVal vOtherISOLang As clsISOLang, ByVal vVFTargetISOLang As clsISOLang, ByVal veintAudioFormat As clsMediaTypeSources.menuAudioFormat, ByVal vOptionsOpt As clsOptionsOpt, ByVal vUser As clsUser, ByVal vResults As clsGrammarInfoResults)
		Dim i As Integer
		Dim j As Integer
		Dim intERG As Integer
		Dim ItemSel As clsGrammarInfo
		Dim strMatchTextSel As String
		Dim intMatchLength As Integer
		Dim ItemPos As clsGrammarInfo
		Dim strMatchTextPos As String
		Dim eintSpeakPosition As clsGrammarInfo.menuSpeakPosition

		If String.IsNullOrEmpty(vstrText) Then Exit Sub

		i = 1
		Do
			ItemSel = Nothing
			strMatchTextSel = ""
			intMatchLength = 0
			For j = 1 To mintNInfo
				ItemPos = mInfo(j)
				strMatchTextPos = ItemPos.CalcMatchText(vstrText, i, vISOLangOfVLin, vOtherISOLang, vVFTargetISOLang, intERG)
				If intERG > intMatchLength Then
					ItemSel = ItemPos
					intMatchLength = intERG
					strMatchTextSel = strMatchTextPos
				End If
			Next j

			If ItemSel IsNot Nothing Then
				'treffer
				eintSpeakPosition = ItemSel.SpeakPosition
				' BeforeMainText always goes to list 1; Normal follows the side it was found on;
				' any other position goes to list 2.
				If eintSpeakPosition = clsGrammarInfo.menuSpeakPosition.BeforeMainText Or (eintSpeakPosition = clsGrammarInfo.menuSpeakPosition.Normal And vblnIsPrefix) Then
					vResults.mList1.Add(CompileAudioCreateItem(ItemSel, strMatchTextSel, veintAudioFormat, vOptionsOpt, vUser))
				Else
					vResults.mList2.Add(CompileAudioCreateItem(ItemSel, strMatchTextSel, veintAudioFormat, vOptionsOpt, vUser))
				End If
				i += strMatchTextSel.Length
			Else
				'kein treffer
				If Char.IsLetterOrDigit(vstrText, i - 1) Then
					Do
						i += 1
						If i > vstrText.Length Then Exit Do
					Loop While (Char.IsLetterOrDigit(vstrText, i - 1))
				Else
					i += 1
				End If
			End If

			Do While (i <= vstrText.Length)
				Select Case vstrText.Chars(i - 1)
					Case " "c, ")"c, ","c, "."c, ":"c, ";"c
						i += 1
					Case Else
						Exit Do
				End Select
			Loop
		Loop While (i <= vstrText.Length)
	End Sub
	''' <summary>
	''' Audio always comes from the German audio sources. A speak text with neither a leading nor a
	''' trailing brace is first tried wrapped in braces, then as plain text. Returns Nothing when no
	''' source or file is found.
	''' </summary>
	Private Function CompileAudioCreateItem(ByVal vGrammarInfo As clsGrammarInfo, ByVal vstrAbbrevUsed As String, ByVal veintAudioFormat As clsMediaTypeSources.menuAudioFormat, ByVal vOptionsOpt As clsOptionsOpt, ByVal vUser As clsUser) As clsGrammarInfoResultListItem
		Dim MediaSrcs As clsMediaTypeSources = gInstallInfo.MediaSourcesOfLangAndType(clsISOLang.German, genuMT.Aud)
		Dim strText As String
		Dim strFile As String

		'offiziell: audio generieren
		If MediaSrcs Is Nothing Then Return Nothing
		strText = vGrammarInfo.SpeakText
		If Not StrBeginsWith(strText, mstrMETA_BRACKET_1, True) And Not StrEndsWith(strText, mstrMETA_BRACKET_2, True) Then
			strFile = MediaSrcs.GetFile(mstrMETA_BRACKET_1 & strText & mstrMETA_BRACKET_2, vUser.TempPath, veintAudioFormat, vOptionsOpt, clsMediaTypeSources.menuAllowSources.All)
			If Not String.IsNullOrEmpty(strFile) Then
				Return New clsGrammarInfoResultListItem(vGrammarInfo, vstrAbbrevUsed, strFile)
			End If
		End If

		'versuchen, ohne klammern
		strFile = MediaSrcs.GetFile(strText, vUser.TempPath, veintAudioFormat, vOptionsOpt, clsMediaTypeSources.menuAllowSources.All)
		If String.IsNullOrEmpty(strFile) Then Return Nothing
		Return New clsGrammarInfoResultListItem(vGrammarInfo, vstrAbbrevUsed, strFile)
	End Function
End Class
