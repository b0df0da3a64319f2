Partial Friend Class clsVF
#Region "Declarations"
	
	
	
#Region "Further Properties"
	
    ''' <summary>
    ''' Replaces special characters (ellipsis, dashes, non-breaking spaces and
    ''' typographic quotation marks) by characters that are easy to type,
    ''' and notes each replacement in the error log.
    ''' </summary>
    Friend Shared Function ReadXMLReplaceSpecialChars(ByVal vstrText As String, Optional ByVal vErrorLog As clsXMLErrorLog = Nothing, Optional ByVal vintNVoc As Integer = 0) As String
        If InStr(vstrText, "…") > 0 Then
            vstrText = SReplace(vstrText, "…", "...", False)
            ' The replacement happens with or without a log; only the note depends on vErrorLog.
            If vErrorLog IsNot Nothing Then
                With vErrorLog
                    ' vintNVoc is zero-based and the note shows it plus one, so entry 0 is
                    ' reported as entry 1.
                    .AppendNote(Tx(Ty("Eintrag Nr. ~1§09522§"), CultStr(vintNVoc + 1, True)), _
                        Tx(Ty("Auslassungszeichen sollten nicht mit dem Sonderzeichen '~1', sondern mit drei Punkten '~2' geschrieben werden, damit sie beim V+training mit Tastatureingabe leichter einzugeben sind. Das Sonderzeichen wurde ersetzt.§09413§"), "…", "..."))
                End With
            End If
        End If
        ' Both dash kinds are reported in a single note, even if only one of them occurs.
        If InStr(vstrText, "–") > 0 Or InStr(vstrText, "—") > 0 Then
            vstrText = SReplace(vstrText, "–", "-", False)
            vstrText = SReplace(vstrText, "—", "-", False)
            If vErrorLog IsNot Nothing Then
                With vErrorLog
                    .AppendNote(Tx(Ty("Eintrag Nr. ~1§09523§"), CultStr(vintNVoc + 1, True)), _
                        Tx(Ty("Gedankenstriche sollten nicht mit dem Sonderzeichen '~1' (Halbgeviertstrich) oder '~2' (Geviertstrich), sondern mit einem Minuszeichen '~3' geschrieben werden, damit sie beim V+training mit Tastatureingabe leichter einzugeben sind. Das Sonderzeichen wurde ersetzt.§09524§"), "–", "—", "-"))
                End With
            End If
        End If
        If InStr(vstrText, ChrW(&HA0)) > 0 Then
            vstrText = SReplace(vstrText, ChrW(&HA0), " ", False)
            If vErrorLog IsNot Nothing Then
                With vErrorLog
                    .AppendNote(Tx(Ty("Eintrag Nr. ~1§09525§"), CultStr(vintNVoc + 1, True)), _
                        Ty("Leerzeichen sollten nicht als geschützte Leerzeichen geschrieben werden, damit sie beim V+training mit Tastatureingabe leichter einzugeben sind. Das Sonderzeichen wurde ersetzt.§09526§"))
                End With
            End If
        End If
        vstrText = ReadXMLReplaceQuotMarks(vstrText, "‘", "’", "'", vErrorLog, vintNVoc, False)
        vstrText = ReadXMLReplaceQuotMarks(vstrText, "‚", "‛", "'", vErrorLog, vintNVoc, False)
        vstrText = ReadXMLReplaceQuotMarks(vstrText, ChrW(&H201C), ChrW(&H201D), """", vErrorLog, vintNVoc, False)
        vstrText = ReadXMLReplaceQuotMarks(vstrText, "„", "‟", """", vErrorLog, vintNVoc, False)
        ' The spaced guillemet pair must run before the plain pair below. With it, "« mot »"
        ' becomes mot in straight quotes with no inner spaces; the plain pair alone would keep the
        ' spaces. It is replaced only when the first "« " comes before the first " »". Otherwise
        ' the next line still straightens the marks but keeps the spaces.
        vstrText = ReadXMLReplaceQuotMarks(vstrText, "« ", " »", """", vErrorLog, vintNVoc, True)
        vstrText = ReadXMLReplaceQuotMarks(vstrText, "«", "»", """", vErrorLog, vintNVoc, False)
        Return vstrText
    End Function

    Private Shared Function ReadXMLReplaceQuotMarks(ByVal vstrText As String, ByVal vstrQUOT_MARK_LEFT As String, ByVal vstrQUOT_MARK_RIGHT As String, ByVal vstrQUOT_MARK_CORRECT As String, Optional ByVal vErrorLog As clsXMLErrorLog = Nothing, Optional ByVal vintNVoc As Integer = 0, Optional ByVal vblnOnlyIfLeftBeforeRight As Boolean = False) As String
        Dim intPosLeft As Integer
        Dim intPosRight As Integer
        If vblnOnlyIfLeftBeforeRight Then
            intPosLeft = InStr(vstrText, vstrQUOT_MARK_LEFT)
            intPosRight = InStr(vstrText, vstrQUOT_MARK_RIGHT)
            ' Only the first occurrences are compared. "» x «", or a text with only one of the two
            ' marks, is returned unchanged.
            If intPosLeft = 0 Or intPosRight = 0 Or intPosLeft > intPosRight Then
                Return vstrText
            End If
        End If
        ' Left and right marks are replaced independently, each with its own note, so a stray
        ' right mark without a left one is still straightened.
        If InStr(vstrText, vstrQUOT_MARK_LEFT) > 0 Then
            vstrText = SReplace(vstrText, vstrQUOT_MARK_LEFT, vstrQUOT_MARK_CORRECT, False)
            If vErrorLog IsNot Nothing Then
                With vErrorLog
                    .AppendNote(Tx(Ty("Eintrag Nr. ~1§09527§"), CultStr(vintNVoc + 1, True)), _
                        Tx(Ty("Anführungszeichen sollten nicht mit dem Sonderzeichen ~1 sondern als gerade Anführungszeichen geschrieben werden, damit sie beim V+training mit Tastatureingabe leichter einzugeben sind. Das Sonderzeichen wurde ersetzt.§09415§"), vstrQUOT_MARK_LEFT))
                End With
            End If
        End If
        If InStr(vstrText, vstrQUOT_MARK_RIGHT) > 0 Then
            vstrText = SReplace(vstrText, vstrQUOT_MARK_RIGHT, vstrQUOT_MARK_CORRECT, False)
            If vErrorLog IsNot Nothing Then
                With vErrorLog
                    .AppendNote(Tx(Ty("Eintrag Nr. ~1§09528§"), CultStr(vintNVoc + 1, True)), _
                        Tx(Ty("Anführungszeichen sollten nicht mit dem Sonderzeichen ~1 sondern als gerade Anführungszeichen geschrieben werden, damit sie beim V+training mit Tastatureingabe leichter einzugeben sind. Das Sonderzeichen wurde ersetzt.§09417§"), vstrQUOT_MARK_RIGHT))
                End With
            End If
        End If
        Return vstrText
    End Function

    Private Function ReadXMLAddAliasQuots(ByVal vstrText As String) As String
        ' A text already starting and ending with a straight quote is returned as is. A text with
        ' a quote at only one end is still wrapped, so a leading quote ends up doubled.
        If StrBeginsWith(vstrText, """", True) And StrEndsWith(vstrText, """", True) Then
            Return vstrText
        End If
        Return """" & vstrText & """"
    End Function

    Friend Sub SetLangInfoPrefs(ByVal vintILang As Integer, ByVal vLangInfo As clsLangInfo, ByVal vTargetGroup As clsLanguage)
        ' Without language info nothing changes, and the previous settings of that language stay
        ' in place.
        If vLangInfo Is Nothing Then Exit Sub
        mstrSpecialChar(vintILang) = vLangInfo.SpecialChar(vTargetGroup)
        mblnImeSupport(vintILang) = vLangInfo.mblnIMESupport
        mblnAlignMirror(vintILang) = vLangInfo.mblnAlignMirror
        meintHAPILang(vintILang) = vLangInfo.meintHAPILang
        If vLangInfo.meintType = clsLangInfo.menuType.Ancient Then
            ResetUnitOpt(True, clsUnitOptSpecific.menuSpecialVF.None)
        End If
        mshoMainCS(vintILang) = vLangInfo.mshoCharSet
        With mAutoTexts(vintILang)
            .SetPrefs()
            ' The same replacement goes to all four AutoText objects. An empty or missing string
            ' leaves their replacement untouched here.
            If Not String.IsNullOrEmpty(vLangInfo.mstrAutoRigPuzReplace) Then
                .AutoText(False, clsAutoText.menuAutoType.Rig).SetReplace(True, vLangInfo.mstrAutoRigPuzReplace)
                .AutoText(False, clsAutoText.menuAutoType.Puz).SetReplace(True, vLangInfo.mstrAutoRigPuzReplace)
                .AutoText(True, clsAutoText.menuAutoType.Rig).SetReplace(True, vLangInfo.mstrAutoRigPuzReplace)
                .AutoText(True, clsAutoText.menuAutoType.Puz).SetReplace(True, vLangInfo.mstrAutoRigPuzReplace)
            End If
        End With
        ' Empty or missing prefixes leave the existing prefixes in place.
        If Not String.IsNullOrEmpty(vLangInfo.mstrAutoRigPuzPrefixes) Then
            SetPrefixesLang(vintILang, vLangInfo.mstrAutoRigPuzPrefixes)
        End If
    End Sub

    Private Function ReadXMLStyShortcut(ByVal vStyTag As clsXMLTag) As String
        Select Case vStyTag.mstrName
            Case mstrXML_ELEM_NORMAL
                Return clsSty.Tag("0")
            Case mstrXML_ELEM_BOLD
                Return clsSty.Tag("f")
            Case mstrXML_ELEM_ITALIC
                Return clsSty.Tag("k")
        End Select
        ' Any other element name yields no style code.
        Return ""
    End Function

    ''' <summary>
    ''' Whether this vokabulary file is based on a Wikipedia article.
    ''' </summary>
    Friend ReadOnly Property IsWikiFile() As Boolean
        Get
            Return Not String.IsNullOrEmpty(mstrWikiBaseURL)
        End Get
    End Property
	
	''' <summary>
	''' Returns the numerical revision ID of this file.
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Friend ReadOnly Property WikiRevisionID() As Long
		Get
			' An empty or missing string yields 0.
			If String.IsNullOrEmpty(mstrWikiRevisionID) Then Return 0
			
			Dim blnAllDigits As Boolean = True
			Dim chrRevID As Char
			Dim strTrimmedRevID As String
			
			' A value of only spaces trims to "". It passes the digit test because the loop never
			' runs, and goes to DataLng with the default 0.
			strTrimmedRevID = Trim(mstrWikiRevisionID)
			'Try whether it is numeric
			For Each chrRevID In strTrimmedRevID
				If Not Char.IsDigit(chrRevID) Then
					blnAllDigits = False
					Exit For
				End If
			Next chrRevID
			If blnAllDigits Then
				Return DataLng(strTrimmedRevID, 0)
			End If
			
			UnexpectedCase("")
			' A non-numeric ID yields the string's hash code, which can be negative and bears no
			' order relation to real revision numbers.
			Return strTrimmedRevID.GetHashCode()
		End Get
	End Property
	
	''' <summary>
	''' Whether the training file is one of the specific verb tables.
	''' </summary>
	Friend ReadOnly Property IsLKGVerbTables() As Boolean
		Get
            Select Case mstrTrainFile
                ' Only these four names count; any other name gives False.
                Case "Eng-Kon-20080801-120000-LKG", "Fra-Kon-20080801-120000-LKG", "Ita-Kon-20080801-120000-LKG", "Spa-Kon-20080801-120000-LKG"
                    Return True
                Case Else
                    Return False
			End Select
		End Get
	End Property

#End Region
	
	''' <summary>Prefix characters (prefix signs)
	''' in Prefixes Property
	''' are taken into account for sorting</summary>
	''' <value>All Prefixes, written in one single String (not separated
	''' by commas or whatsoever). </value>
	Friend Property PrefixesLang1() As String
		Get
			' The getter reads only mAutoWrdRig of language 1, while the setter writes to four
			' AutoText objects through SetPrefixesLang.
			Return mAutoTexts(1).mAutoWrdRig.PrefixesForExcelOrXML
		End Get
		Set(ByVal Value As String)
			SetPrefixesLang(1, Value)
		End Set
	End Property
	''' <summary>See comment to Prefixes 1-Lang1</summary>
	Friend Property PrefixesLang2() As String
		Get
			Return mAutoTexts(2).mAutoWrdRig.PrefixesForExcelOrXML
		End Get
		Set(ByVal Value As String)
			SetPrefixesLang(2, Value)
		End Set
	End Property
	''' <summary>This is private because the Prefixes should better be
	''' set by the properties PrefixesLang1 and PrefixesLang2. </summary>
	Private Sub SetPrefixesLang(ByVal intILang As Integer, ByVal vstrPrefixes As String)
		' SetPrefix gets True only for the AutoText objects fetched with False, whereas
		' SetLangInfoPrefs passes True to SetReplace for all four.
		mAutoTexts(intILang).AutoText(False, clsAutoText.menuAutoType.Rig).SetPrefix(True, vstrPrefixes)
		mAutoTexts(intILang).AutoText(False, clsAutoText.menuAutoType.Puz).SetPrefix(True, vstrPrefixes)
		mAutoTexts(intILang).AutoText(True, clsAutoText.menuAutoType.Rig).SetPrefix(False, vstrPrefixes)
		mAutoTexts(intILang).AutoText(True, clsAutoText.menuAutoType.Puz).SetPrefix(False, vstrPrefixes)
	End Sub
	
    ''' <summary>Add column to the table for the
    ''' calculated word frequency rank (for sorting).</summary>
    Friend Sub CreateFreqColumn(ByVal vintLemmaLang As Integer)

	End Sub
	
    Private Sub CreateFreqColumnTreatLemmaList(ByVal vstrFolder As String, ByVal vstrShortName As String, ByVal vstrFullName As String, ByVal vCreator As clsVFFreqColumnCreator, ByVal vblnCountAsStep As Boolean)

    End Sub

    Private Sub CreateFreqColumnTreatFreqList(ByVal veintType As clsVFFreqItems.menuType, ByVal vstrTableName As String, ByVal vstrFullName As String, ByVal vCreator As clsVFFreqColumnCreator)

    End Sub

    ''' <summary>
    ''' Makes the keywords of the entries of both languages bold.
    ''' </summary>
    Friend Sub StyBoldForKeywords()
        Dim udtRow As System.Data.DataRow  'we will go across all rows of the database table and use
        'only the two columns containing vocabulary entries

        'the following indexes will contain manual hyphenation positions
        Dim intHyphIdx As Integer
        Dim intHyphMin As Integer
        Dim intHyphMax As Integer
        intHyphIdx = -1
        intHyphMin = -1
        intHyphMax = -1

        Dim intLang As Integer 'equals 1 or 2 and corresponds to the language in the respective column
        Dim blnStyChangeWasMade As Boolean
        Dim clsEnt As clsVEntry  'entry corresponding one column and one item

        For Each udtRow In mdtabVoc.Rows()

            For intLang = 1 To 2
                clsEnt = New clsVEntry(intLang, VEntry(intLang, udtRow), False, _
                    False, False, False, Nothing, -1, False, "")
                blnStyChangeWasMade = clsEnt.StyBoldForKeywords(Me.StysCommon, _
                    mAutoTexts(intLang).AutoText(False, clsAutoText.menuAutoType.Rig).PrefixesForStyBoldKeywords, _
                    intHyphIdx, intHyphMin, intHyphMax, True)
                ' The entry is written back only when a style changed, so untouched entries keep
                ' their exact original text.
                If blnStyChangeWasMade Then
                    Me.VEntry(intLang, udtRow) = clsEnt.ToStringV(False)
                End If
                ' Each entry is disposed after its check and any write-back, before the next one
                ' is built.
                clsEnt.Dispose()

            Next intLang

        Next udtRow
    End Sub

    ''' <summary>A procedure that goes across all entries and guesses gaps.</summary>
    ''' <param name="veintRequiredCertainty">Minimum certainty for gap guessing.</param>
    Friend Sub GuessGaps(ByVal vblnLang1 As Boolean, ByVal vblnLang2 As Boolean, ByVal veintRequiredCertainty As clsZGapGuessing.menuCertainty, Optional ByVal vStats As clsZGapGuessingStats = Nothing, Optional ByVal vWrdTableRowOfID() As clsTextTableRow = Nothing, Optional ByVal vPhrTable As clsTextTable = Nothing)
        Dim udtRow As System.Data.DataRow  'go across all rows of the database table

        'This variable will be used for all entries in the clsVFTable:
        Dim Est2 As clsSpelling = Nothing

        ' Est2 is declared once, outside the loop, and handed to every GuessGaps call for all rows
        ' and both languages.
        For Each udtRow In mdtabVoc.Rows
            Dim intLang As Integer 'equals 1 or 2 and corresponds to the language in the respective column

            Dim clsEnt(2) As clsVEntry  'entry corresponding one column and one item of a clsVFEntryItems collection
            Dim GapGuessLine() As clsZGapGuessingLine

            clsEnt(1) = New clsVEntry(1, VEntry(1, udtRow), False, False, False, False, Nothing, -1, False, "")
            clsEnt(2) = New clsVEntry(2, VEntry(2, udtRow), False, False, False, False, Nothing, -1, False, "")

            ' One line array serves both languages, so it is sized for the larger phrase count of
            ' the two entries.
            ReDim GapGuessLine(Math.Max(clsEnt(1).PhrNumMax, clsEnt(2).PhrNumMax))

            'create gaps
            For intLang = 1 To 2
                ' And binds tighter than OrElse, so this reads (language 1 and not vblnLang1) or
                ' (language 2 and not vblnLang2).
                If intLang = 1 And Not vblnLang1 OrElse intLang = 2 And Not vblnLang2 Then Continue For
                With clsEnt(intLang)
                    If .mintNVLin > .mintNWrd Then
                        Dim strLemmaCore() As String
                        strLemmaCore = .ExtractLemmaCore(Me, Nothing)

                        If .GuessGaps(Me, strLemmaCore, veintRequiredCertainty, Est2, GapGuessLine, vStats) Then
                            Me.VEntry(intLang, udtRow) = .ToStringV(False)
                        End If
                    End If
                End With
            Next intLang

            If vWrdTableRowOfID Is Nothing Or vPhrTable Is Nothing Then Continue For
        Next udtRow

    End Sub

    ''' <summary>
    ''' Delete all entries at the end of the table.
    ''' It is important that the empty entries are all at
    ''' the end of the table, i.e., we work from the end
    ''' to emsure this. (Thus, few empty entries in between
    ''' are not delected, but this should not be problem.)
    ''' </summary>
	Friend Sub DeleteEmptyEntries(Optional ByVal vintLeaveMin As Integer = 1)
        ' At least vintLeaveMin rows always remain, even if they are empty; 0 allows the table to
        ' become empty. Removal stops at the first row from the end that has text in either
        ' language.
        Do While mdtabVoc.Rows.Count > vintLeaveMin
            Dim row As System.Data.DataRow = mdtabVoc.Rows(mdtabVoc.Rows.Count - 1)
            If Not EntryIsEmpty(VEntry(1, row)) Then Exit Do
			If Not EntryIsEmpty(VEntry(2, row)) Then Exit Do
			row.Delete()
			'prefer mdtabVoc.Rows(index) over mdtabVoc.Rows.Item(index);
			'the latter seems to be slower
		Loop
		' The count and the highest ID are recomputed because they still include the removed rows.
		CalcNVoc()  'NVoc has been set too high
		CalcVocIDMax()
    End Sub
    ''' <summary>Tests whether the Vokabel is a void alias,
    ''' i.e. contains no characters except [ ] and formatting
    ''' codes (characters).</summary>
	Friend Shared Function EntryIsEmpty(ByVal vstrIText As String) As Boolean
        Dim intPos2Begin As Integer
        ' Only the text from the first "[ent]" on is checked; anything before it is ignored.
        intPos2Begin = InStr(vstrIText, "[ent]")
        If intPos2Begin > 0 Then vstrIText = Mid(vstrIText, intPos2Begin)

        'replace [a]-replacements by a
        vstrIText = SReplace(vstrIText, "[H61]", "a", False)
        vstrIText = SReplace(vstrIText, "[H63]", "a", False)

		'remove all formatting tags (though not the contents of tags like [nopr]Delete this[/nopr]!
		vstrIText = RemoveTags(vstrIText, "[", "]")
		
		'remove line breaks:
		vstrIText = SReplace(vstrIText, vbNewLine, "", False)
		
		'check whether nothing is left:
        EntryIsEmpty = Len(Trim(vstrIText)) = 0
    End Function

    ''' <summary>Calculates the training control array based
    ''' on all main vocabulary.
    ''' It can be executed at the end of the editing process,
    ''' before saving, but it should away be executed
    ''' after editing or changes of the styles with their
    ''' categories. (! D.h. es kann sein, daß es nur nötig ist,
    ''' nur nach einem StyHelpCheckUpStys-Aufruf, der Änderungen
    ''' macht, auszuführen. Allerdings ist jetzt vielleicht unbedenklich,
    ''' daß das vor jedem Speichern gemacht wird.)</summary>
	Friend Sub CalcTrainCont(Optional ByVal vblnAllow1To2 As Boolean = True, Optional ByVal vblnAllow2To1 As Boolean = True)
		Dim row As System.Data.DataRow
        Dim ctnCalc As clsTrainCont

        ' A new object is built on each call, so nothing from an earlier run carries over; the
        ' result replaces mstrTrainCont.
        ctnCalc = New clsTrainCont
		ctnCalc.Reset()

        Dim intLang As Integer = 1
		
		' The flags are in place before any row is passed to Calc.
		Do While intLang <= 2
            If Me.UseMediaColls(genuMT.Aud, intLang) IsNot Nothing OrElse _
                mMediaSources(intLang)(genuMT.Aud).HasSource(clsMediaTypeSource.menuType.MediaColl, "") Then
                ' A language flag is only ever set to True here. A language without audio keeps
                ' the state left by Reset.
                ctnCalc(intLang) = True
            End If
			intLang = intLang + 1
		Loop 
		
		For Each row In mdtabVoc.Rows
            ctnCalc.Calc(Me(row), VEntry2(row))
        Next row

        ' A direction that is not allowed is taken out only after every entry has been seen.
        If Not vblnAllow1To2 Then ctnCalc.Disallow1To2()
        If Not vblnAllow2To1 Then ctnCalc.Disallow2To1()
		
        mstrTrainCont = ctnCalc.ToStringV()

    End Sub


	Friend ReadOnly Property AutoTextDelStylesInBracksSuggest() As Boolean
		Get
			Dim blnReturnValue As Boolean
            ' Only the listed files get False; every other name, including an empty one, gets
            ' True.
            blnReturnValue = False
            Select Case mstrTrainFile
                Case "Eng-Bus-20020202-020202-LKG", "Eng-Bus-20020202-020202-LKG-Demo", "Eng-Gru-20020202-020202-LKG", "Eng-Gru-20020202-020202-LKG-Demo", "Fra-Gru-20020202-020202-LKG", "Fra-Gru-20020202-020202-LKG-Demo", "Ita-Gru-20020202-020202-LKG", "Ita-Gru-20020202-020202-LKG-Demo", "Spa-Gru-20020202-020202-LKG", "Spa-Gru-20020202-020202-LKG-Demo", "Eng-Der-20020202-020202-LKG", "Fra-Der-20020202-020202-LKG", "Ita-Der-20020202-020202-LKG", "Spa-Der-20020202-020202-LKG"
                Case Else
                    blnReturnValue = True
			End Select
			Return blnReturnValue
		End Get
	End Property
    
    Friend Enum menuAuthorType
        ''' <summary>
        ''' No member has the value 0, so a freshly declared variable of this type holds an unnamed
        ''' value, not Unknown.
        ''' </summary>
        Unknown = -1
        Publisher = 1
        Developer = 2
        SysAdmin = 3

        FullVersionUser = 4   'End user
        DemoVersionUser = 5   'End user
        TestVersionUser = 6   'End user
    End Enum
    ''' <summary>Visibility levels for the categories: 
    ''' 2 - the category is visible, all items are used 
    ''' 1 - the category is visible, but unused items have a low priority 
    ''' 0 - the category is hidden and unsused (not asked!)</summary>
    Friend Enum menuCatVis
        Hide = 0
        MayShow = 1
        Show = 2
    End Enum
    ''' <summary>Sort orders for the filter.</summary>
    Friend Enum menuFilterSort
        ByVocID = 0
        ByUserOrder = 1
        ByPseudoRandom = 2

    End Enum

    Friend Enum menuSpecialSettings
        None = 0
        VerbTables = 1
    End Enum
        
    Friend Enum menuDefStyContext
        ''' <summary>
        ''' A freshly declared variable of this type holds Wrd (0), not Unknown.
        ''' </summary>
        Unknown = -1
        Wrd = 0
        Phr = 1
        AddInf = 2
    End Enum


#End Region
End Class


Friend Class clsRemoveAudStat
	Friend mintRefsFound As Integer
	Friend mintRefsRemoved As Integer

	Friend Sub Clear()
		mintRefsFound = 0
		mintRefsRemoved = 0
	End Sub
	
End Class

''' <summary>
''' Keeps track of the field types while reading a table from a database using
''' StysCommon.StyHelpTraining.RSSource.
''' </summary>
''' <remarks></remarks>
Friend Class clsVFFieldTypes
    Friend meintFieldType() As genuFT
    Friend mstrFieldName() As String
    Friend mintNField As Integer
    Friend mintMField As Integer

    ''' <summary>
    ''' Rename the column.
    ''' </summary>
    ''' <param name="vstrFieldNameOld">Current name of the column.</param>
    ''' <param name="vstrFieldNameNew">(Header) name for the new column</param>
    Friend Sub RenameField(ByVal vstrFieldNameOld As String, ByVal vstrFieldNameNew As String)
        Dim intIField As Integer

        ' An unknown old name reports an unexpected case and renames nothing.
        intIField = IndexOf(vstrFieldNameOld)
        If intIField < 0 Then
            UnexpectedCase("")
            Exit Sub
        End If
        mstrFieldName(intIField) = vstrFieldNameNew
    End Sub

    ''' <summary>Add a new type from the DataReader column.</summary>
    Friend Sub Add(ByVal vstrColumnName As String, ByVal vstrValue As String)
        Dim eintFT As genuFT   'the field type will be predicted from its content

        Try
            eintFT = CType(DataInt(vstrValue, 0), genuFT)
        Catch exc As Exception
            eintFT = genuFT.Unknown
        End Try

        ' Only known field types are recorded. A column whose value maps to Unknown is left out,
        ' and FieldType returns Unknown for it anyway.
        If eintFT <> genuFT.Unknown Then
            Me.Add(vstrColumnName, eintFT)
        End If

    End Sub

    Friend Sub Add(ByVal vstrColumnName As String, ByVal veintFT As genuFT)
        mintNField = mintNField + 1
        If mintNField > mintMField Then
            ' CInt rounds halves to even, so the capacity grows from 1 to 2, 3 to 4, 5 to 8 and 9
            ' to 14; it never falls below mintNField.
            mintMField = CInt(mintNField * 1.5)
            ReDim Preserve mstrFieldName(mintMField)
            ReDim Preserve meintFieldType(mintMField)
        End If
        ' Slots start at 1 and slot 0 is never used. Add does not check for duplicates, and
        ' IndexOf returns the first match.
        mstrFieldName(mintNField) = vstrColumnName
        meintFieldType(mintNField) = veintFT
    End Sub

    ''' <summary>Checks if there exists info for the column
    ''' and returns the content of meintFieldType if yes,
    ''' extends the object if no.</summary>
    Default Friend Property Item(ByVal vstrColumnName As String) As genuFT
        Get
            Dim intIField As Integer

            intIField = IndexOf(vstrColumnName)
            ' Reading a column that is not listed adds nothing and returns Unknown.
            If intIField < 0 Then
                Return genuFT.Unknown
            Else
                Return meintFieldType(intIField)
            End If
        End Get
        Set(ByVal Value As genuFT)
            Dim intIField As Integer

            intIField = IndexOf(vstrColumnName)
            ' Assigning a type to a column that is not listed adds it.
            If intIField < 0 Then
                Add(vstrColumnName, Value)
            Else
                meintFieldType(intIField) = Value
            End If
        End Set
    End Property
    Private Function IndexOf(ByVal vstrColumnName As String) As Integer
        Dim intIField As Integer

        ' Returns -1 when the name is not listed.
        IndexOf = -1
        For intIField = 1 To mintNField
            If mstrFieldName(intIField) = vstrColumnName Then
                IndexOf = intIField
                Exit For
            End If
        Next intIField
    End Function

End Class

''' <summary>
''' Creates a column in the voc table for sorting the entries by word frequency.
''' </summary>
Friend Class clsVFFreqColumnCreator
End Class
