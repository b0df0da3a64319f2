' Generates random misspelled variants of a text from per-language tables of rewrite rules, where
' each rule is a search pattern plus its replacement. SetPrefs builds the default tables by
' calling Clear and then, for each language, AddLang followed by AddEntry calls per level; Save
' and Load write and read the same tables as a line-based text file. SpellWrong loads the tables
' on first use when at most the general table exists, selects the matching language's table (or
' the general one at index 0) and applies randomly chosen rules level by level. A change mask
' keeps style tags and text already changed in the current pass from being rewritten. AddEntry
' files its rules under the language most recently added by AddLang, so AddLang must come first,
' after Clear.
Option Strict Off
Option Explicit On 
Friend Class clsSpellWrong
	
	'''''''''''''''''''''''''''''''''''''''''''''''''
	'Die Klasse clsSpellWrong dient zur Darstellung von
	'  Fehlern und Ausnahmen bei der Rechtschreibung.
	
	Friend Const mstrSWBetw As String = ("<+>" & vbCrLf)
	''' <summary>
	''' Per language index, a "*"-delimited name list such as "*Deutsch*German*"; SpellWrong looks
	''' for "*" &amp; lowercased caption &amp; "*" inside the lowercased list.
	''' </summary>
	Private mstrSWLangVar() As String
	''' <summary>
	''' Per language index, a "*"-delimited list of ISO codes in the same form, searched instead of
	''' the names when the language has a valid ISO code.
	''' </summary>
	Private mstrSWISOVar() As String
	''' <summary>
	''' Highest language index in use; Clear sets it to -1 so the first AddLang fills index 0.
	''' </summary>
	Private mintSWLangMax As Integer
	''' <summary>
	''' Highest level index; SpellWrong cycles its level index through 0, 1 and 2.
	''' </summary>
	Private mintSWLevelMax As Integer
	''' <summary>
	''' Rule patterns, 1-based. Outside Greek and Hebrew mode, V and K match one character from a
	''' class set, L and W also match a class character but every later L or W must repeat the first
	''' one, and a space matches a blank or punctuation; any other character is literal.
	''' </summary>
	Private mstrSWSearch() As String
	''' <summary>
	''' Replacement for each rule at the same index; a digit n inserts the n-th character of the
	''' matched text, any other character is inserted as it is.
	''' </summary>
	Private mstrSWModify() As String
	''' <summary>
	''' Number of rules stored in mstrSWSearch and mstrSWModify.
	''' </summary>
	Private mintNSW As Integer
	''' <summary>
	''' Capacity of the rule arrays; AddEntry grows it in steps of 40.
	''' </summary>
	Private mintMSW As Integer
	''' <summary>
	''' Indexed (level, language): first rule index of that level. A value of 0 marks a level never
	''' filled, and From greater than To marks an empty one.
	''' </summary>
	Private mintSWFrom(,) As Integer
	''' <summary>
	''' Indexed (level, language): last rule index of that level, inclusive.
	''' </summary>
	Private mintSWTo(,) As Integer
	
	''' <summary>
	''' After ReDim every From and To entry is 0, which SpellWrong treats as an empty level. The
	''' rule arrays are kept, but resetting mintNSW makes AddEntry overwrite them from index 1 on.
	''' </summary>
	Friend Sub Clear(ByVal vintM_LANG As Integer, ByVal vintM_LEVEL As Integer)
		
		'''''''''''''''''''''''''''''''''''''''''''''''''
		ReDim mstrSWLangVar(vintM_LANG)
		ReDim mstrSWISOVar(vintM_LANG)
		
		ReDim mintSWFrom(vintM_LEVEL, vintM_LANG)
		ReDim mintSWTo(vintM_LEVEL, vintM_LANG)
		mintSWLevelMax = vintM_LEVEL
		
		mintNSW = 0
		
		mintSWLangMax = -1
		
	End Sub
	
	
	
	''' <summary>
	''' Returns up to vintNResults variants of vstrOriginal separated by mstrSWBetw, each aiming at
	''' a random number of changes between vintNMisMin and vintNMisMax. vStys is used only to decide
	''' whether a Greek or Hebrew table applies.
	''' </summary>
	Friend Function SpellWrong(ByVal vstrOriginal As String, ByVal vLang As clsLanguage, ByVal vintNMisMin As Integer, ByVal vintNMisMax As Integer, ByVal vintNResults As Integer, ByVal vStys As clsStys) As String
		
		'''''''''''''''''''''''''''''''''''''''''''''''''
		Dim blnMatching, blnGrk, blnHeb, blnCaseSensitiv, blnLangOk As Boolean
		Dim i, ii, intParam(), intChange, intSearchLen As Integer
		Dim strSearch, strModify, strTemp, strText, strLastChr, strThisChr, strScanKey As String
		Dim intDirection, x, intI, intL As Integer
		Dim intScanLen, intFoundMax, intFound, intCngMax As Integer
		Dim lngFound As Integer
		Dim lngToDo As Integer
		Dim lngToD() As Integer
		Dim lngSpZ As Integer
		Dim lngResults As Integer
		Dim lng, intIndex, intPosition, intJ As Integer
		Dim strNN, strNK, strNV, strNew, strTemp2, strChangeMask As String
		
		
		strNN = ""
		strChangeMask = ""
		
		If (vstrOriginal = "") Or (vintNResults <= 0) Then
			SpellWrong = ""
			Exit Function
		End If
		
		ReDim intParam(0)
		
		' Tables are loaded on demand when no language beyond the general one is present.
		If mintSWLangMax <= 0 Then Call Load(modMain.gInstallInfo, True, Nothing)
		
		blnGrk = False
		blnHeb = False
		intI = 0
		' The search starts at 1, so the general table at index 0 stays selected in intI when
		' nothing matches. A matching Greek or Hebrew entry is taken only if some style in vStys
		' has the corresponding flag; otherwise the search goes on. Any other matching language
		' ends it at once.
		For intL = 1 To mintSWLangMax
			
			If vLang.ISOLang IsNot Nothing AndAlso vLang.ISOLang.IsValid Then
				blnLangOk = (InStr(LCase(mstrSWISOVar(intL)), "*" & Trim(vLang.ISOLang(True)) & "*", CompareMethod.Binary) <> 0)
			Else
				blnLangOk = (InStr(LCase(mstrSWLangVar(intL)), "*" & Trim(LCase(vLang.Caption)) & "*", CompareMethod.Binary) <> 0)
			End If
			
			If blnLangOk Then
				
				If InStr(LCase(mstrSWLangVar(intL)), "*griechisch*") > 0 Then
					If Not vStys Is Nothing Then
						For x = 0 To vStys.mintStyAdd1 - 1
							If vStys.mSty(x).IsBwGrk_ Then
								blnGrk = True
								intI = intL
								Exit For
							End If
						Next 
						If blnGrk Then Exit For
					End If
				ElseIf InStr(LCase(mstrSWLangVar(intL)), "*hebräisch*") > 0 Then 
					If Not vStys Is Nothing Then
						For x = 0 To vStys.mintStyAdd1 - 1
							If vStys.mSty(x).IsBwHeb_ Then
								blnHeb = True
								intI = intL
								Exit For
							End If
						Next 
						If blnHeb Then Exit For
					End If
				Else
					intI = intL
					Exit For
				End If
				
			End If
			
		Next 
		
		intIndex = 0
		
		' Fills the candidate pool lngToD(1..lngToDo) with every rule index of level 0. lngToD is
		' re-dimensioned only when a range is larger than any seen before, so a smaller level
		' reuses the bigger array.
		If (mintSWFrom(intIndex, intI) = 0) Or (mintSWFrom(intIndex, intI) > mintSWTo(intIndex, intI)) Then
			lngToDo = 0
		Else
			If (mintSWTo(intIndex, intI) - mintSWFrom(intIndex, intI) + 1) > intFoundMax Then
				intFoundMax = mintSWTo(intIndex, intI) - mintSWFrom(intIndex, intI) + 1
				ReDim lngToD(intFoundMax)
			End If
			lngToDo = 0
			For lngSpZ = mintSWFrom(intIndex, intI) To mintSWTo(intIndex, intI)
				lngToDo = lngToDo + 1
				lngToD(lngToDo) = lngSpZ
			Next 
		End If
		
		' lngResults counts the variants still to produce, and ii counts the attempts spent on
		' unchanged or duplicate variants. strNN starts with the separator so each stored variant
		' is enclosed by separators, which the duplicate check needs.
		lngResults = vintNResults
		ii = 0
		strNN = mstrSWBetw
		
		' intIndex and the pool are not reset here, so each variant continues with the level after
		' the last one used by the previous variant.
		Do 
			
			intCngMax = 0
			
			' Padding lets patterns that begin or end with a space match at the edges of the text;
			' the mask is built for the padded text.
			strText = (" " & vstrOriginal & " ")
			intScanLen = Len(strText)
			SpellWrongResetChangeMask(strChangeMask, strText, intScanLen)
			
			strLastChr = ""
			strScanKey = ""
			' Replaces the escapes "[H61]" and "[H63]" with single brackets and shortens the mask
			' by the same amount so text and mask stay aligned; i is then moved to the inserted
			' bracket so the search resumes after it.
			For intDirection = 1 To 2
				If intDirection = 1 Then
					strLastChr = "["
					strScanKey = "[H61]"
				Else
					strLastChr = "]"
					strScanKey = "[H63]"
				End If
				i = 0
				Do 
					i = InStr(i + 1, strText, strScanKey, CompareMethod.Binary)
					If i > 0 Then
						strText = Left(strText, i - 1) & strLastChr & Mid(strText, i + Len(strScanKey))
						strChangeMask = Left(strChangeMask, i - 1) & New String(" ", Len(strLastChr)) & Mid(strChangeMask, i + Len(strScanKey))
						i = i + Len(strLastChr) - 1
					End If
				Loop While i <> 0
			Next intDirection
			intScanLen = Len(strText)
			
			strTemp = LCase(strText)
			intPosition = 0
			' intJ is the number of kept changes this variant aims for.
			intJ = RndInt(vintNMisMin, vintNMisMax)
			' Each pass draws rules from one level, then moves to the next level (0, 1, 2, 0 …).
			' The loop stops after four passes or once intJ changes have been kept.
			Do 
				If lngToDo <> 0 Then
					Do 
						intFound = RndInt(1, lngToDo)
						
						lngFound = lngToD(intFound)
						strSearch = mstrSWSearch(lngFound)
						strModify = mstrSWModify(lngFound)
						strLastChr = Left(strSearch, 1)
						' A pattern starting with V, K, L or W is tried at every offset; otherwise
						' InStr jumps to the next occurrence of its literal first character. Greek
						' and Hebrew always use InStr on the text as written, so case counts
						' there.
						blnCaseSensitiv = (InStr("VKLW", strLastChr, CompareMethod.Binary) = 0) Or blnGrk Or blnHeb
						intSearchLen = Len(strSearch)
						intChange = 0
						lng = -1
						' lng is a 0-based offset: pattern character x is compared with text
						' character lng + x. InStr(lng + 2, …) - 1 finds the next occurrence after
						' lng and converts it back to 0-based.
						Do While lng + intSearchLen < intScanLen
							If blnCaseSensitiv Then
								If blnGrk Or blnHeb Then
									lng = InStr(lng + 2, strText, strLastChr, CompareMethod.Binary) - 1
								Else
									lng = InStr(lng + 2, strTemp, strLastChr, CompareMethod.Binary) - 1
								End If
								If lng < 0 Then Exit Do
							Else
								lng = lng + 1
							End If
							x = 0
							blnMatching = True
							' strNK and strNV hold the consonant first matched by L and the vowel
							' first matched by W. Later L or W characters must equal them, so
							' "VLL" needs a vowel followed by a doubled consonant.
							strNK = " "
							strNV = " "
							Do 
								x = x + 1
								strThisChr = Mid(strSearch, x, 1)
								If blnGrk Or blnHeb Then
									strScanKey = Mid(strText, lng + x, 1)
								Else
									strScanKey = Mid(strTemp, lng + x, 1)
								End If
								
								If blnGrk Then
									
									' In Greek mode a pattern space matches a blank or one of the
									' listed symbols; every other pattern character must match
									' exactly.
									Select Case strThisChr
										Case " "
											If InStr(" $%&()\*Ä@#", strScanKey, CompareMethod.Binary) Then
											Else
												blnMatching = False
												Exit Do
											End If
										Case Else
											If strThisChr <> strScanKey Then
												blnMatching = False
												Exit Do
											End If
									End Select
								ElseIf blnHeb Then 
									
									' Hebrew mode works like Greek mode, with its own set of
									' characters accepted for a pattern space.
									Select Case strThisChr
										Case " "
											If InStr(" `ÖÄ-", strScanKey, CompareMethod.Binary) Then
											Else
												blnMatching = False
												Exit Do
											End If
										Case Else
											If strThisChr <> strScanKey Then
												blnMatching = False
												Exit Do
											End If
									End Select
								Else
									
									' V and K accept any character of the set that Ty returns for
									' their string. L and W first accept a character from their
									' own sets and then require repeats.
									Select Case strThisChr
										Case "V"
											If InStr(Ty("aeiouäöüáéíóúàèìòùâêîôû§05500§"), strScanKey, CompareMethod.Binary) Then
											Else
												blnMatching = False
												Exit Do
											End If
										Case "K"
											If InStr(Ty("nstrdflmgkbhpwvcxyzjqßñ§05501§"), strScanKey, CompareMethod.Binary) Then
											Else
												blnMatching = False
												Exit Do
											End If
										Case " "
											If InStr(" ,.:-!?;", strScanKey, CompareMethod.Binary) Then
											Else
												blnMatching = False
												Exit Do
											End If
										Case "L"
											If strNK = " " Then
												If InStr(Ty("bcdfghjklmnpqrstvwxyzß§05502§"), strScanKey, CompareMethod.Binary) = 0 Then
													blnMatching = False
													Exit Do
												Else
													strNK = strScanKey
												End If
											Else
												If strNK <> strScanKey Then
													blnMatching = False
													Exit Do
												End If
											End If
										Case "W"
											If strNV = " " Then
												If InStr(Ty("aeiouäöü§05503§"), strScanKey, CompareMethod.Binary) = 0 Then
													blnMatching = False
													Exit Do
												Else
													strNV = strScanKey
												End If
											Else
												If strNV <> strScanKey Then
													blnMatching = False
													Exit Do
												End If
											End If
										Case Else
											
											If strThisChr <> strScanKey Then
												blnMatching = False
												Exit Do
											End If
									End Select
								End If
							Loop While x <> intSearchLen
							' A match is recorded only when its whole span is blank in the mask,
							' so it overlaps neither a style tag nor text changed earlier in this
							' pass. intParam is grown ten slots at a time rather than once per
							' match.
							If blnMatching Then
								If Trim(Mid(strChangeMask, lng + 1, intSearchLen)) = "" Then
									intChange = intChange + 1
									If intChange > UBound(intParam) Then ReDim Preserve intParam(intChange + 10)
									intParam(intChange) = lng
								End If
							End If
						Loop 
						' One recorded match is chosen at random; strTemp2 keeps the text so the
						' change can be undone.
						If intChange > 0 Then
							strTemp2 = strText
							lng = intParam(RndInt(1, intChange))
							strNew = Left(strText, lng)
							If Len(strModify) > 0 Then
								' Builds the replacement, taking digit-copied characters from the
								' lowercased copy outside Greek and Hebrew. Example "es >ess3" on
								' " des ": 'e' is found at position 3, so lng = 2, and "ess" plus
								' character 5 (" ") gives " dess ".
								For x = 1 To Len(strModify)
									strThisChr = Mid(strModify, x, 1)
									If strThisChr >= "1" And strThisChr <= "9" Then
										If blnGrk Or blnHeb Then
											strNew = strNew & Mid(strText, lng + DataInt(strThisChr, 0), 1)
										Else
											strNew = strNew & Mid(strTemp, lng + DataInt(strThisChr, 0), 1)
										End If
									Else
										strNew = strNew & strThisChr
									End If
								Next x
							End If
							
							' The first replaced character is uppercased when the original there
							' was unchanged by UCase (uppercase or not a letter). Example "ei>ai"
							' on " Ei ": lng = 1 and " ai" becomes " Ai". When both rule and
							' replacement start with a space, the same check is made one place
							' further on, where the word begins.
							If Not (blnGrk Or blnHeb) Then
								If Len(strNew) >= lng + 1 Then
									If Mid(strText, lng + 1, 1) = UCase(Mid(strText, lng + 1, 1)) Then
										Mid(strNew, lng + 1, 1) = UCase(Mid(strNew, lng + 1, 1))
									End If
								End If
								If Len(strNew) >= lng + 2 And strLastChr = " " And StrBeginsWith(strModify, " ", True) Then
									If Mid(strText, lng + 2, 1) = UCase(Mid(strText, lng + 2, 1)) Then
										Mid(strNew, lng + 2, 1) = UCase(Mid(strNew, lng + 2, 1))
									End If
								End If
							End If
							
							' The mask takes one "!" per replacement character, so its length
							' follows the text. Example "ck>k" on " Zucker " gives " Zuker " with
							' "!" at position 4.
							strText = strNew & Mid(strText, lng + 1 + intSearchLen)
							strChangeMask = Left(strChangeMask, lng) & New String("!", Len(strModify)) & Mid(strChangeMask, lng + 1 + intSearchLen)
							' A change that restores the original or leaves only blanks is undone.
							' Only kept changes count toward intJ, and strTemp is refreshed so
							' later matches see them.
							If strText = vstrOriginal Or Trim(strText) = "" Then
								strText = strTemp2
							Else
								intPosition = intPosition + 1
								strTemp = LCase(strText)
							End If
							intScanLen = Len(strText)
						End If
						' Moving the last pool entry into the drawn slot removes the rule, so each
						' rule is tried at most once per pass and the pass ends when the pool is
						' empty.
						lngToD(intFound) = lngToD(lngToDo)
						lngToDo = lngToDo - 1
					Loop Until intPosition >= intJ Or lngToDo = 0
				End If
				intCngMax = intCngMax + 1
				' Rebuilds the pool for the next level in the same way as for level 0.
				intIndex = intIndex + 1
				If intIndex > 2 Then intIndex = 0
				
				If (mintSWFrom(intIndex, intI) = 0) Or (mintSWFrom(intIndex, intI) > mintSWTo(intIndex, intI)) Then
					lngToDo = 0
				Else
					If (mintSWTo(intIndex, intI) - mintSWFrom(intIndex, intI) + 1 > intFoundMax) Then
						intFoundMax = mintSWTo(intIndex, intI) - mintSWFrom(intIndex, intI) + 1
						ReDim lngToD(intFoundMax)
					End If
					lngToDo = 0
					For lngSpZ = mintSWFrom(intIndex, intI) To mintSWTo(intIndex, intI)
						lngToDo = lngToDo + 1
						lngToD(lngToDo) = lngSpZ
					Next 
				End If
				
				' Resetting the mask lets the next pass rewrite text changed earlier; only style
				' tags stay protected.
				SpellWrongResetChangeMask(strChangeMask, strText, intScanLen)
				
			Loop Until intCngMax > 3 Or intPosition >= intJ
			' Writes every bracket outside a style tag back in escaped form, including brackets
			' that rules produced, and marks the inserted span with "." in the mask.
			If Len(strText) > 2 Then
				
				i = 0
				Do 
					i = i + 1
					If i > Len(strText) Then Exit Do
					
					If Not StrContainsAt(strChangeMask, i, "s", True, 0) Then
						strThisChr = Mid(strText, i, 1)
						If strThisChr = "[" Then
							strText = Left(strText, i - 1) & "[H61]" & Mid(strText, i + Len("["))
							strChangeMask = Left(strChangeMask, i - 1) & New String(".", Len("[H61]")) & Mid(strChangeMask, i + Len("["))
							i = i + (Len("[H61]") - Len("["))
						Else
							If strThisChr = "]" Then
								strText = Left(strText, i - 1) & "[H63]" & Mid(strText, i + Len("]"))
								strChangeMask = Left(strChangeMask, i - 1) & New String(".", Len("[H63]")) & Mid(strChangeMask, i + Len("]"))
								i = i + (Len("[H63]") - Len("]"))
							End If
						End If
					End If
					
				Loop
				
				' A padding space is removed only while its mask position is still blank; padding
				' that a rule rewrote stays.
				If StrBeginsWith(strChangeMask, " ", True) Then strText = Mid(strText, 2)
				If modCommonVar.StrEndsWith(strChangeMask, " ", True) Then strText = Left(strText, Len(strText) - 1)
				
				' And binds tighter than Or: the variant is stored if it differs from the original
				' and is not yet stored, or once ii has reached vintNResults. Otherwise ii and
				' lngResults both rise and the attempt repeats. Example: with 3 results and 2
				' duplicates, the loop runs five times.
				If (strText <> vstrOriginal) And InStr(strNN, mstrSWBetw & strText & mstrSWBetw, CompareMethod.Binary) = 0 Or ii >= vintNResults Then strNN = strNN & strText & mstrSWBetw Else ii = ii + 1 : lngResults = lngResults + 1
			End If
			lngResults = lngResults - 1
		Loop While lngResults > 0
		
		' Strips the outer separators so the result is a plain separator-joined list.
		If StrBeginsWith(strNN, mstrSWBetw, True) Then strNN = Mid(strNN, Len(mstrSWBetw) + 1)
		
		If modCommonVar.StrEndsWith(strNN, mstrSWBetw, True) Then strNN = Left(strNN, Len(strNN) - Len(mstrSWBetw))
		
		SpellWrong = strNN
		
	End Function
	
	
	''' <summary>
	''' Makes the mask all blanks and fills each span from "[sty " to the next "]" with "s".
	''' Example: " a[sty x]b " marks positions 3 to 9. A "[sty " without a later "]" is left
	''' unmarked.
	''' </summary>
	Private Shared Sub SpellWrongResetChangeMask(ByRef rstrChangeMask As String, ByVal vstrText As String, ByVal vintTLen As Integer)
		
		'''''''''''''''''''''''''''''''''''''''''''''''''
		Dim intSp As Integer
		Dim i As Integer
		
		rstrChangeMask = New String(" ", vintTLen)
		intSp = 0
		Do 
			intSp = InStr(intSp + 1, vstrText, "[sty ", CompareMethod.Binary)
			If intSp > 0 Then
				i = InStr(intSp + Len("[sty "), vstrText, "]", CompareMethod.Binary)
				If i > 0 Then Mid(rstrChangeMask, intSp, i - intSp + 1) = New String("s", i - intSp + 1)
			End If
		Loop While intSp <> 0
		
	End Sub
	
	
	''' <summary>
	''' The arrays must already have room for the new index, as sized by Clear or Load.
	''' </summary>
	Friend Sub AddLang(ByVal vstrLangSum As String, ByVal vstrISOSum As String)
		
		'''''''''''''''''''''''''''''''''''''''''''''''''
		mintSWLangMax = mintSWLangMax + 1
		mstrSWLangVar(mintSWLangMax) = vstrLangSum
		mstrSWISOVar(mintSWLangMax) = vstrISOSum
		
	End Sub
	
	''' <summary>
	''' Parses "search&gt;modify/" pieces, so "ei&gt;ai/ai&gt;ei/" adds two rules. "%" is stored as
	''' "/". A piece with no "&gt;" before its "/" is skipped, and text after the last "/" is
	''' ignored. From is set to mintNSW + 1 first, so input without rules gives From &gt; To.
	''' </summary>
	Friend Sub AddEntry(ByVal vintILevel As Integer, ByVal vstrDS As String)
		
		'''''''''''''''''''''''''''''''''''''''''''''''''
		Dim i, ii, iii As Integer
		
		
		mintSWFrom(vintILevel, mintSWLangMax) = mintNSW + 1
		
		Do 
			ii = i + 1
			i = InStr(i + 1, vstrDS, "/", CompareMethod.Binary)
			If i > 0 Then
				iii = InStr(ii, vstrDS, ">", CompareMethod.Binary)
				If (iii > 0) And (iii < i) Then
					mintNSW = mintNSW + 1
					If mintNSW > mintMSW Then
						mintMSW = mintMSW + 40
						ReDim Preserve mstrSWSearch(mintMSW)
						ReDim Preserve mstrSWModify(mintMSW)
					End If
					mstrSWSearch(mintNSW) = modCommonVar.SReplace(Mid(vstrDS, ii, iii - ii), "%", "/", False)
					mstrSWModify(mintNSW) = modCommonVar.SReplace(Mid(vstrDS, iii + 1, i - iii - 1), "%", "/", False)
				End If
			End If
		Loop While i <> 0
		mintSWTo(vintILevel, mintSWLangMax) = mintNSW
		
	End Sub
	
	
	''' <summary>
	''' Writes two header numbers, the three counts, and then for each language its name list
	''' followed by each level's From, To and search/modify pairs. Load reads the file in this same
	''' order.
	''' </summary>
	Friend Sub Save(ByVal vFile As clsFile)
		
		'''''''''''''''''''''''''''''''''''''''''''''''''
		Dim FS As IO.FileStream = Nothing
		Dim SR As IO.StreamWriter = Nothing
		Dim i, j, N As Integer
		Try
			vFile.CreateDirectory()
			
			FS = New IO.FileStream(vFile.PathFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
			SR = New IO.StreamWriter(FS, gencIO)
			
			SR.WriteLine(DataStr(30000))
			SR.WriteLine(DataStr(40050))
			SR.WriteLine(DataStr(mintSWLangMax))
			SR.WriteLine(DataStr(mintSWLevelMax))
			SR.WriteLine(DataStr(mintNSW))
			
			For i = 0 To mintSWLangMax
				SR.WriteLine(IOText(mstrSWLangVar(i)))
				For j = 0 To mintSWLevelMax
					SR.WriteLine(DataStr(mintSWFrom(j, i)))
					SR.WriteLine(DataStr(mintSWTo(j, i)))
					For N = mintSWFrom(j, i) To mintSWTo(j, i)
						SR.WriteLine(modCommonFile.IOText(mstrSWSearch(N)))
						SR.WriteLine(modCommonFile.IOText(mstrSWModify(N)))
					Next 
				Next 
			Next 
			
		Catch ex As Exception
			ErrorMsg(genuErrorLevel.High, ex, vFile.PathFile, "")
		Finally
			SecureClose(SR, FS)
		End Try
		
	End Sub
	
	''' <summary>
	''' Resolves the SpellWrong file from the install info and user, then delegates to the other
	''' Load.
	''' </summary>
	Friend Sub Load(ByVal vInstallInfo As clsInstallInfo, ByVal vblnSetPrefsIfNotFound As Boolean, Optional ByVal vUser As clsUser = Nothing)
		
		'''''''''''''''''''''''''''''''''''''''''''''''''
		Load(vInstallInfo.meintVersion, vblnSetPrefsIfNotFound, vInstallInfo.File(clsFile.menuType.SpellWrong, vUser))
		
	End Sub
	
	''' <summary>
	''' Returns 0 after a complete read and -1 otherwise; versions V1 and V2 are rejected.
	''' </summary>
	Friend Function Load(ByVal veintVersion As modMain.genuVersion, ByVal vblnSetPrefsIfNotFound As Boolean, ByVal vFile As clsFile) As Integer
		
		'''''''''''''''''''''''''''''''''''''''''''''''''
		
		Load = -1
		
		Select Case veintVersion
			Case modMain.genuVersion.V1, modMain.genuVersion.V2
				
				UnexpectedCase("")
				Exit Function
				
			Case Else
				
				Dim FS As IO.FileStream = Nothing
				Dim SR As IO.StreamReader = Nothing
				Dim i, j, N As Integer
				Dim dummy, dummy2 As Integer
				
				' When the file is missing and defaults are requested, SetPrefs fills the tables
				' and the result is still -1.
				If vblnSetPrefsIfNotFound And Not vFile.Found Then
					Call SetPrefs()
					Exit Function
				End If
				
				Try
					
					FS = New IO.FileStream(vFile.PathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
					SR = New IO.StreamReader(FS, gencIO)
					
					dummy = DataInt(SR.ReadLine, 0)
					dummy2 = DataInt(SR.ReadLine, 0)
					
					' The file is refused when its first header number is above 40050.
					If 40050 < dummy Then
						Call VersionError(vFile.PathFile, dummy)
						Exit Function
					End If
					
					mintSWLangMax = DataInt(SR.ReadLine, 0)
					mintSWLevelMax = DataInt(SR.ReadLine, 0)
					mintNSW = DataInt(SR.ReadLine, 0)
					' Capacity is set to exactly the stored count, so the next AddEntry grows the
					' arrays by 40.
					mintMSW = mintNSW
					
					ReDim mintSWFrom(mintSWLevelMax, mintSWLangMax)
					ReDim mintSWTo(mintSWLevelMax, mintSWLangMax)
					ReDim mstrSWLangVar(mintSWLangMax)
					ReDim mstrSWISOVar(mintSWLangMax)
					ReDim mstrSWSearch(mintMSW)
					ReDim mstrSWModify(mintMSW)
					
					' From and To are read before their rules, and the rules are stored at exactly
					' those indices.
					For i = 0 To mintSWLangMax
						mstrSWLangVar(i) = IOTextRestore(SR.ReadLine)
						For j = 0 To mintSWLevelMax
							mintSWFrom(j, i) = DataInt(SR.ReadLine, 0)
							mintSWTo(j, i) = DataInt(SR.ReadLine, 0)
							For N = mintSWFrom(j, i) To mintSWTo(j, i)
								mstrSWSearch(N) = IOTextRestore(SR.ReadLine)
								mstrSWModify(N) = IOTextRestore(SR.ReadLine)
							Next 
						Next 
					Next 
					
					Load = 0
					
				Catch ex As Exception
					ErrorMsg(genuErrorLevel.High, ex, vFile.PathFile, "")
				Finally
					SecureClose(SR, FS)
				End Try
				
		End Select
		
	End Function
	
	''' <summary>
	''' Clear(8, 2) makes room for languages 0 to 8 and levels 0 to 2; nine languages follow, with
	''' the general table first. Level 0 holds multi-character rewrites, and the later levels hold
	''' shorter, more general edits.
	''' </summary>
	Friend Sub SetPrefs()
		
		'''''''''''''''''''''''''''''''''''''''''''''''''
		Dim strTemp As String
		
		Call Clear(8, 2)
		
		'*****************************************************************
		
		AddLang("*generell*", "")
		' Example: "Vnn>1n" turns a vowel followed by "nn" into that vowel plus a single "n".
		strTemp = "Vnn>1n/Vss>1s/VLL>12/Kw>1v/ei>ai/ai>ei/ck>k/w>v/v>w/Vn>1nn/itt>it/Kz>1s/es >ess3/el >ell3/VhV>13/"
		strTemp = strTemp & "Vg >1k3/Vpp >1p4/ea>a/é >ee2/Ko >1a /Ka >1o /ó>o/ú>u/é>è/cce>che/cci>chi/che>cce/chi>cci/cc>c/"
		strTemp = strTemp & "ch>c/b>p/p>b/d>t/t>d/g>k/k>g/ie>ei/ei>ie/z>c/VKK>132/ph>f/oo>ou/VLLV>124/i>y/y>i/"
		AddEntry(0, strTemp)
		strTemp = "ch>c/b>p/p>b/d>t/t>d/g>k/k>g/ie>ei/ei>ie/z>c/VKK>132/ph>f/oo>ou/VLLV>124/i>y/y>i/"
		AddEntry(1, strTemp)
		strTemp = "V>a/V>e/V>i/V>o/V>u/V>/KK>2/VV>1/K>/V>/VKKV>124/K>11/ >/"
		AddEntry(2, strTemp)
		
		'*****************************************************************
		
		AddLang("*Deutsch*German*" & "Deutsch (Österreich)*Österreichisch*Austrian*German (Austria)*" & "Schweizerdeutsch*Schweizer-Deutsch*Deutsch (Schweiz)*Swiss German*German (Switzerland)*" & "allemand*tedesco*aléman*", "*" & "deu*" & "gsw*bar*frr*frs*fry*gsw*nds*pfl*swg*sxu*szl*vmf*wep*")
		strTemp = "eKV>eh23/VnK>1nn3/Vn >1nn /oKV>oh23/v>f/npf>nf/mpf>mf/eu>äu/äu>eu/et >ett/aKV>ah23/Vnn>1n/VhK>13/Vss>1s/"
		strTemp = strTemp & "VLL>12/eK >eh23/Kw>1v/öKV>öh23/Vs >1ss3/Vrd>1rrd/ei>ai/ai>ei/VrK>1rr3/VfK>1ff3/ie>ieh/Vmm>1m/"
		strTemp = strTemp & "ag >ak3/Vh >13/st>scht/ck>k/ck>kk/aK >ah23/ie>i/cht >ch4/Ks>1ß/hen >hn4/w>v/Vn>1nn/Ken>1n/VlK>1ll3/"
		strTemp = strTemp & "itt>it/Kz>1s/eo>eho/ete>ette/VmK>1mm3/ig >ik3/oKV>oh23/oKK>o223/ng >nk3/att>at/sch>sh/nk>ng/ f>1ph/"
		strTemp = strTemp & "Vt >1d3/Vd >1t3/Vg >1k3/Vk >1g3/es >ess3/äh>e/äh>eh/ea>e-a/VlK>1ll3/ll>l/el >ell3/VhV>13/KfV>1v3/"
		strTemp = strTemp & "ar >a3/rdV>rt3/u >uh2/VkK>1ck3/nd >nt3/Kb >1p3/üK>üh2/Vg >1k3/Vg >1ck3/Vll >1l4/nächst>nest/erk>ek/"
		strTemp = strTemp & "stz>13/ntl>13/Ker >1a4/tz>z/tz>ttz/ndt>nt/Vnd >1ndt4/VffK>1f4/Vm >1m3 /Vpp >1p4/ngt>nkt/lgt>lkt/"
		strTemp = strTemp & "VrsV>1s4/gt >kt3/Vg >1k3/ntK>n3/ea>a/erK>a3/tzt>z/spr>schpr/str>schtr/ngK>n3/eKK>ä23/"
		strTemp = strTemp & "Vst>1ßt/cht >ch4/pt>t/eKen>e2em/eiKen>ei3em/eiKem>ei3en/ieKen>ie3em/ieKem>ie3en/ahr>ah/eu>oi/"
		
		AddEntry(0, strTemp)
		strTemp = "ch>c/pf>f/b>p/p>b/d>t/t>d/g>k/k>g/ie>ei/ei>ie/sch>s/z>c/VKK>132/"
		AddEntry(1, strTemp)
		strTemp = "V>a/V>e/V>i/V>o/V>u/V>/KK>2/K>/V>/K>11/ >/"
		AddEntry(2, strTemp)
		
		'*****************************************************************
		
		AddLang("*Englisch*Englisch (Vereinigtes Königreich)*" & "Englisch (Schottland)*Englisch (Wales)*Englisch (UK)*Englisch (GB)*" & "Britisch*Britisches Englisch*Amerikanisches Englisch*Englisch (USA)*Amerikanisch*Englisch (Amerika)*" & "English*British English*American English*English (Scotland)*English (Wales)*" & "anglais*inglese*inglés*", "*eng*engUS*engAE*")
		strTemp = "tion>ton/ral >rial /comm>com/cial>cal/mitt>mit/cial>ical/miss>mis/sion>son/pment>pement/tion>ton/"
		strTemp = strTemp & "ance>ence/mime>mine/ai>ay/ionn>ion/bility >blity7/sity >sty5/nal >nel4/ies >ys4/"
		strTemp = strTemp & "ently >antly6/eist >iest5/al >ol3/ol >al3/cking >cing6/ck>c/ite>ate/al >el3/al >le3/le >al3/"
		strTemp = strTemp & "el >al3/ogue >ouge5/tary >tery5/tary >terry5/ce>se/gue >ge4/tic >thic4/mpV>mph3/al >ale3/"
		strTemp = strTemp & "eus >us4/ay >ey3/ey >ay3/ph>p/Kea>1ee/ou>u/per>par/VmV>1mm3/VmmV>1m4/ely >elly4/"
		strTemp = strTemp & "VKeKe>12a4e/tly >tely4/ough >ought5/ought>ough/cc>c/VcV>1cc3/nce >nse4/nse >nce4/nce >nts4/"
		strTemp = strTemp & "ent>ant/ei>ie/ie>ei/Vse >1ze4/Vze >1se4/ve >v3/ci>si/si>ci/age>aje/Vge>1dge/nju>ndju/"
		strTemp = strTemp & "cc>x/x>cc/ily >ely4/ily >elly4/ily >aly4/cc>c/ous>us/ss>s/ion >ian4/ece>ese/ in>1un/inn>in/"
		strTemp = strTemp & "ite>ait/ight>ite/ite>ight/ise>ice/op >ope3/Kel>1al/pp>p/VpV>1pp3/erly >elly5/erly >ally5/"
		strTemp = strTemp & "ally >arly5/VrV>1rr3/rr>r/VlV>1ll3/us >as3/ee>ei/ei>ee/ze >s3/VrrV>1rr4/oo>o/"
		strTemp = strTemp & "cip>cep/rh>r/app>ap/iat>it/ill >il4/ea>e/ouKt>ought/ought>out/ar >are3/VffV>1f4/Kan>1en/"
		strTemp = strTemp & " de>1di/ be>1bi/ei>ea/iKe >i24/sy >cy3/nsi>nci/x>gs/ue>u/uly>uely/bly>bally/ere>air/air>ere/"
		strTemp = strTemp & "KKe >12ee4/ow>ouw/KuK>1a3/mn >m3/KiK>1ee3/oa>ou/k>c/ough>ow/augh>auf/the>thee/ai>ei/Vlu>1liu/"
		strTemp = strTemp & "Vmp>1mmp/Vnt>1nnt/ien>en/wha>who/Kut>1at/VKe >124/ee>ea/ond>end/on >en3/VrdV>1d4/ess >es4/"
		strTemp = strTemp & "qu>cu/ist>isst/ wh>1w/v>w/dth>th/cu>qu/Kes >1s4/VdgV>1g4/ow>ouw/ome>ame/tio>shio/yi>iy/"
		strTemp = strTemp & "thr>tr/imm>inm/Kely >1ly5/eat>ate/ence>ance/ re>1ri/VnnV>1n4/oun>own/jaK>jai3/VllV>1l4/ow>au/"
		strTemp = strTemp & " inK>1inn4/KeKK>1a34/n't>not/wa>wo/Kn >1ne3/thK>t3/KaKe>1ai3e/ves >fs4/ang>eng/y>i/ich>itch/"
		strTemp = strTemp & "itch>ich/ to>1two/ toK>1too4/ of >1off4/Kui>1i/cess>sec/ful >full /ould>oud/"
		Call AddEntry(0, strTemp)
		strTemp = "ph>f/cc>cs/ou>au/th>s/oo>u/en>an/nd >nt3/Vd >1t3/gh>f/ace >ais4/con>kon/VKKV>124/VKK>132/"
		AddEntry(1, strTemp)
		strTemp = "V>a/V>e/V>i/V>o/V>u/V>/KK>2/K>/V>/K>11/ >/"
		AddEntry(2, strTemp)
		
		'*****************************************************************
		
		AddLang("*Französisch*French*Französisch (Frankreich)*French (France)*Francais*français*francese*francés*", "*fra*")
		strTemp = "com>con/end>ed/er >e3/é>e/è>é/â>a/û>u/e>é/eux >eus4/ du >1de le4/ duq>1de leq/air>er/ir >ier3/"
		strTemp = strTemp & "aud>auld/moi>moa/elle>ele/elle>ell/ais >ai4/ais >ait4/end>and/ous >ou4/ez >es3/ la >1le4/"
		strTemp = strTemp & " le >1la4/ l'>1le / l'>1la /on >om3/aud >ot4/ot >aud3/ent >and4/ent >ant4/ent >e4/ hV>13/"
		strTemp = strTemp & "ans >an4/ous >out4/out >ous4/out >oud4/is >ie3/is >i3/ un >1une4/eau>ot/eau>o/enK>enn3/"
		strTemp = strTemp & " une >1un5/Kv>1w/cea>sa/ce>c/ai>e/es >e3/VKes >12s5/es >ez3/ons >ont4/ons >on4/ais >aise4/"
		strTemp = strTemp & "aise >ais5/êt>est/êt>e/ont >ons4/ont >on4/ s'>1se / se >1s'/emp>amp/amp>emp/ont>on/KVrt>12t/"
		strTemp = strTemp & "VnnV>1n4/VssV>1s4/VllV>1l4/VrrV>1r4/VffV>1f4/VnV>1nn3/VsV>1ss3/VlV>1ll3/VfV>1ff3/"
		strTemp = strTemp & "que>qe/est>esst/ord>orrd/el >elle3/er >ers3/c'e>ce e/jou>jo/emp>app/eus>ois/o >ot2/z>s/"
		strTemp = strTemp & "tion>sion/iss>is/ mon>1mes/agi>adgi/gue>ge/qua>qa/gn>ni/ci>si/erK>err3/que>ce/ck>c/aie>eie/"
		strTemp = strTemp & "aie>aia/y>i/ai>ay/chou>chu/Vill>1li/qui>ci/ ra>1re/as >ase3/ée >ee3/ée>eé/ée >é/ph>f/"
		strTemp = strTemp & "ond >onds4/eux>eus/que>qui/qui>que/ om>1hom/KKou>12u/VppV>1p4/VpV>1pp3/ier >ir4/mps>mp/"
		strTemp = strTemp & "ts >t3/eur >euse4/euse >eur5/eur >eure4/tié>té/té>tie/té>tié/ance>ence/esse >ette5/"
		strTemp = strTemp & "ette >esse5/ffr>phr/ati>acti/oir >oire4/Ku >1ut3/Ki >1it3/gn>nn/nn>gn/ye >ie3/ai >ais3/"
		strTemp = strTemp & "ai >ait3/ai >aient3/aient >ai6/aient >ait6/ait >ais4/ait >ai4/mes >tes4/tes >mes4/ay>ai/"
		strTemp = strTemp & "ils >il4/ai >é3/é >ai2/ée >ait3/ée >ai3/ons >ez4/ont >ent4/iss>isc/VttV>1t4/eurs >eur5/"
		strTemp = strTemp & "eye>aye/ie>ei/oy>ay/ienne >ien6/ien >iens4/ien >ienne4/ôt>ost/uoi>ua/ien >ia4/Ks >13/"
		strTemp = strTemp & "KKes >12s5/ a >1à3/ à >1a3/ est >1et5/ et >1est4/ler >lier4/aux >au4/"
		AddEntry(0, strTemp)
		strTemp = "ou>u/"
		AddEntry(1, strTemp)
		strTemp = "V>a/V>e/V>i/V>o/V>u/VV>1/KK>2/K>/K>11/ >/VKK>132/"
		AddEntry(2, strTemp)
		
		'*****************************************************************
		
		AddLang("*Spanisch*Spanish*Espanol*Español*Portugiesisch*Portuguese*Brasilianisch*" & "espagnol*spagnolo*español*castellano*", "*" & "spa*por*")
		strTemp = "ada >ade4/aje >ag4 /ante >ant5/ancia >anz6/ario >ar5/asis >ase5/ación >ation6/"
		strTemp = strTemp & "é >ee2/ente >ent5/encia >enz6/ete >et4/eta >et4/geno > gen5/gono >gon5/"
		strTemp = strTemp & "ero >ier4/ca >co3/co > ca3/ción >tión5/ó>o/ú>u/osis >ose5/tro >ter4/Ko >1us3/"
		strTemp = strTemp & "VieV>1e4/rr>r/é>e/VzV>1s3/io >ia3/ia >io3/VpV>1pp3/ll>l/VlV>1ll3/guV>g3/"
		strTemp = strTemp & "VctV>1tt4/qui>ci/quí>cí/igo >ico4/iga >ica4/ico >igo4/VbVLL>1v345/den>din/ito >icto4/"
		strTemp = strTemp & "dura >tura5/cue>que/ enK>1in4/ esc>1sc/VchV>1j4/KaiK>1a4/al >ale3/ete >ette4/cia>zia/"
		strTemp = strTemp & "fie>fe/j>ch/ibr>ivr/ ll>1l/VrV>1rr3/zar >sar4/KuK>1o3/lón>lión/á>a/VcV >1cc34/"
		strTemp = strTemp & "VtV >1tt34/Kia >1a4/sc>sk/VnV>1nn3/nn>n/ ai>1i/lc>lk/amn>ann/anK>am3/dad >dat4/"
		strTemp = strTemp & " anti>1a/istic>ic/ico >istico4/ica >istica4/zt>st/ct>tt/ocho >occo5/ear >ar4/"
		strTemp = strTemp & "VdV>1dd3/ ci>1chi/Vci>1chi/culV >c45/izar >ar5/ cia>1scia/asi>assi/dor >tor4/inc>ic/"
		strTemp = strTemp & "rse >r4/itar >icar5/icar >itar5/cuV>c3/arar >ar5/ des>1dis/ible >able5/Koso >1ioso5/"
		strTemp = strTemp & "ñV>ni2/fic>fec/cista >co6/ est>1st/ enKK>145/imn>ymn/ismo >ia5/ imp>1inp/tativ>tiv/"
		strTemp = strTemp & "VgV>1j3/isio>issio/Vfi>1ffi/Kado >1o5/ar >arse3/sgo >sco4/sin>syn/cc>c/"
		strTemp = strTemp & "obr>opr/VcK>13/cc>z/ hV>13/Vge>1gue/Vca>1cua/Vgo>1guo/illV>illi4/ sus>1subs/"
		strTemp = strTemp & "iamente >io8/io >iamente3/ los >1las5/ de >1/ cua>1qua/ los >1las5/ las >1los5/"
		strTemp = strTemp & "rme >r4/rle >r4/as >os3/os >as3/"
		AddEntry(0, strTemp)
		strTemp = "i>y/cV>ch2/VfV>1ph3/e>é/o>ó/a>á/b>v/v>b/VLLV>124/u>ú/VKK>132/"
		AddEntry(1, strTemp)
		strTemp = "V>a/V>e/V>i/V>o/V>u/VV>1/KK>2/K>/K>11/ >/"
		AddEntry(2, strTemp)
		
		'*****************************************************************
		
		AddLang("*Italienisch*Italian*Italiano*italien*", "*ita*")
		strTemp = "Vmmo >Vmo5/ii >i3/vo >vi3/ hV>13/è>e/ e >1è3/qui>que/ù>u/iu>iù/erò >erà4/erà >erò4/irò >irà4/"
		strTemp = strTemp & "irà >irò4/ebbe>ebe/èbbe>èbe/ando >endo5/endo >ando5/ato >ata4/ata >ato4/gno>gnio/gna>gnia/"
		strTemp = strTemp & "gno>nio/gna>nia/che>ce/chi>ci/ce>che/ci>chi/ghe>ge/ghi>gi/ge>ghe/gi>ghi/scV>sch3/Vste >1te5/"
		strTemp = strTemp & "cc>c/gg>g/ffK>f3/ll>l/gl>l/ cui>1qui/ qua>1cua/ que>1cue/Vli>1gli/sco>scho/gnu>niu/sche>sce/"
		strTemp = strTemp & "etta>eta/z>s/ie>e/ili>illi/ qui>1cui/zz>z/ avv>1adv/ da >1di4/ di >1da4/ in >1a4/ a >1in3/"
		strTemp = strTemp & " per >1a5/ lo >1il4/ ho >1o4/ dell>1235/ sull>1235/ all>124/ dei >1/au>aù/amente >a7/"
		AddEntry(0, strTemp)
		strTemp = "ch>c/b>p/p>b/d>t/t>d/c>k/k>c/c>g/g>c/ie>ei/ei>ie/z>c/VKK>132/VLLV>124/Ko >1a3/Ka >1o3/"
		AddEntry(1, strTemp)
		strTemp = "V>a/V>e/V>i/V>o/V>u/V>/KK>2/VV>1/K>/V>/VKKV>124/K>11/ >/giV>j3/"
		AddEntry(2, strTemp)
		
		'*****************************************************************
		
		AddLang("*Latein*Lateinisch*Latin*latino*latín*", "*" & "lat*")
		strTemp = "ere >are4/ere >ire4/are >ere4/are >ire4/ire >ere4/ire >are4/us >as3/as >us3/ilis >ile5/nct>ngt/"
		strTemp = strTemp & "ae >a3/ei >e3/str>st/spr>sp/oe>o/x>g/con>cum/ium >um4/res >ris4/ris >res4/nt>t/cio>zio/tio>zio/"
		strTemp = strTemp & "x>cs/VrrV>124/VnnV>124/VppV>124/VddV>124/VttV>124/cc>c/gg>g/abs>ass/mn>nn/qu>cu/gn>ng/ h>1/"
		strTemp = strTemp & "Vmmo >1mo5/ii >i3/vo >vi3/ hV>13/qui>que/"
		strTemp = strTemp & "ato >ata4/ata >ato4/gno>gnio/gna>gnia/gno>nio/gna>nia/ce>che/ci>chi/ge>ghe/gi>ghi/"
		strTemp = strTemp & "scV>sch3/Vste >1te5/ffK>f3/ll>l/ cui>1qui/ qua>1cua/ que>1cue/Vli>1gli/sco>scho/gnu>niu/"
		strTemp = strTemp & "etta>eta/ie>e/ili>illi/ qui>1cui/ in >1a4/ a >1in3/ circum>1inter/ ad>1ab/"
		strTemp = strTemp & " per >1a5/ inter>1intra/ intra>1inter/ prae>1ante/ ante>1prae/ pro>1per/ per>1pro/ trans>1inter/"
		AddEntry(0, strTemp)
		strTemp = "b>p/p>b/d>t/t>d/c>g/g>c/ie>ei/ei>ie/VKK>132/VLLV>124/VKV>1223/Ko >1a3/Ka >1o3/"
		AddEntry(1, strTemp)
		strTemp = "V>a/V>e/V>i/V>o/V>u/V>/KK>2/VV>1/K>/V>/VKKV>124/K>11/"
		AddEntry(2, strTemp)
		
		'*****************************************************************
		
		AddLang("*Griechisch*Greek*grec*greco*griego*Altgriechisch*Alt-Griechisch*Bibelgriechisch*Bibel-Griechisch*" & "ancient Greek*old Greek*Biblical Greek*", "*" & "grc*")
		strTemp = "oj >on3/eia >ia4/a >oj2/on >oj3/eu,j >o,j5/ o` >1h34/ h` >1o34/wj >oj /"
		strTemp = strTemp & " avpo>1evpi/ evpi>1avpo/w >o2/ para>1kata/ kata>1para/ u`per>1para/ para>u`per/ kata>1u`per/"
		strTemp = strTemp & " dia>1evpi/ dia>1para/ dia>1kata/ para>1dia/ kata>1dia/ avna>1evpi/ evpi>1avna/ avna>1avpo/"
		strTemp = strTemp & " avpo>1avna/ pros>1kata/ pros>1u`per/ pros>1para/ para>1pros/ para>1pros/ kata>1pros/"
		strTemp = strTemp & "o,j >h,4/eu>oi/oi>eu/aio>oio/oio>aio/cq>ct/fq>ft/mn>m/mn>n/amai >hmi5/h, >o,j3/"
		AddEntry(0, strTemp)
		' These rules swap single characters of the transliterated text, punctuation included.
		' Inside the literal a doubled quote stands for one quote character, and "%" is stored as
		' "/".
		strTemp = ":>{/{>:/}>""/"">}/{>~/~>{/"
		strTemp = strTemp & ",>./.>,/,>%/%>,/.>%/%>./v>`/`>v/|>/->=/=>-/]>'/'>]/[>;/;>[/[>-/->[/]>-/->]/'>=/=>'/;>=/=>;/"
		strTemp = strTemp & "p>b/b>p/t>d/d>t/g>k/k>g/h>e/e>h/z>x/x>z/j>s/u>i/c>g/w>o/o>w/q>t/t>q/f>p/y>ps/y>p/"
		strTemp = strTemp & "pn>n/pt>t/gg>ng/gk>ng/gc>nc/gx>nx/ou>u/ll>l/gg>g/oi>ei/ei>oi/nn>n/pp>p/"
		strTemp = strTemp & "oi>ai/ai>oi/au>eu/eu>au/hu>au/au>hu/kt>k/nq>nt/nd>nt/nt>nd/r`>r/"
		AddEntry(1, strTemp)
		strTemp = "a>e/a>o/a>u/e>a/e>i/e>o/i>a/i>e/o>a/w>a/o>u/w>u/u>o/u>w/"
		AddEntry(2, strTemp)
		
		'*****************************************************************
		
		AddLang("*Hebräisch*Hebrew*ebraico*hebreo*hébraïque*hébreu*Althebräisch*Alt-Hebräisch*Bibelhebräisch*Bibel-Hebräisch*" & "ancient Hebrew*old Hebrew*Biblical Hebrew*", "*" & "hbo*")
		' Upper- and lowercase letters get separate rules because Hebrew mode matches without
		' folding case.
		strTemp = "k>q/K>Q/q>k/Q>K/s>z/S>Z/z>s/Z>S/s>f/S>F/f>s/F>S/f>z/F>Z/z>f/Z>F/j>t/J>T/t>j/T>J/[>a/a>[/"
		strTemp = strTemp & "c>z/C>Z/z>c/Z>C/ b>1w/"
		AddEntry(0, strTemp)
		strTemp = "#>c/$>k/&>K/@>p/!>n/"
		
		strTemp = strTemp & "b>p/B>P/p>b/P>B/d>t/D>T/t>d/T>D/g>k/G>K/k>g/K>G/"
		strTemp = strTemp & "e>,/,>e/e>./E>%/.>e/%>E/,>./.>,/'>;/"">:/;>'/:>""/;>]/:>}/]>;/}>:/'>\/"">|/\>'/|>""/,>%/%>,/"
		strTemp = strTemp & "E></<>E/<>%/%></<>?/?></"
		strTemp = strTemp & "A>W/W>A/~>s/b>k/B>K/k>b/K>B/h>x/H>x/x>h/d>r/D>R/r>d/R>D/v>f/V>F/f>v/F>V/"
		AddEntry(1, strTemp)
		strTemp = "B>b/G>g/D>d/K>k/P>p/T>t/Q>q/R>r/Z>z/S>s/H>h/J>j/L>l/Y>y/C>c/V>v/N>n/M>m/"
		strTemp = strTemp & ";>e/:>E/e>;/E>:/i>e/I>E/e>i/E>I/u>i/U>I/u>o/U>O/o>u/O>U/"
		AddEntry(2, strTemp)
		
		'*****************************************************************
		
	End Sub
	
	
	
End Class
