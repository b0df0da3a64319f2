''' <summary>
''' Keeps a 1-based list of per-font character rules and uses it to filter text for puzzles.
''' SetPrefs fills in built-in defaults, while Save and Load store the list as a text file holding
''' two header numbers, a count and three lines per entry. AllowChar checks a single character
''' against the rule for a style's font. TreatString cleans a whole text/style string pair: it drops
''' disallowed and diacritical characters, strips Greek accents, reverses right-to-left runs and
''' reports through rtriReverted how much was reversed.
''' </summary>
Friend Class clsPuzzleChars
	Private mPuzzleChar() As clsPuzzleChar
	Private mintNPuzzleChar As Integer
	Private mintMPuzzleChar As Integer
	
	Friend Sub SetPrefs()
		' Resetting the count discards the current entries; the array keeps its capacity and its
		' slots are overwritten.
		mintNPuzzleChar = 0
		' The -1 character set is stored as given; the filters below use only the font name and
		' the allowed string.
		SetPrefsAdd("Sgreek",  - 1, " abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUWYZX1234567890" & "$%&" & ChrW(&HB4) & "{[]}#,.;:-_^<>|~""")
		SetPrefsAdd("Shebrew",  - 1, " bcdghjklmnpqrstvwxyzBCDGHJKLMNOPQRSTUVWXYZ1234567890!$%&/()=?\`{[]}\+*#'<>|,;.-_@~")
		SetPrefsAdd("Bwgrkl",  - 1, " abcdefghijklmnopqrstuwxyzABCDEFGHIKLMNOPQRSTUWXYZ1234567890!$%&()\ÖÄ#*^ ~V_+:{}" & """")
		SetPrefsAdd("Bwgrki",  - 1, " abcdefghijklmnopqrstuwxyzABCDEFGHIKLMNOPQRSTUWXYZ1234567890!$%&()\ÖÄ#*^ ~V_+:{}" & """")
		SetPrefsAdd("Bwhebb",  - 1, " abcdfghjklmnpqrstvwxyzABCDFGHJKLMNPQRSTVWXYZ1234567890!$%&[`Ä#~-@^Æ")
		SetPrefsAdd("Bwhebl",  - 1, " abcdfghjklmnpqrstvwxyzABCDFGHJKLMNPQRSTVWXYZ1234567890!$%&[`Ä#~-@^Æ")
		SetPrefsAdd("Shalom Old Style",  - 1, " abcdeghijklmnopqrstuvwxyzABDFGHJKLMNPSVXZ/?\[]~',;.:|" & """")
	End Sub
	
	Private Sub SetPrefsAdd(ByVal vstrFont As String, ByVal vshoCharSet As Short, ByVal vstrAllow As String)
		' Index 0 is never used, and entries live at 1..mintNPuzzleChar. Capacity grows with 5
		' spare slots, so the first add allocates indices up to 6.
		mintNPuzzleChar = mintNPuzzleChar + 1
		If mintNPuzzleChar > mintMPuzzleChar Then
			mintMPuzzleChar = mintNPuzzleChar + 5
			ReDim Preserve mPuzzleChar(mintMPuzzleChar)
		End If
		
		mPuzzleChar(mintNPuzzleChar) = New clsPuzzleChar(vstrFont, vshoCharSet, vstrAllow)
	End Sub
	
	Friend Sub Save(ByVal vFile As clsFile)
        Dim stm As IO.FileStream = Nothing
        Dim swr As IO.StreamWriter = Nothing
		
		Try
			
            vFile.CreateDirectory()
			
			stm = New IO.FileStream(vFile.PathFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
			swr = New IO.StreamWriter(stm, gencIO)
			
			' The first number is the one Load compares against 40050; the second is read back as
			' the data version.
			swr.WriteLine(DataStr(30000))
			swr.WriteLine(DataStr(40050))
			swr.WriteLine(DataStr(mintNPuzzleChar))
			
			Dim i As Integer
			For i = 1 To mintNPuzzleChar
                mPuzzleChar(i).Save(swr)
			Next 
			
		Catch exc As Exception
			ErrorMsg(genuErrorLevel.High, exc, vFile.PathFile)
		Finally
			' SecureClose runs in Finally, so the writer and the stream are released even when a
			' write fails.
			SecureClose(swr, stm)
		End Try
	End Sub
	
	Friend Sub Load(ByVal vInstallInfo As clsInstallInfo, ByVal vblnSetPrefsIfNotFound As Boolean, Optional ByVal vUser As clsUser = Nothing)
		' The version and file location come from the install info; this overload discards the
		' Load result.
		Load(vInstallInfo.meintVersion, vblnSetPrefsIfNotFound, vInstallInfo.File(clsFile.menuType.PuzzleChars, vUser))
	End Sub
	
	Friend Function Load(ByVal veintVersion As genuVersion, ByVal vblnSetPrefsIfNotFound As Boolean, ByVal vFile As clsFile) As Integer
        Dim stm As IO.FileStream = Nothing
		
		' Returns 0 only after the whole file is read, and -1 otherwise, including when defaults
		' were set because the file was missing.
		Load = -1
		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				UnexpectedCase("")
				Exit Function
			Case Else
                Dim swr As IO.StreamReader = Nothing
				Dim i As Integer
				
				' With the flag set, a missing file loads the defaults. Without the flag, the open
				' below throws, the error is reported and the list is left empty.
				If vblnSetPrefsIfNotFound And Not vFile.Found Then
					SetPrefs()
					Exit Function
				End If
				
				Try
					
                    stm = New IO.FileStream(vFile.PathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                    swr = New IO.StreamReader(stm, gencIO)
					
                    Dim intVersion As Integer = DataInt(swr.ReadLine)
                    Dim intVersionData As Integer = DataInt(swr.ReadLine)
					If 40050 < intVersion Then
						VersionError(vFile.PathFile, intVersion)
						Exit Function
					End If
					
					mintNPuzzleChar = DataInt(swr.ReadLine)
					' ReDim without Preserve is enough because every slot up to the count is
					' filled below; capacity never shrinks.
					If mintNPuzzleChar > mintMPuzzleChar Then
						mintMPuzzleChar = mintNPuzzleChar
						ReDim mPuzzleChar(mintMPuzzleChar)
					End If
					
					For i = 1 To mintNPuzzleChar
						' Each entry consumes the next three lines of the reader, in order.
						mPuzzleChar(i) = New clsPuzzleChar( veintVersion,  swr)
					Next 
					
					Load = 0
					
				Catch exc As Exception
					' On failure the count is reset, so no partly read list is used.
					mintNPuzzleChar = 0
					ErrorMsg(genuErrorLevel.High, exc, vFile.PathFile)
				Finally
					SecureClose(swr, stm)
				End Try
		End Select
	End Function
	
	Friend Function AllowChar(ByVal vStys As clsStys, ByVal vchrChar As Char, ByVal vintISty As Integer) As Boolean
		Dim strTheo As String
		Dim i As Integer
		
		' Characters are allowed by default; a rule restricts them only when the style's name
		' matches an entry's font, compared case-insensitively.
		AllowChar = True
		If mintNPuzzleChar > 0 Then
			strTheo = vStys.mSty(vintISty).mstrName.ToLower
			For i = 1 To mintNPuzzleChar
				If strTheo = mPuzzleChar(i).mstrFont.ToLower Then
					' InStr returns 0 when the character is absent from the allowed string.
					If InStr(mPuzzleChar(i).mstrAllow, vchrChar) = 0 Then
						AllowChar = False
						Exit For
					End If
				End If
			Next 
		End If
		
		If AllowChar Then
            ' Diacritical characters are rejected even for fonts that have no rule.
            Return Not CharIsDiacritical(vchrChar)
        Else
            Return AllowChar
        End If
    End Function

    Friend Sub TreatString(ByVal vStys As clsStys, ByRef rstrIText As String, ByRef rstrIStyle As String, ByRef rtriReverted As TriState)
        Dim strTheo As String
        Dim intISty As Integer
        Dim i, k As Integer
        Dim intStart As Integer = -1
        Dim intC As Integer
        Dim blnIsHebrew As Boolean

        If mintNPuzzleChar > 0 Then
            i = 1
            ' The loop is bounded by the style string's length and indexes the text at the same
            ' position, one style code per character.
            Do While i <= Len(rstrIStyle)
                intISty = vStys.ValidStyInd(AscW(rstrIStyle.Chars(i - 1)))
                strTheo = vStys.mSty(intISty).mstrName.ToLower
                For k = 1 To mintNPuzzleChar
                    If strTheo = mPuzzleChar(k).mstrFont.ToLower Then
                        If InStr(mPuzzleChar(k).mstrAllow, Mid(rstrIText, i, 1)) <= 0 Then
                            ' Null characters are kept even when they are not in the allowed
                            ' string.
                            If rstrIText.Chars(i - 1) <> ChrW(0) Then
                                rstrIText = StrWithoutMid(rstrIText, i, i)
                                rstrIStyle = StrWithoutMid(rstrIStyle, i, i)
                                ' Removing position i shifts the next character into i, so i is
                                ' stepped back to examine that position again.
                                i -= 1
                                Exit For
                            End If
                        End If
                    End If
                Next
                i += 1
            Loop
        End If
		
		If String.IsNullOrEmpty(rstrIText) Then Exit Sub
		
		If clsTheoFonts.ContainsUnicodeGreek(rstrIText) Then
			rstrIText = clsTheoFonts.NoGreekAccents(rstrIText)
		End If
		
        i = 1
        Do While i <= Len(rstrIStyle)
            If CharIsDiacritical(rstrIText.Chars(i - 1)) Then
                rstrIText = StrWithoutMid(rstrIText, i, i)
                rstrIStyle = StrWithoutMid(rstrIStyle, i, i)
                i -= 1
            End If
            i += 1
        Loop
        If String.IsNullOrEmpty(rstrIText) Then Exit Sub

        ' Each run of right-to-left characters is reversed in place, in both the text and the
        ' style string. Spaces do not end a run; only the next other character does, so trailing
        ' spaces join the reversed span. Example: in "ab XY cd" with X and Y right-to-left, the
        ' run starts at 3, and at 'c' (index 6) "XY " becomes " YX", giving "ab  YXcd".
        For i = 0 To rstrIText.Length - 1
            If CharIsRightToLeft(rstrIText.Chars(i)) Then
                blnIsHebrew = True
                If intStart < 0 Then intStart = i
            ElseIf intStart >= 0 Then
                If rstrIText.Chars(i) = " "c Then Continue For
                rstrIText = rstrIText.Substring(0, intStart) & StrReverse(rstrIText.Substring(intStart, i - intStart)) & rstrIText.Substring(i)
                rstrIStyle = rstrIStyle.Substring(0, intStart) & StrReverse(rstrIStyle.Substring(intStart, i - intStart)) & rstrIStyle.Substring(i)
                intStart = -1
            End If
        Next

        ' A run still open at the end is reversed here. If it starts at 0, the whole text is
        ' right-to-left and True is reported, while a trailing run gives UseDefault. Closed
        ' right-to-left runs also give UseDefault, and False means no right-to-left character was
        ' seen.
        If intStart = 0 Then
            rstrIText = StrReverse(rstrIText)
            rstrIStyle = StrReverse(rstrIStyle)
            rtriReverted = TriState.True
        ElseIf intStart > 0 Then
            rstrIText = rstrIText.Substring(0, intStart) & StrReverse(rstrIText.Substring(intStart, rstrIText.Length - intStart))
            rstrIStyle = rstrIStyle.Substring(0, intStart) & StrReverse(rstrIStyle.Substring(intStart, rstrIStyle.Length - intStart))
            rtriReverted = TriState.UseDefault
        Else
            If blnIsHebrew = False Then
                rtriReverted = TriState.[False]
            Else
                rtriReverted = TriState.UseDefault
            End If
        End If
    End Sub
End Class
