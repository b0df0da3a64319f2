' Looks up dictionary entries and lays out the chosen result in the dictionary form. SearchDict
' runs a capped binary search over a sorted SGML or LFG file and then a short sequential scan
' around the last midpoint, passing each complete entry it reads to SearchDictTreatEntry. The
' other Search functions hand the term to an index or EDict lookup and return a
' clsDictSearchResults collection. ShowEntry formats a result and calls ShowChoice, which copies
' the result's source into the m...Choice fields and fills the choice list, while ShowElements
' redoes the vertical layout whenever visibility changes.
#Region " Option Statements "

Option Strict On
Option Explicit On

#End Region

#Region " Imports Statements "

Imports VB = Microsoft.VisualBasic
Imports System.IO

#End Region

Partial Friend Class frmDict
    Inherits System.Windows.Forms.Form

#Region " SearchDict "

    ''' <summary>
    ''' Searches for an entry in an SGML dictionary.
    ''' </summary>
    ''' <param name="vstrDictPath">The path of the dictionary.</param>
    ''' <param name="vstrDictFile">The dictionary file name.</param>
    ''' <param name="veintDDT">The dictionary data type.</param>
    ''' <param name="vstrSearch">The entry to search for.</param>
    ''' <param name="vblnCaseSensitive">Is the search case sensitable?</param>
    ''' <param name="vfstDict">The dictionary FileStream.</param>
    ''' <param name="vbrdDict">The dictionary BinaryReader.</param>
    ''' <returns>The found dictionary entry.</returns>
    Friend Shared Function SearchDict(ByVal vstrDictPath As String, _
                                      ByVal vstrDictFile As String, _
                                      ByVal veintDDT As clsDicts.menuDataType, _
                                      ByVal vstrSearch As String, _
                                      ByVal vblnCaseSensitive As Boolean, _
                                      ByVal vfstDict As FileStream, _
                                      ByVal vbrdDict As BinaryReader) As clsDictSearchResults

        ' The read chunk is 128 characters, and both search phases together get at most 100 reads.
        ' The sequential fallback scans a window of 10000 positions centred on the last midpoint.
        Const cSearchMinusDist As Integer = 5000
        Const cReadLen As Integer = 128
        Const cTimes As Integer = 100
        Const cSearchDist As Integer = 2 * cSearchMinusDist

        ' lngStOld and lngHalfOld are the lower and upper bounds of the current search range, and
        ' lngHalf is the probe position between them. In the sequential phase, reads start at
        ' lngStOld instead of at the midpoint.
        Dim lngStOld As Long
        Dim lnglenDict As Long
        Dim lngHalf As Long
        Dim blnR As Boolean, lngHalfOld As Long

        Dim intStr1 As Integer, intStr2 As Integer

        Dim str1Search As String

        Dim blnFound As Boolean, blnTimesIsPositive As Boolean, intTimes As Integer
        Dim lngSearchTime As Long
        Dim lngReadTime As Long

        Dim strTextBuff As String
        Dim strPreFix As String

        Dim strEntrySGML As String
        Dim strTextTermBuff As String

        ' The collection is created before the Try, so a whitespace-only term or any exception
        ' still returns a valid collection, possibly empty.
        SearchDict = New clsDictSearchResults

        Try

            Dim strFound As String = ""
            Dim strFoundReplace As String = ""

            If Trim(vstrSearch) = "" Then Return SearchDict

            ' In a case-insensitive search the term is lowercased once here and then passed to
            ' SearchDictTreatEntry for every comparison.
            If vblnCaseSensitive Then
                str1Search = vstrSearch
            Else
                str1Search = LCase(vstrSearch)
            End If

            Dim strEntryStart As String
            Dim strEntryEnd As String
            Dim strLemmaStart As String
            Dim strLemmaEnd As String

            strEntryStart = ""
            strEntryEnd = ""
            strLemmaStart = ""
            strLemmaEnd = ""
            strTextBuff = ""
            strTextTermBuff = ""
            strPreFix = ""
            strEntrySGML = ""

            ' Each data type has its own tags marking where an entry and its lemma start and end.
            ' The scan below finds entries only through these tags.
            Select Case veintDDT
                Case clsDicts.menuDataType.SGML
                    strEntryStart = "<entry>"
                    strEntryEnd = "</entry>"
                    strLemmaStart = "<lemma"
                    strLemmaEnd = "</lemma"
                Case clsDicts.menuDataType.LFG
                    strEntryStart = "<DE "
                    strEntryEnd = "</DE>"
                    strLemmaStart = "<FG"
                    strLemmaEnd = "</FG"
                Case Else
                    UnexpectedCase("")
            End Select

            lnglenDict = vfstDict.Length
            blnFound = False
            blnTimesIsPositive = False
            intTimes = 0
            lngStOld = 0
            ' The upper bound starts one past the file length, so the first probe lands at about
            ' the middle. For example, a length of 1000000 gives (1000001 + 0) \ 2 = 500000.
            lngHalfOld = lnglenDict + 1
            ' The outer loop runs at most twice: a binary phase, then one sequential phase if
            ' nothing was found and reads remain.
            Do
                Do
                    blnR = False
                    intTimes += 1
                    ' intTimes is never reset, so the sequential phase only gets the reads the
                    ' binary phase left unused.
                    If intTimes <= cTimes Then
                        If Not blnTimesIsPositive Then
                            ' The binary phase jumps to the midpoint. The sequential phase
                            ' re-reads from lngStOld, so it depends on SearchDictTreatEntry moving
                            ' that bound forward.
                            lngHalf = (lngHalfOld + lngStOld) \ 2
                            SetFileStreamPosition(vfstDict, lngHalf)
                            strTextBuff = New String(vbrdDict.ReadChars(cReadLen))
                            lngReadTime = lngHalf
                        Else
                            SetFileStreamPosition(vfstDict, lngStOld)
                            strTextBuff = New String(vbrdDict.ReadChars(cReadLen))
                            lngReadTime = lngStOld
                        End If

                        ' InStr is 1-based and returns 0 when nothing matches. intStr2 is only
                        ' searched for after a start tag, so an end tag belonging to an earlier
                        ' entry is never paired.
                        intStr2 = 0
                        intStr1 = InStr(strTextBuff, strEntryStart)
                        If intStr1 > 0 Then
                            intStr2 = InStr(intStr1, strTextBuff, strEntryEnd)
                        End If
                        ' The buffer keeps growing in 128-character chunks until a start tag is
                        ' followed by its end tag or the reader reaches the end. This way an entry
                        ' cut across chunk boundaries is still read whole.
                        Do Until intStr2 <> 0 Or vbrdDict.PeekChar = -1
                            strTextBuff = strTextBuff & New String(vbrdDict.ReadChars(cReadLen))
                            If intStr1 = 0 Then
                                intStr1 = InStr(strTextBuff, strEntryStart)
                            End If
                            If intStr1 > 0 Then
                                intStr2 = InStr(intStr1, strTextBuff, strEntryEnd)
                            End If
                        Loop

                        If intStr2 > 0 Then
                            ' Only a complete entry is compared with the term. The bounds, the
                            ' found flag, the stop flag blnR and the fallback prefix and entry are
                            ' all passed in, and apart from their initial values only this call
                            ' can change them.
                            SearchDictTreatEntry(intStr1, intStr2, lngHalf, _
                                                 lngStOld, lngHalfOld, blnFound, strTextBuff, _
                                                 strTextTermBuff, _
                                                 strPreFix, lngSearchTime, strEntrySGML, _
                                                 str1Search, blnTimesIsPositive, lngReadTime, _
                                                 blnR, _
                                                 strEntryStart, strEntryEnd, strLemmaStart, strLemmaEnd, _
                                                 veintDDT, vblnCaseSensitive, vstrDictFile)
                        Else
                            ' If no complete entry exists between the probe and the end of the
                            ' file, the match can only lie below the probe, so the upper bound
                            ' moves down to it.
                            lngHalfOld = lngHalf
                        End If

                        ' The phase ends when the range has shrunk to adjacent positions or
                        ' SearchDictTreatEntry has set blnR.
                        If (lngHalfOld - lngStOld <= 1) Or blnR Then
                            Exit Do
                        End If
                    Else
                        Exit Do
                    End If
                Loop

                If blnFound Then
                    strFound = strTextTermBuff
                    ' This cuts the whole entry, end tag included, out of the last buffer read.
                    ' For example, a start at 10 and "</entry>" at 50 give a length of 50 - 10 + 8
                    ' = 48.
                    strFoundReplace = Mid(strTextBuff, intStr1, intStr2 - intStr1 + Len(strEntryEnd))
                    Exit Do
                End If

                If Not blnTimesIsPositive And intTimes < cTimes Then
                    blnTimesIsPositive = True
                    ' The window is centred on the last probe and clamped to the file. For
                    ' example, a probe at 500000 gives the bounds 495000 and 505000.
                    lngStOld = MaxLng(CLng(lngHalf - cSearchDist / 2), 1)
                    lngHalfOld = MinLng(lngStOld + cSearchDist, lnglenDict)
                Else
                    Exit Do
                End If
            Loop

            ' A found entry is reported with its file offset, which is the chunk's start plus the
            ' 1-based tag position minus one. Otherwise the prefix, position and entry that
            ' SearchDictTreatEntry left behind are reported, flagged as not found.
            If Not String.IsNullOrEmpty(strFoundReplace) Then
                SearchDict.Add(New clsDictSearchResult(strFound, True, 1, _
                                                       lngReadTime + intStr1 - 1, -1, NoAbbreviations(strFoundReplace)))
            Else
                SearchDict.Add(New clsDictSearchResult(strPreFix, False, 1, _
                                                       lngSearchTime, -1, NoAbbreviations(strEntrySGML)))
            End If

        Catch ex As Exception
        End Try
        ' Exceptions are swallowed, so a failed read returns whatever the collection already
        ' holds.
        Exit Function

    End Function

    ''' <summary>
    ''' Searches the index for vocabulary files.
    ''' </summary>
    ''' <param name="vstrVocIndexPathFile">The vocabulary index path and file.</param>
    ''' <param name="vstrSearch">The entry to search for.</param>
    ''' <param name="vblnCaseSensitive">IS the search case sensitive?</param>
    ''' <param name="vIndex">The index to search in.</param>
    ''' <remarks>All found entries will be add to the clsDictSearchResults.</remarks>
    Private Shared Function SearchVF(ByVal vstrVocIndexPathFile As String, _
                                     ByVal vstrSearch As String, _
                                     ByVal vblnCaseSensitive As Boolean, _
                                     ByVal vIndex As clsIndex, _
                                     ByVal vshoSearchInLang As Int16) As clsDictSearchResults

        ' The collection is passed into clsIndex.FindEntry, which adds to it, so one result set
        ' can collect hits from both languages.
        SearchVF = New clsDictSearchResults

        Try

            If Trim(vstrSearch) = "" Then Return SearchVF

            Dim str1Search As String

            If vblnCaseSensitive Then
                str1Search = vstrSearch
            Else
                str1Search = LCase(vstrSearch)
            End If

            Dim shoLang As Int16

            For shoLang = 1 To 2
                ' A language argument of 0 searches both languages 1 and 2. Any other value
                ' searches only the language it names.
                If shoLang = vshoSearchInLang Or vshoSearchInLang = 0 Then
                    vIndex.FindEntry(vstrVocIndexPathFile, shoLang, vstrSearch, vblnCaseSensitive, SearchVF)
                End If
            Next

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Searches the index of an XML dictionary in both languages, adding every hit to one
    ''' collection. A whitespace-only term or an exception gives an empty or partial collection.
    ''' </summary>
    Private Shared Function SearchDictXML(ByVal vstrIndexPathFile As String, _
                                          ByVal veintDDT As clsDicts.menuDataType, _
                                          ByVal vstrSearch As String, _
                                          ByVal vblnCaseSensitive As Boolean, _
                                          ByVal vIndex As clsIndex) As clsDictSearchResults

        SearchDictXML = New clsDictSearchResults

        Try

            If Trim(vstrSearch) = "" Then Return SearchDictXML

            Dim str1Search As String

            If vblnCaseSensitive Then
                str1Search = vstrSearch
            Else
                str1Search = LCase(vstrSearch)
            End If

            Dim shoLang As Int16

            ' Unlike SearchVF, there is no language filter here, so both directions are always
            ' searched.
            For shoLang = 1 To 2
                vIndex.FindEntry(vstrIndexPathFile, shoLang, vstrSearch, vblnCaseSensitive, SearchDictXML)
            Next

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Looks a term up in an EDict dictionary. A blank term or a failing lookup yields an empty
    ''' collection instead of an exception.
    ''' </summary>
    Private Shared Function SearchEDict(ByVal vEDict As clsEDict, _
                                        ByVal vstrSearch As String, _
                                        ByVal vblnCaseSensitive As Boolean) As clsDictSearchResults

        SearchEDict = New clsDictSearchResults

        Try

            If Trim(vstrSearch) = "" Then Return SearchEDict

            ' The empty collection created above is replaced by the one clsEDicts.FindEntry
            ' returns.
            SearchEDict = clsEDicts.FindEntry(vEDict, vstrSearch, False, True, True)

        Catch ex As Exception
        End Try

    End Function

#End Region

#Region " Calls "

    ''' <summary>
    ''' Shows the entry picked in the scroll list, rebuilds the list around it, and counts the use.
    ''' </summary>
    Private Sub lstScroll_SelectedIndexChanged(ByVal sender As Object, _
                                               ByVal e As System.EventArgs) Handles lstScroll.SelectedIndexChanged

        Dim intScrollIndex1 As Integer
        Dim lstScrollSelectedItem As clsDictScroll

        If Not mblnInitializeDone Then Exit Sub
        ' A positive mintChanging suppresses this handler, so selections set from code do not show
        ' an entry again.
        If mintChanging > 0 Then Exit Sub
        If mDictResultCur Is Nothing Then Exit Sub

        ' SelectedIndex is 0-based while the check is against the count, so -1 (no selection)
        ' becomes 0 and passes here but is stopped by the checks on the item below.
        intScrollIndex1 = lstScroll.SelectedIndex + 1
        If intScrollIndex1 > mDictScrolls.Count Then Exit Sub
        ' A cast failure or a missing item just ignores the event.
        Try
            lstScrollSelectedItem = CType(lstScroll.SelectedItem, clsDictScroll)
        Catch ex As Exception
            Exit Sub
        End Try
        If lstScrollSelectedItem Is Nothing Then Exit Sub
        If String.IsNullOrEmpty(lstScrollSelectedItem.mstrKEY) Then Exit Sub

        ShowEntry(mDictResultCur, lstScrollSelectedItem)
        CreateLstScroll(lstScrollSelectedItem)

        ' The per-user counter is incremented through IncrWithoutOverflow.
        IncrWithoutOverflow(gUser.mintDictScroll)

        ' Media playback starts automatically only when the form option is 0.
        If gWinOpt.mshoDictMedPlay = 0 Then
            MedPlayFirst()
        End If

    End Sub

#End Region

#Region " Show "

    ''' <summary>
    ''' Formats a result for display according to its data type and updates the caption and the
    ''' choice area. With a scroll item, that item's text and vocabulary ID are used in place of the
    ''' result's.
    ''' </summary>
    Private Sub ShowEntry(ByVal vDictResult As clsDictResult, _
                          Optional ByVal vDictScroll As clsDictScroll = Nothing)

        Dim strNrVoc As String = ""

        ' mblnCall_AllowEnterToVoc:
        ' Falls die Anfrage dieselbe Richtung hat wie das 
        ' Resultat. Beispiel:
        ' Anfrage von der VF-Suche auf der VF-Suchseite.
        '
        ' Anfrage von der FremdTextSuche wÑre die Sprachen
        ' unterschiedlich.

        Dim triCall_AllowEnterToVoc As TriState

        ' Adding entries to a vocabulary is offered only when the caller allows it and the
        ' checkbox is ticked.
        triCall_AllowEnterToVoc = TriOfBln(mblnCall_AllowEnterToVoc And BlnOfChk(chkShowEnterToVoc))

        Select Case vDictResult.meintDataType
            Case clsDicts.menuDataType.VF
                RTFFormatVoc(vDictResult, vDictScroll)
                ' A vocabulary result uses both text panes. Every other type uses only the first
                ' one.
                ShowElements(TriState.True, TriState.True, triCall_AllowEnterToVoc)
                Dim lngVocID As Integer
                ' The abbreviation list is reloaded only for a fresh result, not when moving
                ' through scroll items of the same dictionary.
                If vDictScroll Is Nothing Then
                    ShowAbbrevVoc(vDictResult.DictPathFile)
                    lngVocID = vDictResult.mintVocID
                Else
                    lngVocID = vDictScroll.mintVocID
                End If
                strNrVoc = " (" & Tx(Ty("Nr. ~1§07415§"), CultStr(lngVocID, True)) & ")"
            Case clsDicts.menuDataType.XML
                mDictEntryXML = RTFFormatDictXML(vDictResult, vDictScroll, True)
                ShowElements(TriState.True, TriState.False, triCall_AllowEnterToVoc)
                If vDictScroll Is Nothing Then
                    ShowAbbrevDict(vDictResult.mstrAbbrevFile)
                End If
            Case clsDicts.menuDataType.SGML, clsDicts.menuDataType.LFG
                RTFFormatDict(vDictResult, vDictScroll, True)
                ShowElements(TriState.True, TriState.False, triCall_AllowEnterToVoc)
                If vDictScroll Is Nothing Then
                    ShowAbbrevDict(vDictResult.mstrAbbrevFile)
                End If
            Case clsDicts.menuDataType.EDict
                mDictEntryXML = RTFFormatDictXML(vDictResult, vDictScroll, True)
                ShowElements(TriState.True, TriState.False, triCall_AllowEnterToVoc)
                If vDictScroll Is Nothing Then
                    ShowAbbrevDict("")
                End If
            ' An unknown data type returns before the caption and choice list are touched, so they
            ' keep showing the previous entry.
            Case Else
                UnexpectedCase("")
                Exit Sub
        End Select

        lblEntry.Text = vDictResult.mstrCaption & strNrVoc & ":"
        lblEntry.Visible = True

        ' This must run after the formatting above, because for XML and EDict the choice list
        ' reads mDictEntryXML, which is set there.
        ShowChoice(vDictResult, vDictScroll)

    End Sub

    ''' <summary>
    ''' Copies the source of the shown entry into the m...Choice fields, which the parameterless
    ''' ShowChoice reads.
    ''' </summary>
    Private Sub ShowChoice(ByVal vDictResult As clsDictResult, _
                           Optional ByVal vDictScroll As clsDictScroll = Nothing)

        mstrChoiceDictPathFile = vDictResult.DictPathFile
        meintChoiceDataType = vDictResult.meintDataType
        mChoiceVocLang1 = vDictResult.mVocLang1
        mChoiceVocLang2 = vDictResult.mVocLang2
        mshoChoiceVocCharSet0 = vDictResult.mshoVocCharSet(0)
        ' The SGML text of a scroll item takes precedence over the text of the result.
        If vDictScroll Is Nothing Then
            mstrChoiceSGML = vDictResult.mstrSGML
        Else
            mstrChoiceSGML = vDictScroll.mstrSGML
        End If

        ' The entered-vocabulary display is reset before the new choice list is built.
        ShowEnteredVocID(0, False)
        ShowChoice()

    End Sub

    ''' <summary>
    ''' Builds the choice list of the current entry from the m...Choice fields, or switches to the
    ''' input tab when there is nothing to parse.
    ''' </summary>
    Private Sub ShowChoice()

        ' The previous choice data is cleared first, so every early exit below leaves an empty
        ' choice.
        mDictEntrySGML.Clear()
        mChoiceLang(1) = Nothing
        mChoiceLang(2) = Nothing

        txtChoiceAdd.Text = ""

        ' Passing UseDefault keeps both text panes as they are and only hides the choice area.
        If mblnCall_AllowEnterToVoc = False Then
            ShowElements(TriState.UseDefault, TriState.UseDefault, TriState.False)
            Exit Sub
        End If

        ' If the checkbox is off, the choice is left cleared but its visibility is not changed.
        If BlnOfChk(chkShowEnterToVoc) = False Then Exit Sub

        ' Entries without parsable content send the user to the manual input tab instead of an
        ' empty list.
        Select Case meintChoiceDataType
            Case clsDicts.menuDataType.SGML, clsDicts.menuDataType.LFG
                If mstrChoiceSGML = "" Then
                    SetTab(tabEnterToVoc, tpgEnterToVocInput)
                    Exit Sub
                End If
            Case clsDicts.menuDataType.VF
                If mstrLastTextRTF(1) = "" And mstrLastTextRTF(2) = "" Then
                    SetTab(tabEnterToVoc, tpgEnterToVocInput)
                    Exit Sub
                End If
        End Select

        Select Case meintChoiceDataType
            Case clsDicts.menuDataType.SGML
                mDictEntrySGML.GetFromSGML(mstrChoiceDictPathFile, mstrChoiceSGML, meintChoiceDataType)
            Case clsDicts.menuDataType.LFG
                mDictEntrySGML.GetFromLFG(mstrChoiceDictPathFile, mstrChoiceSGML)
            Case clsDicts.menuDataType.VF
                ' The styles come from the temporary vocabulary file if it has them, otherwise
                ' from the search styles.
                Dim StysCommon As clsStys = Nothing
                If mVFTemp IsNot Nothing Then
                    StysCommon = mVFTemp.StysCommon
                End If
                If StysCommon Is Nothing Then
                    StysCommon = mStysSearch
                End If
                mDictEntryVF.GetFromVEntry(mstrLastTextRTF, StysCommon)
            Case clsDicts.menuDataType.XML, clsDicts.menuDataType.EDict
                ' For XML and EDict the entry was parsed during formatting, so nothing is parsed
                ' here.
                If mDictEntryXML Is Nothing Then
                    SetTab(tabEnterToVoc, tpgEnterToVocInput)
                    UnexpectedCase("")
                    Exit Sub
                End If
            Case Else
                UnexpectedCase("")
        End Select

        lstChoice.Items.Clear()

        ' The font uses the choice's character set, so the list shows the entry's language
        ' correctly.
        lstChoice.Font = NewSecureFont("Arial", gLangInfos.SuggestFontSize(cboFolder.Text, 8.25!, 1.4!), lstChoice.Font.Style, lstChoice.Font.Unit, CByte(mshoChoiceVocCharSet0))

        ' The design height is restored only when the current height matches neither the design
        ' height nor the height last recorded. Reading the height back records the value the
        ' control actually took.
        If lstChoice.Height <> mintLstChoiceHeight_Px And lstChoice.Height <> mintLstChoiceRealHeight_Px Then
            lstChoice.Height = mintLstChoiceHeight_Px
            mintLstChoiceRealHeight_Px = lstChoice.Height
        End If
        mChoiceLang(1) = mChoiceVocLang1
        mChoiceLang(2) = mChoiceVocLang2
        ' The display options are read from the form for the current pair of languages before the
        ' list is filled.
        mDictOpt.GetFromFrm(Me, mChoiceLang(1), mChoiceLang(2), gWinOpt)
        Select Case meintChoiceDataType
            Case clsDicts.menuDataType.SGML, clsDicts.menuDataType.LFG
                mDictEntrySGML.ShowInLstChoice(lstChoice, mDictOpt)
            Case clsDicts.menuDataType.VF
                mDictEntryVF.ShowInLstChoice(lstChoice, mDictOpt)
            Case clsDicts.menuDataType.XML, clsDicts.menuDataType.EDict
                mDictEntryXML.ShowInLstChoice(lstChoice, mDictOpt)
            Case Else
                UnexpectedCase("")
        End Select
        SetLst(lstChoice, -1)

        ' The entry tab is shown only after the list is filled; every early exit above leaves the
        ' tab as it is or chooses the input tab.
        SetTab(tabEnterToVoc, tpgEnterToVocEntry)

    End Sub

    ''' <summary>
    ''' Shows or hides the text panes, the abbreviation pane and the choice area, and distributes
    ''' the free vertical space among them.
    ''' </summary>
    Private Sub ShowElements(ByVal vtriShowRTF1 As TriState, _
                             ByVal vtriShowRTF2 As TriState, _
                             ByVal vtriShowChoice As TriState)

        ' BlnOfTri gets each control's current visibility as its second argument, so a UseDefault
        ' argument can leave that element as it is.
        Dim blnShowRTF1 As Boolean = BlnOfTri(vtriShowRTF1, rtfText(1).Visible)
        Dim blnShowRTF2 As Boolean = BlnOfTri(vtriShowRTF2, rtfText(2).Visible)
        Dim blnShowChoice As Boolean = BlnOfTri(vtriShowChoice, tabEnterToVoc.Visible)

        Dim intPix8 As Integer
        Dim intNrElements1 As Integer
        Dim intNrElements4 As Integer

        intPix8 = Pix(8)

        ' Layout is suspended until every bound and visibility has been set, so the form is laid
        ' out once.
        Me.SuspendLayout()

        chkTextSource.Visible = gShow.Dict_TextSource

        Dim blnDictAbbrev As Boolean = gWinOpt.mblnDictAbbrev

        Dim blnShowTextSource As Boolean = gShow.Dict_TextSource And BlnOfChk(chkTextSource)
        Dim blnShowText As Boolean = blnShowRTF1 Or blnShowRTF2

        Dim intPix12 As Integer = Pix(12)
        Dim intYBottom As Integer

        ' The bottom limit lies 8 pixels above the download link when it is shown, otherwise above
        ' the options button.
        If gShow.DictDownloadLink Then
            intYBottom = lblURLDownloadDict.Top - Pix(8)
        Else
            intYBottom = cmdOptions.Top - Pix(8)
        End If
        Dim intHeight As Integer
        Dim intYFreeTop As Integer
        ' When the text source is shown, it takes half of the space between the search panel and
        ' the bottom limit, and the tab control gets the rest.
        If blnShowTextSource Then
            intHeight = (intYBottom - (pnlSearch.Bottom + Pix(8)) - intPix12) \ 2
            pnlTextSource.Height = intHeight
            intYFreeTop = pnlTextSource.Bottom + intPix12
        Else
            intYFreeTop = pnlSearch.Bottom + intPix12
        End If

        SetBoundsYAndHeight(tabDict, intYFreeTop, intYBottom - intYFreeTop)

        ' intNrElements1 counts the visible blocks for the gaps between them. intNrElements4
        ' weights them: 4 units for the text, 1 for abbreviations and 5 for the choice.
        intNrElements1 = IIfInt(blnShowText, 1, 0) + IIfInt(blnDictAbbrev, 1, 0) + IIfInt(blnShowChoice, 1, 0)

        intNrElements4 = IIfInt(blnShowText, 4, 0) + IIfInt(blnDictAbbrev, 1, 0) + IIfInt(blnShowChoice, 5, 0)

        intYFreeTop = rtfText(1).Top

        Dim intYFreeBottom As Integer
        ' When the choice is hidden but allowed, room is kept at the bottom for the checkbox that
        ' can show it again.
        If blnShowChoice Or Not mblnCall_AllowEnterToVoc Then
            intYFreeBottom = spcContent.Panel1.Height - Pix(8)
        Else
            intYFreeBottom = spcContent.Panel1.Height - Pix(8) - chkShowEnterToVoc.Height - Pix(8)
        End If
        Dim lngUnit As Integer

        If intNrElements4 > 0 Then
            ' One unit is the free height, minus one gap between each pair of blocks, divided by
            ' the weights, and never less than Pix(8). For example, with 500 pixels free, all
            ' three blocks shown and Pix(8) as 8, the unit is (500 - 16) / 10 = 48.4, rounded to
            ' 48.
            lngUnit = MaxInt(CInt((intYFreeBottom - intYFreeTop - (intNrElements1 - 1) * intPix8) / intNrElements4), Pix(8))
        End If

        If intNrElements4 > 0 Then
            If blnShowRTF1 And blnShowRTF2 Then
                ' Two panes share the four text units and one gap. With a 48-pixel unit, each pane
                ' is (192 - 8) \ 2 = 92 pixels high.
                Dim lngHeightText As Integer = MaxInt((4 * lngUnit - intPix8) \ 2, Pix(8))
                rtfText(1).Height = lngHeightText
                SetBoundsYAndHeight(rtfText(2), rtfText(1).Bottom + intPix8, lngHeightText)

                intYFreeTop = intYFreeTop + 4 * lngUnit + intPix8
            ElseIf blnShowRTF1 Then
                rtfText(1).Height = 4 * lngUnit
                intYFreeTop = rtfText(1).Bottom + intPix8
            End If

            If blnDictAbbrev Then
                SetBoundsYAndHeight(rtfAbbrev, intYFreeTop, 1 * lngUnit)
                intYFreeTop = rtfAbbrev.Bottom + intPix8
            End If

            If blnShowChoice Then
                Dim intPix16 As Integer = Pix(16)
                ' When the choice is the only block, the checkbox moves up to where the entry
                ' label begins.
                If intNrElements1 = 1 Then
                    intYFreeTop = lblEntry.Top - intPix16
                End If
                chkShowEnterToVoc.Top = intYFreeTop + intPix16
                Dim intYFree As Integer = chkShowEnterToVoc.Bottom + Pix(10)
                Dim intTabYBottom As Integer = clsMonoProblem.CorrectLocation(pnlEnterToVoc.Top, ClientSize.Height - Pix(6) - pnlEnterToVoc.Height)
                ' The tab reaches down to 8 pixels above the bottom derived from pnlEnterToVoc's
                ' position and is never less than Pix(96) high.
                Dim intTabHeight As Int32 = MaxInt(intTabYBottom - Pix(8) - intYFree, Pix(96))
                SetBoundsYAndHeight(tabEnterToVoc, intYFree, intTabHeight)
                intYFreeTop = pnlEnterToVoc.Bottom + Pix(8)
            Else
                ' The hidden choice leaves the checkbox in the space kept for it at the bottom.
                chkShowEnterToVoc.Top = intYFreeBottom + Pix(8)
            End If
        Else
            chkShowEnterToVoc.Top = intYFreeBottom + Pix(8)
        End If

        lblEntry.Visible = blnShowText

        rtfText(1).Visible = blnShowRTF1
        rtfText(2).Visible = blnShowRTF2

        pnlTextSource.Visible = blnShowTextSource
        ' Only one of the two buttons is visible, depending on whether adding everything to the
        ' vocabulary is running.
        cmdEnterToVocAll.Visible = blnShowTextSource And mblnCall_AllowEnterToVoc And Not mblnEnterToVocRunning
        cmdEnterToVocAllCancel.Visible = blnShowTextSource And mblnCall_AllowEnterToVoc And mblnEnterToVocRunning
        rtfAbbrev.Visible = blnShowText And blnDictAbbrev
        ' The checkbox appears only after a search has been run and when the caller allows adding
        ' to the vocabulary.
        chkShowEnterToVoc.Visible = mblnHasSearched And mblnCall_AllowEnterToVoc
        tabEnterToVoc.Visible = blnShowChoice
        pnlEnterToVoc.Visible = blnShowChoice


        ' The controls for adding to a vocabulary are enabled only when the choice is shown and a
        ' destination file is selected.
        ShowEnterToVocControls(blnShowChoice And cboDestVFile.SelectedIndex >= 0)

        Me.ResumeLayout()

    End Sub

#End Region

#Region " Handle Mouse Click on Special Char "

    ''' <summary>
    ''' Inserts a clicked special character into the rich search box if it last had focus, otherwise
    ''' into the search combo box.
    ''' </summary>
    Private Sub SpecialCharClicked(ByVal vchrIChar As Char, _
                                   ByVal vColors As clsColors)

        Dim intSelStart As Integer

        Try

            ' Chr(0) means the click hit no character.
            If vchrIChar = Chr(0) Then Exit Sub
            If Me.Visible = False Then Exit Sub

            If mRtfSearch.mblnShowRtfSearch And _
               mblnLastFocusWasRtf And _
               rtfSearch.Visible And _
               rtfSearch.Enabled Then

                Style1Set()
                Dim strTag As String
                ' The character is prefixed with the tag of the standard style, converted to RTF
                ' through a temporary control, and then pasted as the selection. The typed
                ' character therefore gets the standard formatting.
                strTag = clsSty.Tag(mStysSearch.mSty(clsStys.StyIndOfStandardSty).mstrShortcut)
                mRTF.FromVocFormat( _
                            strTag & vchrIChar, _
                            "", True, True, mStysSearch)

                mRTF.ToControl(clsSpecialChar.mrtfTemp, 1, 0, "", mStysSearch, mRtfSearch.mbytCharSet, vColors, False)
                clsMonoProblem.RTF_SelectedRtf_set(rtfSearch, clsSpecialChar.mrtfTemp.Rtf)
                ' mblnNoGotFocus is set only while focus moves and pending events are processed.
                mblnNoGotFocus = True
                SecureSetFocus(rtfSearch)
                DoEvents(genuDoEventsReason.SetFocus)
                mblnNoGotFocus = False

            ElseIf cboSearch.Visible And cboSearch.Enabled Then

                intSelStart = mintCboSearchSelStart + Len(vchrIChar)
                ' The remembered selection is replaced by the character. For example, "Haus" with
                ' start 2, length 1 and "x" becomes "Ha" & "x" & "s" = "Haxs", and the caret goes
                ' to 3.
                cboSearch.Text = VB.Left(cboSearch.Text, mintCboSearchSelStart) & vchrIChar & Mid(cboSearch.Text, mintCboSearchSelStart + 1 + mintCboSearchSelLen)

                mblnNoGotFocus = True
                SecureSetFocus(cboSearch)
                DoEvents(genuDoEventsReason.SetFocus)
                mblnNoGotFocus = False

                ' Setting Text resets the caret, so it is restored after focus has arrived.
                cboSearch.SelectionStart = MaxInt(intSelStart, 0)
                cboSearch.SelectionLength = 0

                CboSearchGetPos()

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Maps the mouse position to a special character. Without a character table, Chr(0) is passed
    ''' and the click is ignored.
    ''' </summary>
    Private Sub picSpecialChar_MouseDown(ByVal sender As Object, _
                                         ByVal e As System.Windows.Forms.MouseEventArgs) Handles picSpecialChar.MouseDown

        Dim chrIChar As Char = Chr(0)
        Dim iChar As Int32

        If mSpecialChar IsNot Nothing Then
            chrIChar = mSpecialChar.CharOfMouseDown(e, iChar)
        End If

        SpecialCharClicked(chrIChar, gColors)

    End Sub

#End Region

#Region " Events "

    ''' <summary>
    ''' Has no effect beyond the initialisation check.
    ''' </summary>
    Private Sub tabDict_SelectedIndexChanged(ByVal sender As Object, _
                                             ByVal e As System.EventArgs) Handles tabDict.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub

    End Sub

#End Region

#Region " Options "

    ''' <summary>
    ''' Applies the stored options to the form. The text source is reinitialised only when the user
    ''' has changed since OptionsGet recorded the shortcut.
    ''' </summary>
    Private Sub OptionsSet()

        gWinOpt.SetToFrm(Me)

        If gUser.Shortcut <> mstrTextSourceUserSc Then
            TextSourceInit()
        End If

    End Sub

    ''' <summary>
    ''' Reads the options from the form and records the current user's shortcut for the comparison
    ''' in OptionsSet.
    ''' </summary>
    Private Sub OptionsGet()

        gWinOpt.GetFromFrm(Me)

        mstrTextSourceUserSc = gUser.Shortcut

    End Sub

#End Region

#Region " NoAbbreviations "

    ''' <summary>
    ''' Rewrites entry markup before it is stored in a search result. It expands dashed
    ''' abbreviations, strips leading spaces, removes numbered inflection markers and normalises the
    ''' contents of dash elements.
    ''' </summary>
    Friend Shared Function NoAbbreviations(ByVal vstrText As String) As String
        ' DDïs Dictionary entries won't contain any abbreviations.

        Dim blnOK As Boolean
        Dim intPos1 As Integer, intPos2 As Integer
        Dim shoI As Int16
        Dim shoX As Integer
        Dim intPos As Integer

        Dim strA As String = "", strB As String = ""

        ' Each of the 19 abbreviations written with &dash; is expanded. For example, "gibt
        ' j&dash;m (etw.)" becomes "gibt jemandem (etw.)".
        For shoI = 1 To 19
            Select Case shoI
                Case 1
                    strA = "e&dash;e"
                    strB = "eine"
                Case 2
                    strA = "e&dash;m"
                    strB = "einem"
                Case 3
                    strA = "e&dash;n"
                    strB = "einen"
                Case 4
                    strA = "e&dash;r"
                    strB = "einer"
                Case 5
                    strA = "e&dash;s"
                    strB = "eines"
                Case 6
                    strA = "j&dash;d"
                    strB = "jemand"
                Case 7
                    strA = "j&dash;m"
                    strB = "jemandem"
                Case 8
                    strA = "j&dash;n"
                    strB = "jemanden"
                Case 9
                    strA = "j&dash;s"
                    strB = "jemandes"
                Case 10
                    strA = "m&dash;e"
                    strB = "meine"
                Case 11
                    strA = "m&dash;m"
                    strB = "meinem"
                Case 12
                    strA = "m&dash;n"
                    strB = "meinen"
                Case 13
                    strA = "m&dash;r"
                    strB = "meiner"
                Case 14
                    strA = "m&dash;s"
                    strB = "meines"
                Case 15
                    strA = "s&dash;e"
                    strB = "seine"
                Case 16
                    strA = "s&dash;m"
                    strB = "seinem"
                Case 17
                    strA = "s&dash;n"
                    strB = "seinen"
                Case 18
                    strA = "s&dash;r"
                    strB = "seiner"
                Case 19
                    strA = "s&dash;s"
                    strB = "seines"
            End Select

            intPos = 0
            Do
                intPos = InStr(intPos + 1, vstrText, strA)
                If intPos > 0 Then
                    blnOK = True
                    ' Only whole words are expanded. Before the match must come the text start,
                    ' ">", a space or "(". After it must come the text end, "<", a space,
                    ' punctuation or ")". So "e&dash;nde" stays.
                    If intPos > 1 Then
                        If InStr("> (", Mid(vstrText, intPos - 1, 1)) = 0 Then
                            blnOK = False
                        End If
                    End If
                    ' intPos2 is the first character after the match, or one past the end of the
                    ' text.
                    intPos2 = intPos + Len(strA)
                    If intPos2 <= Len(vstrText) Then
                        If InStr("< ,.;:!?)", Mid(vstrText, intPos2, 1)) = 0 Then
                            blnOK = False
                        End If
                    End If

                    If blnOK Then
                        vstrText = VB.Left(vstrText, intPos - 1) & strB & Mid(vstrText, intPos2)
                        ' Scanning resumes after the inserted word, so the word itself is not
                        ' searched again. For example, "j&dash;m" at 5 becomes "jemandem" and the
                        ' next search starts at 13.
                        intPos = intPos + Len(strB) - 1
                    End If
                End If
            Loop Until intPos = 0
        Next

        ' Removes spaces that come before the first visible character. Tags and line breaks are
        ' skipped over, and the scan stops at the first other character.
        intPos = 0
        Do
            intPos = intPos + 1
            If intPos <= Len(vstrText) Then
                Select Case Mid(vstrText, intPos, 1)
                    Case vbCr, vbLf
                    ' The scan jumps to the closing ">" of the tag. If a tag is never closed, the
                    ' stripping stops there.
                    Case "<"
                        intPos = InStr(intPos + Len("<"), vstrText, ">")
                        If intPos = 0 Then Exit Do
                    ' After a removal the position steps back one, so the character that moved
                    ' into this place is checked too.
                    Case " "
                        vstrText = StrWithoutMid(vstrText, intPos, intPos)
                        intPos = intPos - 1
                    Case Else
                        Exit Do
                End Select
            Else
                Exit Do
            End If
        Loop

        ' Handles flex elements whose text starts with " (" and a digit.
        intPos = 0
        Do
            blnOK = False
            intPos = InStr(intPos + 1, vstrText, "<flex> (")
            If intPos > 0 Then
                blnOK = True
                intPos1 = intPos
                intPos2 = InStr(intPos1, vstrText, "</flex>")
                If intPos2 = 0 Then Exit Do
                shoX = intPos1 + Len("<flex> (")
                If shoX <= Len(vstrText) Then
                    If InStr("0123456789", Mid(vstrText, shoX, 1)) > 0 Then
                        shoX = InStr(intPos1, vstrText, ")")
                        If shoX > 0 And shoX < intPos2 Then
                            ' When the parentheses fill the whole element, as in "<flex>
                            ' (2)</flex>", the element is removed. Otherwise only " (2)" is cut,
                            ' so "<flex> (2) -es</flex>" becomes "<flex> -es</flex>". Stepping
                            ' back makes the next search look at the same place again.
                            If shoX + Len(")") = intPos2 Then
                                vstrText = StrWithoutMid(vstrText, intPos1, intPos2 + Len("</flex>") - 1)
                                intPos = intPos - 1
                            Else
                                vstrText = StrWithoutMid(vstrText, intPos1 + Len("<flex>"), shoX)
                                intPos = intPos - 1
                            End If
                        End If
                    End If
                End If
            End If
        Loop Until Not blnOK

        intPos = 0
        Do
            blnOK = False
            intPos = InStr(intPos + 1, vstrText, "<dash>")
            If intPos > 0 Then
                blnOK = True
                intPos1 = intPos
                intPos2 = InStr(intPos1, vstrText, "</dash>")
                If intPos2 = 0 Then Exit Do
                ' Whatever a dash element contains is replaced by a single hyphen, so
                ' "<dash>abc</dash>" becomes "<dash>-</dash>", and scanning continues after the
                ' new element.
                vstrText = VB.Left(vstrText, intPos1 - 1) & "<dash>-</dash>" & Mid(vstrText, intPos2 + Len("</dash>"))
                intPos = intPos + Len("<dash>-</dash>") - 1
            End If
        Loop Until Not blnOK

        Return vstrText

    End Function

#End Region

End Class
