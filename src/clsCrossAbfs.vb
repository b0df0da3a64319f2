''' <summary>
''' Builds, stores and reorders the entries of a crossword, kept in a 1-based array with mintNCAbf
''' entries in use out of an upper bound of mintMCAbf. Create turns each query of the unit's list
''' into an entry holding an answer string, a parallel string of per-character styles and, for
''' search training, a one-line exercise text. Save writes the to-enter count, the entries and a
''' wiki revision ID in that order, and Load or LoadVT2 reads them back. The ordering methods
''' rearrange entries in place. Position helpers copy each entry's working position and step to and
''' from a second set of fields.
''' </summary>
Friend Class clsCrossAbfs

    ''' <summary>
    ''' Slot 0 is never used because every loop starts at 1, so the upper bound must be at least the
    ''' entry count.
    ''' </summary>
    Friend mCAbf() As clsCrossAbf
    Friend mintNCAbf As Integer
    ''' <summary>
    ''' Starts at -1 so that the constructor's ReDimCAbf(1) always allocates; every loop except
    ''' Dispose is bounded by Count instead.
    ''' </summary>
    Friend mintMCAbf As Integer = -1

    ''' <summary>
    ''' Taken from the unit's query list in Create, written last by Save, and set to 0 by loads
    ''' whose data has no such line.
    ''' </summary>
    Friend mlngWikiRevisionID As Long

    ''' <summary>
    ''' Entered is Count minus this value, e.g. 12 entries with 5 still to enter gives 7.
    ''' </summary>
    Friend mintToEnter As Integer


    Friend Sub New()
        ReDimCAbf(1)
    End Sub

    Friend Sub Dispose()
        Dim intEntry As Integer

        'Dispose the crossword abfs

        For intEntry = 1 To mintMCAbf
            ' Runs up to the capacity rather than Count, so slots left from an earlier, larger
            ' load are disposed too; empty slots are skipped.
            If mCAbf(intEntry) IsNot Nothing Then
                mCAbf(intEntry).Dispose()
                mCAbf(intEntry) = Nothing
            End If
        Next intEntry

    End Sub

    Friend ReadOnly Property Count() As Integer
        Get
            Return mintNCAbf
        End Get
    End Property

    Friend ReadOnly Property Entered() As Integer
        Get
            Return mintNCAbf - mintToEnter
        End Get
    End Property

    ''' <summary>
    ''' Only grows the array and keeps existing entries; a smaller request is ignored, so the
    ''' capacity can exceed Count.
    ''' </summary>
    Friend Sub ReDimCAbf(ByVal vintNewDim As Integer)

        If vintNewDim > mintMCAbf Then
            ReDim Preserve mCAbf(vintNewDim)
            mintMCAbf = vintNewDim
        End If

    End Sub

    ''' <summary>
    ''' One value per line: to-enter count, entry count, each entry's own data, then the revision
    ''' ID; Load consumes the lines in exactly this order.
    ''' </summary>
    Friend Sub Save(ByVal swr As IO.StreamWriter)
        Dim intEntry As Integer

        'Speichern des Objektes clsCrossAbfs

        swr.WriteLine(DataStr(mintToEnter))
        swr.WriteLine(DataStr(Count))

        If Count > 0 Then
            For intEntry = 1 To Count
                mCAbf(intEntry).Save(swr)
            Next intEntry
        End If

        swr.WriteLine(DataStr(mlngWikiRevisionID))

    End Sub

    ''' <summary>
    ''' Reads the legacy format through a file number with Input; that format carries no revision
    ''' ID, hence the 0 below.
    ''' </summary>
    Friend Sub LoadVT2(ByVal vintNFile As Integer)
        Dim intEntry As Integer

        'Laden des Objektes clsCrossAbfs aus  der Vokabeltrainer-Version 2

        Input(vintNFile, mintToEnter)

        Input(vintNFile, mintNCAbf)
        If mintNCAbf > 0 Then
            ' The array is grown before filling, and each new entry reads its own fields from the
            ' same open file.
            If mintNCAbf > mintMCAbf Then ReDimCAbf(mintNCAbf)
            For intEntry = 1 To mintNCAbf
                mCAbf(intEntry) = New clsCrossAbf(vintNFile)
            Next intEntry
        End If

        mlngWikiRevisionID = 0

    End Sub

    Friend Sub Load(ByVal veintVersion As genuVersion, _
     ByVal srd As IO.StreamReader, ByVal vintFileVersion As Integer)
        Dim intEntry As Integer

        'Load crosswordabfs

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                ' These versions are reported through UnexpectedCase and nothing is read from the
                ' stream.
                UnexpectedCase("")

            Case Else
                mintToEnter = DataInt(srd.ReadLine, 0)

                mintNCAbf = DataInt(srd.ReadLine, 0)
                If mintNCAbf > 0 Then
                    If mintNCAbf > mintMCAbf Then ReDimCAbf(mintNCAbf)
                    For intEntry = 1 To mintNCAbf
                        mCAbf(intEntry) = New clsCrossAbf(veintVersion, srd, vintFileVersion)
                    Next intEntry
                End If

                ' Files below version 40025 were written without the revision line, so reading one
                ' here would consume a line that belongs to the data that follows.
                If vintFileVersion < 40025 Then
                    mlngWikiRevisionID = 0
                Else
                    mlngWikiRevisionID = DataLng(srd.ReadLine, 0)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Acts only on the first Count entries; ClearCPos below does the same for the saved fields.
    ''' </summary>
    Friend Sub ClearPos()
        Dim intEntry As Integer

        For intEntry = 1 To Count
            mCAbf(intEntry).ClearPos()
        Next intEntry

    End Sub

    Friend Sub ClearCPos()
        Dim intEntry As Integer

        For intEntry = 1 To Count
            mCAbf(intEntry).ClearCPos()
        Next intEntry

    End Sub

    ''' <summary>
    ''' Stores every entry's position and step in the C-fields; CopyCPosToPos copies the same four
    ''' values back the other way.
    ''' </summary>
    Friend Sub CopyPosToCPos()
        Dim intEntry As Integer

        For intEntry = 1 To Count
            With mCAbf(intEntry)
                .mintCPosX = .mintPosX
                .mintCPosY = .mintPosY

                .mintCdx = .mintDx
                .mintCdy = .mintDy
            End With
        Next intEntry

    End Sub

    Friend Sub CopyCPosToPos()
        Dim intEntry As Integer

        For intEntry = 1 To Count
            With mCAbf(intEntry)
                .mintPosX = .mintCPosX
                .mintPosY = .mintCPosY

                .mintDx = .mintCdx
                .mintDy = .mintCdy
            End With
        Next intEntry

    End Sub

    Friend Sub CalcDirecAndRev()
        Dim intAbfs As Integer

        For intAbfs = 1 To Count
            mCAbf(intAbfs).CalcDirection()

            ' An entry counts as reversed when its step goes left, or straight up; e.g. dx=-1
            ' gives True, dx=0 with dy=-1 gives True, dx=0 with dy=1 gives False.
            mCAbf(intAbfs).mblnRev = CBool((mCAbf(intAbfs).mintDx < 0) Or _
             (mCAbf(intAbfs).mintDx = 0 And mCAbf(intAbfs).mintDy = -1))
        Next intAbfs

    End Sub

    ''' <summary>
    ''' Returns the index of a randomly chosen candidate, or 0 when there is none; candidates are
    ''' entries whose length is above 1 and below vintMaxLenFirstWord, and without vblnFillField
    ''' only those of the greatest such length.
    ''' </summary>
    Friend Function ChooseFirstWord(ByVal vblnFillField As Boolean, ByVal vintMaxLenFirstWord As Integer) As Integer
        Dim intLongestWordLen As Integer
        Dim intNOfMostLongWords As Integer
        Dim intEntry As Integer

        'Choose the first word
        intLongestWordLen = 0
        intNOfMostLongWords = 0

        ' In fill mode every length-qualified entry is a candidate and intLongestWordLen stays 0,
        ' which the selection loop below bypasses through vblnFillField.
        If vblnFillField Then
            For intEntry = 1 To Count
                If (mCAbf(intEntry).mintLen < vintMaxLenFirstWord) And _
                 (mCAbf(intEntry).mintLen > 1) Then
                    intNOfMostLongWords += 1
                End If
            Next intEntry
        Else
            ' Tracks the greatest qualifying length and how many entries share it, e.g. lengths
            ' 5,7,7,3 with a maximum of 8 give length 7 and a count of 2.
            For intEntry = 1 To Count
                If (mCAbf(intEntry).mintLen > intLongestWordLen) And _
                 (mCAbf(intEntry).mintLen < vintMaxLenFirstWord) And _
                 (mCAbf(intEntry).mintLen > 1) Then
                    intLongestWordLen = mCAbf(intEntry).mintLen
                    intNOfMostLongWords = 1
                ElseIf (mCAbf(intEntry).mintLen = intLongestWordLen) And (intLongestWordLen > 1) Then
                    intNOfMostLongWords += 1
                End If
            Next intEntry
        End If

        If intNOfMostLongWords = 0 Then Return intNOfMostLongWords

        ' The count is reused to hold a random ordinal from RndInt(1, count), which names the
        ' candidate to pick.
        intNOfMostLongWords = CInt(RndInt(1, intNOfMostLongWords))

        ' Counts candidates down in array order and returns the index where the ordinal reaches 0;
        ' with lengths 5,7,7,3 and ordinal 2 this is index 3.
        For intEntry = 1 To Count
            If ((vblnFillField) Or _
             (mCAbf(intEntry).mintLen = intLongestWordLen)) AndAlso _
             ((mCAbf(intEntry).mintLen < vintMaxLenFirstWord) And _
             (mCAbf(intEntry).mintLen > 1)) Then
                intNOfMostLongWords -= 1
                If intNOfMostLongWords = 0 Then
                    intNOfMostLongWords = intEntry
                    Exit For
                End If
            End If
        Next intEntry

        Return intNOfMostLongWords

    End Function

    ''' <summary>
    ''' Rotates entries 1 to vintMoveTo one place to the left and puts the old first entry at
    ''' vintMoveTo, e.g. A,B,C,D with 3 becomes B,C,A,D.
    ''' </summary>
    Friend Sub MoveFirstEntry(ByVal vintMoveTo As Integer)
        Dim datCrossAbf As clsCrossAbf
        Dim intEntry As Integer

        'Make 1st entry the last
        datCrossAbf = mCAbf(1)
        For intEntry = 1 To vintMoveTo - 1
            mCAbf(intEntry) = mCAbf(intEntry + 1)
        Next intEntry
        mCAbf(vintMoveTo) = datCrossAbf

    End Sub

    ''' <summary>
    ''' Scanning from the end, each entry not used in the field is swapped with the first used entry
    ''' before it, so used entries gather at the back. It returns the first position, scanning down,
    ''' where no used entry remains below, e.g. U,N,U,N (U used) becomes N,N,U,U and returns 2. If
    ''' the scan reaches 2 without that, as with one entry or all used, the default 0 is returned
    ''' and entry 1 is never tested.
    ''' </summary>
    Friend Function MoveUsedEntries() As Integer
        Dim intCAbf1 As Integer
        Dim intCAbf2 As Integer
        Dim datSaveCAbf As clsCrossAbf

        'Move UsedInField-entries to the beginning
        'Return the lats entry which is not used in the field

        For intCAbf1 = Count To 2 Step -1
            If Not mCAbf(intCAbf1).IsUsedInField Then
                For intCAbf2 = 1 To intCAbf1 - 1
                    If mCAbf(intCAbf2).IsUsedInField Then
                        datSaveCAbf = mCAbf(intCAbf1)
                        mCAbf(intCAbf1) = mCAbf(intCAbf2)
                        mCAbf(intCAbf2) = datSaveCAbf
                        Exit For
                    End If
                Next intCAbf2
                ' Still unused after the inner search means no used entry exists below this
                ' position, so positions 1 to here are all unused.
                If Not mCAbf(intCAbf1).IsUsedInField Then
                    Return intCAbf1
                End If
            End If
        Next intCAbf1

    End Function

    ''' <summary>
    ''' Selection sort by descending mintLen; the strict comparison keeps the earliest of equal
    ''' lengths first, and entries of length 0 or less are never moved to the front.
    ''' </summary>
    Friend Sub SortByLen()
        Dim intEntry As Integer
        Dim intSortedEntries As Integer
        Dim intMaxLen As Integer
        Dim intMaxLenEntry As Integer
        Dim datSaveAbf As clsCrossAbf

        'Choose Entry with maximum length next

        For intSortedEntries = 1 To Count - 1
            intMaxLenEntry = 0
            intMaxLen = 0
            For intEntry = intSortedEntries To Count
                If mCAbf(intEntry).mintLen > intMaxLen Then
                    intMaxLen = mCAbf(intEntry).mintLen
                    intMaxLenEntry = intEntry
                End If
            Next intEntry

            ' Stays 0 only when no remaining entry has a positive length, in which case no swap is
            ' made.
            If intMaxLenEntry > 0 Then
                datSaveAbf = mCAbf(intSortedEntries)
                mCAbf(intSortedEntries) = mCAbf(intMaxLenEntry)
                mCAbf(intMaxLenEntry) = datSaveAbf
            End If
        Next intSortedEntries

    End Sub

    ''' <summary>
    ''' For each query of the unit, resolves its vocabulary row, builds the displayed entry for the
    ''' answer side and collects the gap words the answer matrix selects. It joins them into one
    ''' answer of at most clsCrossField.MaxWordLen characters with a parallel style string. For
    ''' search training it also composes the question side into exercise text. Entries are stored at
    ''' the same index as the query, and Count grows as each is added.
    ''' </summary>
    Friend Sub Create(ByVal vVF As clsVF, ByVal vUnitOpt As clsUnitOpt)
        Dim intAbfs As Integer
        Dim datVPComposeFormat As clsVPComposeFormat
        Dim datVP As clsVP
        Dim datAbfs As clsAbfs
        Dim datAbf As clsAbf
        Dim datVEntry As clsVEntry
        Dim intWrd As Integer
        Dim strAnswer As String
        Dim strQuestion As String
        Dim intAWrds As Integer
        Dim intQWrds As Integer
        Dim datVAddType As clsVAddType
        Dim datVLin As clsVLin
        Dim sbuWord As System.Text.StringBuilder
        Dim strText As String
        Dim strStyles As String
        Dim strWrdText As String
        Dim strWrdStyles As String
        Dim blnSuffixPrependable As Boolean
        Dim intPos As Integer
        Dim varRow As DataRow
        Dim strQSentMx As String
        Dim blnQuotationMarks As TriState
        Dim blnCommaMarks As TriState

        'Create the crosswords

        datVP = New clsVP
        datVPComposeFormat = New clsVPComposeFormat
        datAbfs = vUnitOpt.mAbfs
        datVP.Initialize(vVF, vUnitOpt, gOptionsOpt, gColors, gSpellWrong, _
         gUser, clsPicStyle.menuType.MemoCross)
        ' Sized to the number of queries up front, so the loop can assign by query index without
        ' growing the array.
        ReDimCAbf(datAbfs.Count)
        mlngWikiRevisionID = datAbfs.mlngWikiRevisionID
        mintNCAbf = 0

        For intAbfs = 1 To datAbfs.Count
            datAbf = datAbfs.mAbf(intAbfs)

            ' Picks the side holding the answer: for translations the target language (2 for
            ' language 1 to 2), otherwise the same language as the direction.
            If datAbf.meintCont = clsAbf.menuCont.Translation Then
                intAWrds = IIfSho(datAbf.meintDirec = clsAbf.menuDirec.Lang1ToLang2, 2, 1)
            Else
                intAWrds = IIfSho(datAbf.meintDirec = clsAbf.menuDirec.Lang1ToLang2, 1, 2)
            End If

            'Create entry
            varRow = Nothing
            datVEntry = Nothing

            varRow = vVF.mdtabVoc.Rows.Find(datAbf.mintVocID)

            ' A query whose vocabulary ID is missing from the table still gets an entry, built
            ' from NoMatchText so indexes stay aligned with the query list.
            If varRow Is Nothing Then
                datVP.VEntry = New clsVEntry(intAWrds, NoMatchText, False, False, False, False, Nothing, -1, False, "")
            Else
                datVP.VEntry = New clsVEntry(intAWrds, vVF.VEntry(intAWrds, varRow), False, False, False, False, Nothing, -1, False, "")
            End If

            datVP.VEntry.AddAutoText(vVF.mAutoTexts(intAWrds), clsAutoText.menuAutoType.Puz, vVF.Stys, False, Nothing, clsHAPI.menuLang.GE)
            datVP.CreateNewFillIns()
            datVEntry = datVP.VEntry

            If datAbf.meintCont = clsAbf.menuCont.Translation Then
                strQSentMx = datVP.VEntry.TransMatrix(datAbf.mstrQVocMx, datAbf.mstrQSentMx)
            Else
                strQSentMx = ""
            End If

            'Get word
            sbuWord = New System.Text.StringBuilder
            ' Builds one matrix character per displayed line: word lines take characters from the
            ' vocabulary matrix, sentence lines from the sentence matrix, and building stops when
            ' a matrix runs out.
            strQuestion = IIfStr(datAbf.meintCont = clsAbf.menuCont.Translation, datAbf.mstrAVocMx, datAbf.mstrQVocMx)
            intQWrds = 1
            For intWrd = 0 To datVEntry.mintNWrd - 1
                If intQWrds > Len(strQuestion) Then Exit For
                sbuWord.Append(Mid(strQuestion, intQWrds, 1))

                ' Lines that are neither Normal nor Form receive the current character but do not
                ' advance the matrix position, so the next line repeats it and strText stays
                ' index-aligned with mVLin.
                Select Case datVEntry.mVLin(intWrd).Type
                    Case clsVLin.menuType.Normal, clsVLin.menuType.Form
                        'OK
                    Case Else
                        Continue For
                End Select

                intQWrds += 1
            Next intWrd
            strQuestion = IIfStr(datAbf.meintCont = clsAbf.menuCont.Translation, datAbf.mstrASentMx, datAbf.mstrQSentMx)
            intQWrds = 1
            ' Sentence lines start at index mintNWrd, continuing the same alignment after the word
            ' lines.
            For intWrd = datVEntry.mintNWrd To datVEntry.mintNVLin - 1
                If intQWrds > Len(strQuestion) Then Exit For
                sbuWord.Append(Mid(strQuestion, intQWrds, 1))

                Select Case datVEntry.mVLin(intWrd).Type
                    Case clsVLin.menuType.Normal, clsVLin.menuType.Form
                        'OK
                    Case Else
                        Continue For
                End Select

                intQWrds += 1
            Next intWrd

            'Join word from multiple lines of gap in one line
            strText = sbuWord.ToString
            strStyles = ""
            strAnswer = ""
            blnSuffixPrependable = True
            For intWrd = 1 To Len(strText)
                datVLin = datVEntry.mVLin(intWrd - 1)
                If datVLin.IsCommentOrGeneralComment Then Continue For
                ' Only positions whose matrix character is "3" according to StrContainsAt
                ' contribute a word; comment lines are skipped first.
                If Not StrContainsAt(strText, intWrd, "3", True) Then Continue For

                strWrdText = ""
                strWrdStyles = ""

                datVAddType = datVLin.mVAdds.mType(4)

                ' For form-or-gap queries only the gap contents are taken, unless a Form line has
                ' a type-4 element, whose first text is used as displayed; other queries use the
                ' element text or the line with gap references removed.
                If datAbf.meintCont = clsAbf.menuCont.FormOrGap Then
                    If datVLin.Type = clsVLin.menuType.Form And datVAddType.HasElem Then
                        'For search get word as displayed in item, also for practice mode (?)
                        strWrdText = NoMedRefs(datVAddType.mElem(0).mstrText)
                    Else
                        strWrdText = OnlyGaps(NoSort(NoMedRefs(datVLin.mstrText)), vVF.Stys)
                    End If
                Else
                    If datVAddType.HasElem Then
                        'For search get word as displayed in item, also for practice mode (?)
                        strWrdText = NoMedRefs(datVAddType.mElem(0).mstrText)
                    Else
                        strWrdText = NoGapRefs(NoSort(NoMedRefs(datVLin.mstrText)))
                    End If
                End If
                strWrdText = RemoveBr(strWrdText)

                ' Splits the text into plain characters and a style string of the same length,
                ' then lets gPuzzleChars adjust both; the comma and quotation flags used in the
                ' join below come from these two calls.
                strWrdText = vVF.Stys.TextWithoutStyle(strWrdText, True, strWrdStyles, blnCommaMarks)
                gPuzzleChars.TreatString(vVF.Stys, strWrdText, strWrdStyles, blnQuotationMarks)
                strWrdText = RTrim(strWrdText)
                ' Keeps the style string aligned with the text while trimming, e.g. "  ab " with
                ' styles "xxyzw" becomes "  ab"/"xxyz" and then "ab"/"yz".
                If Len(strWrdText) < Len(strWrdStyles) Then
                    strWrdStyles = Left(strWrdStyles, Len(strWrdText))
                End If
                strWrdText = LTrim(strWrdText)
                If Len(strWrdText) < Len(strWrdStyles) Then
                    strWrdStyles = Mid(strWrdStyles, Len(strWrdStyles) - Len(strWrdText) + 1)
                End If

                'Replace SpaceHere-characters
                intPos = 0
                ' Each NullChar, such as the separator OnlyGaps puts between gaps, becomes "/" in
                ' the answer and a NullChar in the styles.
                While True
                    intPos = InStr(intPos + 1, strWrdText, vbNullChar)
                    If intPos = 0 Then Exit While
                    Mid(strWrdText, intPos, 1) = "/"
                    Mid(strWrdStyles, intPos, 1) = vbNullChar
                End While

                If String.IsNullOrEmpty(strAnswer) Then
                    strAnswer = strWrdText
                    strStyles = strWrdStyles
                    ' The first word is cut to the maximum word length, text and styles alike.
                    If Len(strAnswer) > clsCrossField.MaxWordLen() Then
                        strAnswer = Left(strAnswer, clsCrossField.MaxWordLen())
                        strStyles = Left(strStyles, clsCrossField.MaxWordLen())
                    End If

                ElseIf Len(strAnswer) + 1 + Len(strWrdText) <= clsCrossField.MaxWordLen() Then
                    ' Later words are kept only if the answer plus a ChrW(1) separator plus the
                    ' word still fits. While no word has yet been appended, a word whose comma or
                    ' quotation flag is True is placed in front; after the first append every
                    ' later word is appended.
                    If blnSuffixPrependable And (blnCommaMarks = TriState.True Or blnQuotationMarks = TriState.True) Then
                        strAnswer = strWrdText & ChrW(1) & strAnswer
                        strStyles = strWrdStyles & vbNullChar & strStyles
                    Else
                        blnSuffixPrependable = False
                        strAnswer &= ChrW(1) & strWrdText
                        strStyles &= vbNullChar & strWrdStyles
                    End If
                End If
            Next intWrd
            Dim strExerciseMx As String = ""
            ' Search training rebuilds the entry for the question side, chosen by direction alone,
            ' and renders it into a single line of text.
            If vUnitOpt.meintTrainType = genuTT.Search Then
                Dim iCont As Integer = IIfSho(datAbf.meintDirec = clsAbf.menuDirec.Lang1ToLang2, 1, 2)
                If varRow Is Nothing Then
                    datVP.VEntry = New clsVEntry(iCont, NoMatchText, False, False, False, False, Nothing, -1, False, "")
                Else
                    datVP.VEntry = New clsVEntry(iCont, vVF.VEntry(iCont, varRow), False, False, False, False, Nothing, -1, False, "")
                End If

                datVP.VEntry.AddAutoText(vVF.mAutoTexts(iCont), clsAutoText.menuAutoType.Puz, vVF.Stys, False, Nothing, clsHAPI.menuLang.GE)
                datVP.CreateNewFillIns()
                ' Writes back into the query object of the unit options.
                datAbf.mintShowTillSent(1) = -1

                datVPComposeFormat.Clear()
                'Vertikal/Variation im Vokabelmemo geht nicht
                datVPComposeFormat.SetLinMainForTrain(datVP.VEntry, datAbf.mstrQVocMx, datAbf.mstrQSentMx)
                datVPComposeFormat.SetMedStyle(True, False, clsVP.menuMedStyle.SmallSymbol, clsVP.menuIPAStyle.Text, True, clsVP.menuSortStyle.Delete, "")
                If datAbf.meintCont = clsAbf.menuCont.Translation Then
                    datVPComposeFormat.SetGapStyle(False, True, clsVP.menuGapCont.Empty, clsVP.menuGapStyle.Block, "", "")
                    datVP.Compose(genuCT.Irrelevant, datVPComposeFormat, clsVP.menuGapWizard.DontUse, 0, datAbf.meintCont, False)
                Else
                    datVPComposeFormat.SetGapStyle(True, True, clsVP.menuGapCont.Current, clsVP.menuGapStyle.Block, "", "")
                    datVP.Compose(genuCT.QU, datVPComposeFormat, clsVP.menuGapWizard.CreateFillIns, 0, datAbf.meintCont, False)
                End If

                Dim intPar As Integer = 1
                Dim intCol As Integer = 0
                Dim sbuPuzzle As New System.Text.StringBuilder
                ' Flattens the composed print pieces: a new paragraph adds " / " and a new column
                ' adds " - ", neither directly after the other, and each fill-in not of view type
                ' adds "___" before its text.
                For intPre As Integer = 1 To datVP.mintNPrePrin
                    If datVP.mPrePrin(intPre).mintPar > intPar Then
                        intPar = datVP.mPrePrin(intPre).mintPar
                        intCol = datVP.mPrePrin(intPre).mintCol
                        If sbuPuzzle.Length > 0 AndAlso Not StbEndsWith(sbuPuzzle, " - ", True) Then sbuPuzzle.Append(" / ")
                    End If
                    If datVP.mPrePrin(intPre).mintCol > intCol Then
                        intCol = datVP.mPrePrin(intPre).mintCol
                        If Not StbEndsWith(sbuPuzzle, " / ", True) Then sbuPuzzle.Append(" - ")
                    End If
                    If datVP.mPrePrin(intPre).mintFillIn > 0 Then
                        Dim iFillIn As Integer = datVP.mPrePrin(intPre).mintFillIn
                        If iFillIn <= datVP.FillIns.Count Then
                            If Not datVP.FillIns.mFillIn(iFillIn).IsTypeView Then
                                sbuPuzzle.Append("___")
                            End If
                        End If
                    End If
                    ' Text in a reversed style is appended reversed, so the exercise reads in
                    ' display order.
                    If vVF.Stys.mSty(vVF.Stys.ValidStyMainInd(datVP.mPrePrin(intPre).mintISty)).mblnReverse Then
                        sbuPuzzle.Append(StrReverse(datVP.mPrePrin(intPre).mstrText))
                    Else
                        sbuPuzzle.Append(datVP.mPrePrin(intPre).mstrText)
                    End If
                Next intPre
                strExerciseMx = sbuPuzzle.ToString
            End If
            ' Stored at the query's index; mintNCAbf follows, so a query list of length 0 leaves
            ' Count at 0.
            mCAbf(intAbfs) = New clsCrossAbf(datAbf.mintVocID, datAbf.mintHash, strAnswer, strStyles, strExerciseMx, intAbfs, strQSentMx)
            mintNCAbf = intAbfs
        Next intAbfs

        datVP.Dispose()

    End Sub

    ''' <summary>
    ''' Returns the contents of every non-empty [gap…]…[/gap] region, each prefixed with the style
    ''' tag in force at the start tag's closing bracket and separated by NullChar, e.g.
    ''' "x[gap]ab[/gap]y[gap]c[/gap]" gives tag+"ab", NullChar, tag+"c". Text without a complete gap
    ''' is returned whole, and either result has its gap references removed.
    ''' </summary>
    Private Shared Function OnlyGaps(ByVal vstrText As String, ByVal vStys As clsStys) As String
        Dim sbuText As New System.Text.StringBuilder
        Dim intPos1 As Integer
        Dim intPos2 As Integer

        intPos1 = 0
        Do
            'get gap start-tag or look for gap end-tag
            intPos1 = InStr(intPos1 + 1, vstrText, "[gap", CompareMethod.Binary)
            If intPos1 = 0 Then
                Exit Do
            End If
            intPos1 = InStr(intPos1, vstrText, "]", CompareMethod.Binary)
            If intPos1 = 0 Then
                Exit Do
            End If
            intPos2 = InStr(intPos1 + 1, vstrText, "[/gap]", CompareMethod.Binary)
            If intPos2 = 0 Then
                Exit Do
            End If
            ' Skips empty gaps, where the closing tag directly follows the start tag's bracket.
            If intPos2 > intPos1 + 1 Then
                If sbuText.Length > 0 Then
                    sbuText.Append(ControlChars.NullChar)
                End If
                sbuText.Append(clsSty.Tag(StyleAt(vstrText, intPos1, vStys.mSty(0).mstrShortcut)) & Mid(vstrText, intPos1 + 1, intPos2 - intPos1 - 1))
            End If
            ' Moves to the last character of "[/gap]" so the next search begins just after it.
            intPos1 = intPos2 + "[/gap]".Length - 1
        Loop
        If sbuText.Length = 0 Then
            Return NoGapRefs(vstrText)
        Else
            Return NoGapRefs(sbuText.ToString)
        End If

    End Function
End Class
