''' <summary>
''' Holds two classes used while reading wiki tables: clsWikiStyle keeps on/off flags for inline
''' formatting and for tags whose content is passed over, and clsWikiTableCol decides what each
''' table column means. For each tag met in the wiki text, TreatStyleTag updates the flags, and
''' CurVocSty turns the current italic, bold and underline state into one vocabulary style constant.
''' A column is built from its header cell: marker comments such as "&lt;!-- W1 --&gt;" inside the
''' cell set the column type directly, and the rest of the cell becomes the caption. For columns
''' still of unknown type, RetrieveTypeFromCaption can be called afterwards to infer the type from
''' the caption. CommOfType writes the same marker comment that the constructor reads back.
''' </summary>
Friend Class clsWikiStyle

    Friend mblnBold As Boolean
    Friend mblnItalic As Boolean
    Friend mblnUnderline As Boolean
    Friend mblnStrikeout As Boolean
    Friend mblnSub As Boolean
    Friend mblnSup As Boolean

    ''' <summary>
    ''' Tags whose open or closed state is tracked in mblnIgnore, at the same index as in this
    ''' array.
    ''' </summary>
    Friend Shared mstrIGNORE_TAG() As String = {"big", "small", "tt", "code", "math", "poem", "nowiki", "blockquote"}
    Friend mblnIgnore(mstrIGNORE_TAG.Length) As Boolean

#Region "TreatStyleTag"

    ''' <summary>
    ''' Receives the text between the angle brackets and returns True when it was a style or ignore
    ''' tag that changed a flag, False for "lt", "gt" and the br forms, and UseDefault for anything
    ''' else. The flags are plain booleans, not nesting counters, so "&lt;b&gt;&lt;b&gt;&lt;/b&gt;"
    ''' already turns bold off at the first closing tag. Example: "/I" loses its slash, becomes "i",
    ''' sets mblnItalic to False and returns True.
    ''' </summary>
    Friend Function TreatStyleTag(ByVal vstrWTTagCont As String) As TriState

        Dim blnEnd As Boolean = StrBeginsWith(vstrWTTagCont, "/", True)
        If blnEnd Then
            ' The slash is removed before lowercasing, so "/BR" also ends up as "br" and returns
            ' False like the opening form.
            vstrWTTagCont = Mid(vstrWTTagCont, 2)
        End If
        vstrWTTagCont = LCase(vstrWTTagCont)
        TreatStyleTag = TriState.UseDefault
        Dim intI As Integer

        Select Case vstrWTTagCont
            Case "lt", "gt", "br", "br/", "br /"
                'kein Nested Text!
                TreatStyleTag = TriState.False
            Case "b"
                mblnBold = Not blnEnd
                TreatStyleTag = TriState.True
            Case "i"
                mblnItalic = Not blnEnd
                TreatStyleTag = TriState.True
            Case "u"
                mblnUnderline = Not blnEnd
                TreatStyleTag = TriState.True
            Case "s"
                mblnStrikeout = Not blnEnd
                TreatStyleTag = TriState.True
            Case "sub"
                mblnSub = Not blnEnd
                TreatStyleTag = TriState.True
            Case "sup"
                mblnSup = Not blnEnd
                TreatStyleTag = TriState.True
            Case Else
                ' Linear search. The first matching tag name sets its flag, and an unknown name
                ' leaves the result at UseDefault.
                For intI = 0 To mstrIGNORE_TAG.Length - 1
                    If vstrWTTagCont = mstrIGNORE_TAG(intI) Then
                        mblnIgnore(intI) = Not blnEnd
                        TreatStyleTag = TriState.True
                        Exit For
                    End If
                Next
        End Select

    End Function

#End Region

#Region "CurVocSty"

    ''' <summary>
    ''' Currently active vocabulary style
    ''' </summary>
    Friend Function CurVocSty() As String
        ' Order gives priority: italic wins over bold, and bold over underline. For example, text
        ' that is both bold and italic gets mstrVOC_STY_K.
        If mblnItalic Then
            Return clsWiki.mstrVOC_STY_K
        ElseIf mblnBold Then
            Return clsWiki.mstrVOC_STY_F
        ElseIf mblnUnderline Then
            Return clsWiki.mstrVOC_STY_U
        Else
            Return clsWiki.mstrVOC_STY_0
        End If
    End Function

#End Region

End Class

Friend Class clsWikiTableCol

    Friend Const mstrCOMM_START = "<!--"
    Friend Const mstrCOMM_END = "-->"

    ''' <summary>
    ''' The values 0 to 33 are the indexes into mstrKEY, so the order of the members must match the
    ''' order of the keys in Shared Sub New, and mintN_TYPE must equal the member count.
    ''' </summary>
    Friend Enum menuType As Integer
        Unknown = -1
        Index1_CpM = 0
        Index1_Foreign
        Index1_Native
        Index1_PageCount
        Index1_EntryCount
        Index1_LastUpdated
        Index2_CpM
        Index2_Pair
        Index2_PageCount
        Index2_EntryCount
        Index2_LastUpdated
        Index3_CpM
        Index3_Name
        Index3_Contents
        Index3_Changed
        Voc_W1
        Voc_W2
        Voc_S1
        Voc_S2
        Voc_Info
        Voc_Ref
        Cat_Caption
        Cat_ID
        Cat_Alias
        Cat_Num_Min
        Cat_Num_Max
        Cat_Text_Min
        Cat_Text_Max
        Info_Key
        Info_Value
        Abbrev_Short
        Abbrev_Long
        Complex_Key
        Complex_Value
    End Enum

    ''' <summary>
    ''' Marker keys, indexed by menuType value. Keys repeat ("CPM" at 0, 6 and 11, "PAGECOUNT" and
    ''' others twice), so every lookup by key also filters by PageTypeOfType to tell them apart.
    ''' </summary>
    Friend Shared mstrKEY() As String
    Friend mParentTable As clsWikiTable
    Friend mintIndex As Integer
    Friend mintFirstLine As Integer
    Friend mstrCaption As String
    Friend meintType As menuType
    Friend mstrRefTable As String 'Zugehörige Tabelle (z. B. bei Englisch-Wort-ID die Englisch-Tabelle
    Friend mFirstRefTable As clsWikiTable
    Friend meintRefFT As genuFT
    Friend mCatCont As clsCatCont
    Private mblnIsValid As Boolean
    Friend Const mintN_TYPE As Integer = 34

    ''' <summary>
    ''' Runs once before any member of the class is used, so mstrKEY is filled before the
    ''' constructor or the key functions read it.
    ''' </summary>
    Shared Sub New()

        ReDim mstrKEY(mintN_TYPE - 1)
        mstrKEY(0) = "CPM"
        mstrKEY(1) = "FOREIGN"
        mstrKEY(2) = "NATIVE"
        mstrKEY(3) = "PAGECOUNT"
        mstrKEY(4) = "ENTRYCOUNT"
        mstrKEY(5) = "LAST_UPDATED"
        mstrKEY(6) = "CPM"
        mstrKEY(7) = "PAIR"
        mstrKEY(8) = "PAGECOUNT"
        mstrKEY(9) = "ENTRYCOUNT"
        mstrKEY(10) = "LAST_UPDATED"
        mstrKEY(11) = "CPM"
        mstrKEY(12) = "NAME"
        mstrKEY(13) = "CONTENTS"
        mstrKEY(14) = "CHANGED"
        mstrKEY(15) = "W1"
        mstrKEY(16) = "W2"
        mstrKEY(17) = "S1"
        mstrKEY(18) = "S2"
        mstrKEY(19) = "INFO"
        mstrKEY(20) = "REF"
        ' Cat_Caption uses the key "TEXT", which is different from "TEXT_MIN" and "TEXT_MAX" of
        ' the category text columns.
        mstrKEY(21) = "TEXT"
        mstrKEY(22) = "ID"
        mstrKEY(23) = "ALIAS"
        mstrKEY(24) = "NUM_MIN"
        mstrKEY(25) = "NUM_MAX"
        mstrKEY(26) = "TEXT_MIN"
        mstrKEY(27) = "TEXT_MAX"
        mstrKEY(28) = "KEY"
        mstrKEY(29) = "VALUE"
        mstrKEY(30) = "SHORT"
        mstrKEY(31) = "LONG"
        mstrKEY(32) = "CKEY"
        mstrKEY(33) = "CVALUE"

    End Sub

    ''' <summary>
    ''' Maps a column type to the kind of table it belongs to. Index columns map by group, and the
    ''' category types map to separate table kinds. Values outside the enum go to UnexpectedCase and
    ''' return no explicit value.
    ''' </summary>
    Friend Shared Function TableTypeOfType(ByVal veintType As menuType) As clsWikiTable.menuType

        Select Case veintType
            Case menuType.Index1_CpM, menuType.Index1_Foreign, menuType.Index1_Native, menuType.Index1_PageCount, menuType.Index1_EntryCount, menuType.Index1_LastUpdated
                Return clsWikiTable.menuType.Index1Natives
            Case menuType.Index2_CpM, menuType.Index2_Pair, menuType.Index2_PageCount, menuType.Index2_EntryCount, menuType.Index2_LastUpdated
                Return clsWikiTable.menuType.Index2Pairs
            Case menuType.Index3_CpM, menuType.Index3_Name, menuType.Index3_Contents, menuType.Index3_Changed
                Return clsWikiTable.menuType.Index3Files
            Case menuType.Voc_W1, menuType.Voc_W2, menuType.Voc_S1, menuType.Voc_S2, menuType.Voc_Info, menuType.Voc_Ref
                Return clsWikiTable.menuType.VF_Voc
            Case menuType.Cat_Caption
                Return clsWikiTable.menuType.VF_Cat
            Case menuType.Cat_ID
                Return clsWikiTable.menuType.VF_CatRef
            Case menuType.Cat_Alias
                Return clsWikiTable.menuType.VF_CatAttr
            Case menuType.Cat_Num_Min, menuType.Cat_Num_Max
                Return clsWikiTable.menuType.VF_CatNum
            Case menuType.Cat_Text_Min, menuType.Cat_Text_Max
                Return clsWikiTable.menuType.VF_CatText
            Case menuType.Info_Key, menuType.Info_Value
                Return clsWikiTable.menuType.VF_Info
            Case menuType.Abbrev_Short, menuType.Abbrev_Long
                Return clsWikiTable.menuType.VF_Abbrevs
            Case menuType.Complex_Key, menuType.Complex_Value
                Return clsWikiTable.menuType.VF_ComplexData
            Case menuType.Unknown
                Return clsWikiTable.menuType.Unknown
            Case Else
                UnexpectedCase("")
        End Select

    End Function

    ''' <summary>
    ''' Coarser than TableTypeOfType: only the three index groups get their own page type, and every
    ''' vocabulary, category, info, abbreviation and complex column maps to VF.
    ''' </summary>
    Friend Shared Function PageTypeOfType(ByVal veintType As menuType) As clsWikiPage.menuType

        Select Case veintType
            Case menuType.Index1_CpM, menuType.Index1_Foreign, menuType.Index1_Native, menuType.Index1_PageCount, menuType.Index1_EntryCount, menuType.Index1_LastUpdated
                Return clsWikiPage.menuType.Index1Natives
            Case menuType.Index2_CpM, menuType.Index2_Pair, menuType.Index2_PageCount, menuType.Index2_EntryCount, menuType.Index2_LastUpdated
                Return clsWikiPage.menuType.Index2Pairs
            Case menuType.Index3_CpM, menuType.Index3_Name, menuType.Index3_Contents, menuType.Index3_Changed
                Return clsWikiPage.menuType.Index3Files
            Case menuType.Voc_W1, menuType.Voc_W2, menuType.Voc_S1, menuType.Voc_S2, menuType.Voc_Info, menuType.Voc_Ref
                Return clsWikiPage.menuType.VF
            Case menuType.Cat_Caption
                Return clsWikiPage.menuType.VF
            Case menuType.Cat_ID
                Return clsWikiPage.menuType.VF
            Case menuType.Cat_Alias
                Return clsWikiPage.menuType.VF
            Case menuType.Cat_Num_Min, menuType.Cat_Num_Max
                Return clsWikiPage.menuType.VF
            Case menuType.Cat_Text_Min, menuType.Cat_Text_Max
                Return clsWikiPage.menuType.VF
            Case menuType.Info_Key, menuType.Info_Value
                Return clsWikiPage.menuType.VF
            Case menuType.Abbrev_Short, menuType.Abbrev_Long
                Return clsWikiPage.menuType.VF
            Case menuType.Complex_Key, menuType.Complex_Value
                Return clsWikiPage.menuType.VF
            Case menuType.Unknown
                Return clsWikiPage.menuType.Unknown
            Case Else
                UnexpectedCase("")
        End Select

    End Function

    ''' <summary>
    ''' Without a cell the column is only set up with defaults and marked invalid, so IsValid tells
    ''' callers that the caption and type are still missing.
    ''' </summary>
    Friend Sub New(ByVal vParentTable As clsWikiTable, ByVal vintIndex As Integer, _
        ByVal vintFirstLine As Integer, ByVal vLog As clsWikiLog, _
        ByVal veintPageType As clsWikiPage.menuType, Optional ByVal vCell As clsWikiTableCell = Nothing)

        mParentTable = vParentTable
        mintIndex = vintIndex
        mintFirstLine = vintFirstLine
        mstrCaption = ""
        meintType = menuType.Unknown
        mstrRefTable = ""
        mFirstRefTable = Nothing
        meintRefFT = genuFT.Unknown
        mblnIsValid = True

        If vCell Is Nothing Then
            'Inhalt erst später
            mblnIsValid = False
            Exit Sub
        End If

        Dim intBegin As Integer
        Dim intEnd As Integer
        Dim strWT As String = vCell.mstrWT

        ' Removes each "<!-- ... -->" comment in turn and reads its first word as a type key.
        ' Example: "<!-- W1 -->de" gives intBegin 5 and intEnd 9, so the comment is "W1" and the
        ' type is Voc_W1. The text is then rebuilt as "" & " " & "de".
        Do
            intBegin = InStr(strWT, mstrCOMM_START)
            If intBegin = 0 Then Exit Do
            ' intBegin now points just after "<!--". Subtracting the marker length again below
            ' gets back to the text in front of the comment.
            intBegin = intBegin + mstrCOMM_START.Length
            intEnd = InStr(intBegin, strWT, mstrCOMM_END)
            If intEnd = 0 Then
                'Kommentare abscheiden und Suche beenden'
                strWT = Left(strWT, intBegin - 1 - mstrCOMM_START.Length)
                Exit Do
            End If
            Dim strComment As String = Trim(Mid(strWT, intBegin, intEnd - intBegin))
            'Kommentier-Eigenschaft ablesen
            Dim strHeader() As String = Split(strComment, " ")
            If Not strHeader Is Nothing AndAlso strHeader.Length > 0 Then
                Dim strHeadCur0 As String = UCase(Trim(strHeader(0)))
                Dim intHead As Integer
                ' Only keys whose type belongs to veintPageType are compared, so "CPM" on an
                ' Index2 page yields Index2_CpM. The first match wins, and a later comment that
                ' matches a key overrides an earlier one.
                For intHead = 0 To menuType.Complex_Value
                    Dim eintHeadCur As menuType = CType(intHead, menuType)
                    If PageTypeOfType(eintHeadCur) = veintPageType AndAlso
                            strHeadCur0 = mstrKEY(intHead) Then
                        meintType = eintHeadCur
                        Exit For
                    End If
                Next intHead
                ' For a reference column, a second word in the comment names the referenced table,
                ' as in "<!-- REF tablename -->".
                If meintType = menuType.Voc_Ref AndAlso strHeader.Length > 1 Then
                    mstrRefTable = Trim(strHeader(1))
                End If
            End If
            intEnd = intEnd + mstrCOMM_END.Length
            ' The comment is cut out and the two sides are joined with one space, and the loop
            ' searches again from the start of the shortened text.
            strWT = Trim(Left(strWT, intBegin - 1 - mstrCOMM_START.Length)) & " " & Trim(Mid(strWT, intEnd))
        Loop

        mstrCaption = clsWiki.ReadText(clsWiki.CellRemoveStyle(strWT), False, False)

        Select Case meintType
            ' For word and sentence columns, the first caption word names a language. If
            ' gLangInfos knows it, it becomes the page's first language (W1, S1) or second
            ' language (W2, S2). An unknown word leaves the page unchanged.
            Case menuType.Voc_W1, menuType.Voc_W2, menuType.Voc_S1, menuType.Voc_S2
                Dim strLangWort() As String = Split(mstrCaption, " ")
                If Not strLangWort Is Nothing AndAlso strLangWort.Length > 0 Then
                    Dim infoWort As clsLangInfo = gLangInfos.LangInfo(strLangWort(0))
                    If infoWort Is Nothing Then Exit Sub
                    Select Case meintType
                        Case menuType.Voc_W1, menuType.Voc_S1
                            mParentTable.mParentPage.mstrLang1 = strLangWort(0)
                        Case menuType.Voc_W2, menuType.Voc_S2
                            mParentTable.mParentPage.mstrLang2 = strLangWort(0)
                    End Select
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Releases references to the parent and reference tables so that this column no longer holds
    ''' them.
    ''' </summary>
    Friend Sub Dispose()

        mParentTable = Nothing
        mFirstRefTable = Nothing
        mstrCaption = Nothing
    End Sub

    ''' <summary>
    ''' Infers a type only when none was set by a marker comment and a caption exists. Steps run in
    ''' order: exact key, category aliases on VF pages, reference table by title, and language name.
    ''' Each step stops once a type is found.
    ''' </summary>
    Friend Sub RetrieveTypeFromCaption(ByVal vLog As clsWikiLog, ByVal veintTableType As clsWikiTable.menuType, _
            ByVal veintPageType As clsWikiPage.menuType)

        If meintType <> menuType.Unknown Then Exit Sub
        If String.IsNullOrEmpty(mstrCaption) Then Exit Sub

        'Normalfall: Identisch mit vordefinierten Key
        Dim blnFound As Boolean
        Dim intI As Integer
        For intI = 0 To menuType.Complex_Value
            Dim eintType As menuType = CType(intI, menuType)
            ' Compares the whole caption without regard to case against the keys valid on this
            ' page type. For example, caption "info" on a VF page becomes Voc_Info.
            If PageTypeOfType(eintType) = veintPageType AndAlso mstrCaption.ToUpper = mstrKEY(intI).ToUpper Then
                meintType = eintType
                blnFound = True
                Exit For
            End If
        Next
        If blnFound Then Exit Sub

        If veintPageType = clsWikiPage.menuType.VF Then
            Select Case UCase(mstrCaption)
                Case "NR"
                    meintType = menuType.Cat_ID
                Case "NUM MIN"
                    meintType = menuType.Cat_Num_Min
                Case "NUM MAX"
                    meintType = menuType.Cat_Num_Max
                Case "TEXT MIN"
                    meintType = menuType.Cat_Text_Min
                Case "TEXT MAX"
                    meintType = menuType.Cat_Text_Max
                ' A bare "MIN" or "MAX" is resolved only inside numeric or text category tables.
                ' Elsewhere it stays Unknown and falls through to the next steps.
                Case "MIN"
                    If veintTableType = clsWikiTable.menuType.VF_CatNum Then
                        meintType = menuType.Cat_Num_Min
                    ElseIf veintTableType = clsWikiTable.menuType.VF_CatText Then
                        meintType = menuType.Cat_Text_Min
                    End If
                Case "MAX"
                    If veintTableType = clsWikiTable.menuType.VF_CatNum Then
                        meintType = menuType.Cat_Num_Max
                    ElseIf veintTableType = clsWikiTable.menuType.VF_CatText Then
                        meintType = menuType.Cat_Text_Max
                    End If
            End Select
            If meintType <> menuType.Unknown Then Exit Sub
        End If

        ' Only columns of vocabulary tables, or of tables whose kind is not yet known, go on to
        ' the reference and language checks. Every other table kind stops here.
        Select Case veintTableType
            Case clsWikiTable.menuType.Unknown, clsWikiTable.menuType.VF_Voc
                'ok
            Case clsWikiTable.menuType.Index1Natives, _
                    clsWikiTable.menuType.Index2Pairs, _
                    clsWikiTable.menuType.Index3Files
                Exit Sub
            Case Else
                Exit Sub
        End Select

        'Referenztabelle suchen
        Dim ID As clsWikiPage = mParentTable.mParentPage 'zum Abkürzen

        Dim strCapRef As String = mstrCaption
        ' Only the first matching suffix is removed. A caption ending in "-Nr." does not end in
        ' "-Nr", so it reaches the third branch. Example: "Farben-ID" is looked up as "Farben".
        If StrEndsWith(strCapRef, "-ID", True) Then
            strCapRef = Left(strCapRef, strCapRef.Length - "-ID".Length)
        ElseIf StrEndsWith(strCapRef, "-Nr", True) Then
            strCapRef = Left(strCapRef, strCapRef.Length - "-Nr".Length)
        ElseIf StrEndsWith(strCapRef, "-Nr.", True) Then
            strCapRef = Left(strCapRef, strCapRef.Length - "-Nr.".Length)
        ElseIf StrEndsWith(strCapRef, "-Nummer", True) Then
            strCapRef = Left(strCapRef, strCapRef.Length - "-Nummer".Length)
        ElseIf StrEndsWith(strCapRef, "-Alias", True) Then
            strCapRef = Left(strCapRef, strCapRef.Length - "-Alias".Length)
        End If
        ' A caption naming another table on the same page makes this a reference column pointing
        ' at that table.
        If Not ID.TableOfTitle(strCapRef) Is Nothing Then
            meintType = menuType.Voc_Ref
            mstrRefTable = strCapRef
            Exit Sub
        End If

        Dim strHead() As String = Split(mstrCaption, " ")
        If strHead Is Nothing Then Exit Sub
        If strHead.Length <= 0 Then Exit Sub
        ' From here the first caption word must be a known language, or the type stays Unknown.
        Dim infoWort As clsLangInfo = gLangInfos.LangInfo(strHead(0))
        If infoWort Is Nothing Then Exit Sub

        Dim intEtL As Integer = 0 '1 bei gültigem Fremd-, 2 bei gültigem Heimatlangauge
        ' Matches the page's languages without regard to case. Otherwise the first empty language
        ' slot on the page is claimed, lang1 before lang2. If both are set to other languages,
        ' intEtL stays 0 and no type is given.
        If UCase(strHead(0)) = UCase(ID.mstrLang1) Then
            intEtL = 1
        ElseIf UCase(strHead(0)) = UCase(ID.mstrLang2) Then
            intEtL = 2
        ElseIf String.IsNullOrEmpty(ID.mstrLang1) Then
            ID.mstrLang1 = strHead(0)
            intEtL = 1
        ElseIf String.IsNullOrEmpty(ID.mstrLang2) Then
            ID.mstrLang2 = strHead(0)
            intEtL = 2
        End If

        'Sätze mit berücksichtigen
        Dim blnIsSet As Boolean
        ' A caption of two or more words whose last word is a sentence or phrase word makes a
        ' sentence column. Example: "en Sätze" with lang1 "en" (and "en" known) gives Voc_S1,
        ' while "en" alone gives Voc_W1.
        If strHead.Length > 1 Then
            Select Case UCase(strHead(strHead.Length - 1))
                Case "SATZ", "SÄTZE", _
                       "SENT", "SENTENCE", "SENTENCES", _
                       "PHR", "PHRASE", "PHRASES"
                    blnIsSet = True
            End Select
        End If
        Select Case intEtL
            Case 1
                If blnIsSet Then
                    meintType = menuType.Voc_S1
                Else
                    meintType = menuType.Voc_W1
                End If
            Case 2
                If blnIsSet Then
                    meintType = menuType.Voc_S2
                Else
                    meintType = menuType.Voc_W2
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Builds the marker comment that the constructor parses back, for example "&lt;!-- REF --&gt;"
    ''' for Voc_Ref. Unknown returns an empty string instead of indexing mstrKEY with -1.
    ''' </summary>
    Friend Shared Function CommOfType(ByVal veintType As menuType) As String

        If veintType = menuType.Unknown Then
            Return ""
        Else
            Return mstrCOMM_START & " " & mstrKEY(veintType) & " " & mstrCOMM_END
        End If
    End Function

    Friend ReadOnly Property TableType As clsWikiTable.menuType
        Get
            TableType = TableTypeOfType(meintType)
        End Get
    End Property

    ''' <summary>
    ''' Unknown returns the result of Ty instead of indexing mstrKEY with -1, which would be out of
    ''' range.
    ''' </summary>
    Friend Shared Function KeyOfType(ByVal veintType As menuType) As String

        If veintType = menuType.Unknown Then
            Return Ty("(unbekannt)§07339§")
        Else
            Return mstrKEY(veintType)
        End If

    End Function

    Friend ReadOnly Property Key() As String
        Get
            Key = KeyOfType(meintType)
        End Get
    End Property

    ''' <summary>
    ''' Returns "W1, W2, S1, S2, INFO", the vocabulary keys without REF, which KeySumVocRef supplies
    ''' separately.
    ''' </summary>
    Friend Shared Function KeySumVoc() As String

        Return mstrKEY(menuType.Voc_W1) & ", " & _
            mstrKEY(menuType.Voc_W2) & ", " & _
            mstrKEY(menuType.Voc_S1) & ", " & _
            mstrKEY(menuType.Voc_S2) & ", " & _
            mstrKEY(menuType.Voc_Info)
    End Function

    Friend Shared Function KeySumVocRef() As String

        KeySumVocRef = mstrKEY(menuType.Voc_Ref)
    End Function

    ''' <summary>
    ''' False after construction without a cell. Callers can set it once the column content is
    ''' known.
    ''' </summary>
    Friend Property IsValid As Boolean
        Get
            Return mblnIsValid
        End Get
        Set(value As Boolean)
            mblnIsValid = value
        End Set
    End Property

End Class
