''' <summary>
''' Builds one dictionary entry with two language sides, held in mVEntry(1) and mVEntry(2). Text
''' lines have their style tags tidied before being added to the word or phrase block of the chosen
''' side, and later calls can extend the last line or attach an Inf addition to it. CreateNewEntry
''' must run before lines are added, because the array slots start as Nothing. WriteEntry passes the
''' whole builder to mEntryWriter together with a part-of-speech code and the joined subject areas.
''' It then clears that part-of-speech and subject state, which the constructor also sets up.
''' </summary>
Friend Class clsEntryBuilder
	''' <summary>
	''' Matches a standard-style tag directly before a k tag, so AddLin can drop the redundant
	''' standard tag and keep only the k tag and its space.
	''' </summary>
	Private Shared mstrSTY0_SPACE_STYK_SPACE As String = clsSty.TagOfStandardStyle & " " & clsSty.Tag("k") & " "
	Private Shared mstrSTYK_SPACE As String = clsSty.Tag("k") & " "
	
	Friend mEntryWriter As clsDictNewEntry
	Friend mVFDest As clsVF
	
	Friend mAct As clsAct
	Friend mUser As clsUser
    ''' <summary>
    ''' Bounds run from 0 to 2, but only indexes 1 and 2 are used, one per language side.
    ''' </summary>
    Friend mVEntry(2) As clsVEntry
    Friend mstrPOS As String
    Friend meintPOS As clsDictEntryXMLLin.menuPOS
    Friend mssaSubjArea As clsSortedStringArray
	
	Friend Sub New(ByVal vEntryWriter As clsDictNewEntry, ByVal vVFDest As clsVF, ByVal vAct As clsAct, ByVal vUser As clsUser)
		mEntryWriter = vEntryWriter
		mVFDest = vVFDest
		mAct = vAct
		mUser = vUser
		
		ResetSubjAreaAndPOS()
	End Sub
	
	Private Sub ResetSubjAreaAndPOS()
        mstrPOS = ""
        meintPOS = clsDictEntryXMLLin.menuPOS.Unknown
        ' CompareMethod.Text gives case-insensitive sorting for subject areas.
        mssaSubjArea = New clsSortedStringArray(CompareMethod.Text)
    End Sub
	
	Friend Sub CreateNewEntry()
		mVEntry(1) = New clsVEntry(1)
		mVEntry(2) = New clsVEntry(2)
	End Sub
	
	Friend Sub AddLin(ByVal vintLangInDict As Integer, ByVal veintBlock As clsAbf.menuBlock, ByVal veintType As clsVLin.menuType, ByVal vstrSep As String, ByVal vstrText As String)
        Dim blnSimplify As Boolean
		Dim lngPosStyK As Integer
		Dim lngPosBracket As Integer
		
		
		' Only language indexes 1 and 2 are valid; anything else is reported and the line is
		' ignored.
		If vintLangInDict < 1 Or vintLangInDict > 2 Then
			UnexpectedCase("")
			Exit Sub
		End If
		
		'  One-Off
		vstrText = SReplace(vstrText, "  ", " ", False)
		vstrText = SReplace(vstrText, mstrSTY0_SPACE_STYK_SPACE, mstrSTYK_SPACE, False)
		
		blnSimplify = False
		lngPosStyK = 0
		' Each "[sty " tag that follows a space and whose closing bracket is also followed by a
		' space loses one of those spaces. Example: "a [sty x] b" becomes "a[sty x] b". Between
		' two adjacent tags, the space after the first bracket is removed instead.
		Do 
			lngPosStyK = InStr(lngPosStyK + 1, vstrText, "[sty ")
			If lngPosStyK = 0 Then Exit Do
			' A tag at position 1 has no preceding character to check.
			If lngPosStyK = 1 Then Continue Do
			
			If Mid(vstrText, lngPosStyK - 1, 1) <> " " Then Continue Do
			
			lngPosBracket = InStr(lngPosStyK, vstrText, "]")
			If lngPosBracket = 0 Then
				UnexpectedCase("")
				Exit Do
			End If
			
			' lngPosBracket now points just past "]".
			lngPosBracket = lngPosBracket + Len("]")
			If Mid(vstrText, lngPosBracket, 1) = " " Then
                If StrContainsAt(vstrText, lngPosBracket + 1, "[sty ", True, 0) Then
                    vstrText = Left(vstrText, lngPosBracket - 1) & Mid(vstrText, lngPosBracket + 1)
                Else
                    vstrText = Left(vstrText, lngPosStyK - 2) & Mid(vstrText, lngPosStyK)
                End If
                blnSimplify = True
            End If
        Loop 
		
		' StyleSimplify runs only when a space was actually removed.
		If blnSimplify Then vstrText = StyleSimplify(vstrText)
		
		Select Case veintBlock
			Case clsAbf.menuBlock.Wrd
				' On the first word line, a leading separator is dropped unless it carries a [par]
				' or [tab] break.
				If (mVEntry(vintLangInDict).mintNWrd = 0) Then
                    If InStr(vstrSep, "[par]") = 0 And InStr(vstrSep, "[tab]") = 0 Then vstrSep = ""
                End If
                mVEntry(vintLangInDict).BuildAddWrd(veintType, vstrSep, vstrText)
				
			Case clsAbf.menuBlock.Phr
				mVEntry(vintLangInDict).BuildAddPhr(veintType, vstrSep, vstrText)
				
			Case Else
				UnexpectedCase("")
                Exit Sub
        End Select
    End Sub
	
	''' <summary>
	''' Returns the last Normal-type line of the block, or the last line of any type when there is
	''' no Normal one.
	''' </summary>
	Friend Function LastLinN(ByVal vintLangInDict As Integer, ByVal veintBlock As clsAbf.menuBlock) As clsVLin
		Select Case veintBlock
			Case clsAbf.menuBlock.Wrd
                LastLinN = mVEntry(vintLangInDict).LastVLinOfWrd(clsVLin.menuType.Normal)
                If LastLinN Is Nothing Then
                    LastLinN = mVEntry(vintLangInDict).LastVLinOfWrd
                End If
            Case clsAbf.menuBlock.Phr
                LastLinN = mVEntry(vintLangInDict).LastVLinOfPhr(clsVLin.menuType.Normal)
                If LastLinN Is Nothing Then
                    LastLinN = mVEntry(vintLangInDict).LastVLinOfPhr
                End If
            Case Else
                UnexpectedCase("")
                Return Nothing
        End Select
    End Function
	
	Friend Sub AppendToLastLinN(ByVal vintLangInDict As Integer, ByVal veintBlock As clsAbf.menuBlock, ByVal veintType As clsVLin.menuType, ByVal vstrSep As String, ByVal vstrText As String)
		Dim objLastVLin As clsVLin
		objLastVLin = LastLinN(vintLangInDict, veintBlock)
		' The standard-style tag is placed before the separator so the appended text starts
		' unstyled; StyleSimplify then merges tags made redundant by this.
		objLastVLin.mstrText = StyleSimplify(objLastVLin.mstrText & clsSty.TagOfStandardStyle & vstrSep & vstrText)
		
		' Repeats until no doubled spaces remain, since one pass can leave some behind.
		Do While InStr(objLastVLin.mstrText, "  ") > 0
            objLastVLin.mstrText = SReplace(objLastVLin.mstrText, "  ", " ")
        Loop 
		objLastVLin.mstrText = SReplace(objLastVLin.mstrText, " " & clsSty.Tag("k") & " ", clsSty.Tag("k") & " ")
	End Sub
	
	Friend Sub AddInfToLastLin(ByVal vintLang As Integer, ByVal veintBlock As clsAbf.menuBlock, ByVal vstrText As String)
		Dim objLastVLin As clsVLin
		Select Case veintBlock
			' Unlike LastLinN, this takes the last line regardless of its type.
			Case clsAbf.menuBlock.Wrd : objLastVLin = mVEntry(vintLang).LastVLinOfWrd
			Case clsAbf.menuBlock.Phr : objLastVLin = mVEntry(vintLang).LastVLinOfPhr
			Case Else
				UnexpectedCase("")
                Exit Sub
        End Select
        objLastVLin.mVAdds.mType(genuAT.Inf).AddElem(StyleSimplify(clsSty.TagOfStandardStyle & vstrText), True)
    End Sub
	
	Friend Sub WriteEntry(ByVal vDictOpt As clsDictOpt)
        Dim strPOS As String

        strPOS = ""
        ' A code is produced only when the option asks for it and the part of speech is known;
        ' otherwise an empty string is passed.
        If (vDictOpt.mblnEnterPOS And meintPOS <> clsDictEntryXMLLin.menuPOS.Unknown) Then
            Select Case meintPOS
                Case clsDictEntryXMLLin.menuPOS.Noun : strPOS = "s"
                Case clsDictEntryXMLLin.menuPOS.Verb : strPOS = "v"
                Case clsDictEntryXMLLin.menuPOS.AdjOrAdv : strPOS = "ad"
                Case clsDictEntryXMLLin.menuPOS.Other : strPOS = "al"
                Case clsDictEntryXMLLin.menuPOS.Phrase : strPOS = "phr"
                Case clsDictEntryXMLLin.menuPOS.Unknown : strPOS = ""
                Case Else
                    UnexpectedCase("")
            End Select
        End If

        ' The writer receives the builder itself before EnterToVoc, so it can read the sides and
        ' fields it needs.
        mEntryWriter.SetAll(Me)

        mEntryWriter.EnterToVoc(mAct, vDictOpt, mUser, strPOS, mssaSubjArea.ToText("; ", False))

        ' Clearing here keeps one entry's part of speech and subject areas from carrying into the
        ' next; mVEntry is replaced only by CreateNewEntry.
        ResetSubjAreaAndPOS()
		
	End Sub
	
	Friend Sub Dispose()
		mEntryWriter = Nothing
		mVFDest = Nothing
		mAct = Nothing
		mUser = Nothing
	End Sub
End Class
