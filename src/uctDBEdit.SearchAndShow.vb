' Implements text search across the vocabulary entries, display of the current entry in the edit
' fields and the preview, warnings when the two languages' word and sentence counts disagree, and
' keyboard navigation between lines and additional elements. A search formats each entry with a
' clsVP, asks clsSearchArgs for a match, and keeps its position in mSearchResultPos so the next
' click can resume. A hit sets CurVocID and calls ShowCurVoc. ShowCurVoc loads both mCurEntry
' objects, places focus and selection on the hit, then calls ShowVokWarning and RefreshView. Flags
' such as mblnChangingVsbNum and mblnChangingCboCatEntry are raised while controls are set from
' code. The key handlers call ProvokeValidating before every focus move.
Partial Friend Class uctDBEdit
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Walks mSelection from the current entry in the direction given by SearchUp, wrapping at both
    ''' ends, and stops at the first match or when it returns to the starting entry. Each entry is
    ''' searched language by language. A match is shown and remembered. Otherwise one of two
    ''' messages appears, chosen by whether this click resumed an earlier search.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            Dim blnHasNotAskYet As Boolean
            Dim blnIsFirstSearch As Boolean
            Dim tmpRowVoc As DataRow
            Dim datStartTime As DateTime
            Dim intEntryID As Integer
            Dim intEntryPos As Integer
            Dim intEntryIDFirstSearch As Integer
            Dim intEntryPosLastSearch As Integer
            Dim searchArgs As clsSearchArgs
            Dim vpComposeFormat As clsVPComposeFormat
            Dim vp As clsVP
            Dim mStrIncorrect As String
            Dim intLang As Integer          'wird als Schleifenzähler für die Sprachen 1 und 2 benötigt
            Dim intSearchPos As Integer     'Startposition für die Suche innerhalb des Eintrags
            Dim FirstSearchResult As clsSearchResult 'gefundener Text

            ' An empty search text is rejected before any state is touched, so a previous
            ' mSearchResultPos survives.
            If String.IsNullOrEmpty(txtSearch.Text) Then
                MsgBoxWithProgramTitle(Ty("Bitte geben Sie einen Suchtext ein!§00743§"), MsgBoxStyle.OkOnly)
                SecureSetFocus(txtSearch)
                Exit Sub
            End If

            ' An empty selection has two causes: a file with no entries, or a filter that excludes
            ' everything. Each gets its own message. Only the filter case sends focus to the
            ' filter button.
            If mSelection.IsEmpty Then
                If mVF.mintNVoc = 0 Then
                    MsgBoxWithProgramTitle(Ty("Diese V+datei enthält keine V+einträge!§00744§"), MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
                mStrIncorrect = Ty("Gegenwärtig sind im Filter keine V+einträge ausgewählt.§00745§")
                mStrIncorrect = mStrIncorrect + " " + Ty("Bitte deaktivieren Sie die Option 'Filter anwenden', wenn Sie alle V+einträge durchsuchen möchten, oder klicken Sie auf die Schaltfläche 'Filter', um die V+auswahl zu ändern.§00746§")
                MsgBoxWithProgramTitle(mStrIncorrect, MsgBoxStyle.OkOnly)
                SecureSetFocus(cmdFilter)
                Exit Sub
            End If

            'Beginnen:
            ShowSearchControls(True)
            ' The start time feeds the 0.25 second threshold that decides when the hourglass and
            ' the position label appear.
            datStartTime = Now
            ' Despite the name, False means the hourglass has not been shown yet. Once it is True,
            ' later progress checks update lblSearchPos instead.
            blnHasNotAskYet = False           'wird auf True gesetzt, sobald die Sanduhr angezeigt wird
            ' The starting entry ID is also the stop marker: the loop ends when the walk reaches
            ' this ID again.
            intEntryIDFirstSearch = CurVocID
            ' Converts the 0-based CurVocPos into the 1-based index used with mSelection.mItem,
            ' whose wrap-around below runs from 1 to Count.
            intEntryPosLastSearch = CurVocPos + 1
            FocusSetAway()

            'VP zum Aufbereiten der Einträge erstellen:
            vp = New clsVP()
            ' One clsVP is created for the whole search and reused for every entry and language.
            ' It is disposed on the hit path and after the loop.
            vp.Initialize(mVF, Nothing, gOptionsOpt, gColors, gSpellWrong, gUser, clsPicStyle.menuType.Edit)

            searchArgs = New clsSearchArgs
            searchArgs.GetFromFrm(Me)

            ' The compose format depends only on the search arguments and the file's styles, so it
            ' is built once, outside the loop.
            vpComposeFormat = searchArgs.ComposeFormat(mVF.Stys)

            'Prüfen, ob an die letzte Fundstelle angeknüpft werden kann:
            blnIsFirstSearch = True
            ' If the remembered result still matches these search arguments and this starting
            ' entry, the search resumes just after it. blnIsFirstSearch then selects the "no
            ' further match" message. An outdated result is discarded and the search starts fresh.
            If mSearchResultPos IsNot Nothing Then
                If mSearchResultPos.IsOutdated(searchArgs, intEntryIDFirstSearch) Then
                    mSearchResultPos = Nothing
                Else
                    blnIsFirstSearch = False
                End If
            End If

            'Durchsuchen:
            intEntryID = intEntryIDFirstSearch
            ' Counts visited entries only to throttle the progress check. It plays no part in
            ' choosing the next entry.
            intEntryPos = 0
            Do
                ' Rows.Find looks up by primary key. An ID without a row is skipped, but the walk
                ' still advances past it.
                tmpRowVoc = mVF.mdtabVoc.Rows.Find(intEntryID)
                If Not (tmpRowVoc Is Nothing) Then
                    'VPs erstellen:
                    For intLang = If(mSearchResultPos Is Nothing, 1, mSearchResultPos.Lang) To 2
                        'Soll in dieser Sprache gesucht werden?
                        If searchArgs.SearchInLang(intLang) Then
                            ' Only the first language pass after resuming starts past the old hit;
                            ' every later pass starts at 0, because mSearchResultPos is cleared at
                            ' the end of each pass.
                            If mSearchResultPos Is Nothing Then
                                intSearchPos = 0
                            Else
                                ' Example: the last hit was in language 1 at SearchPosID 4. The
                                ' next click searches language 1 of the same entry from 5, then
                                ' language 2 from 0, then the following entries from language 1.
                                intSearchPos = mSearchResultPos.SearchPosID + 1
                            End If
                            ' Builds a plain entry from the stored text of this language. The
                            ' formatted output of Compose (mintNPrePrin, mPrePrin) is what
                            ' FindMatch actually scans.
                            vp.VEntry = New clsVEntry(intLang, mVF.VEntry(intLang, tmpRowVoc), False, False, False, False, Nothing, -1, BlnOfChkEmpty(), "")
                            vp.Compose(genuCT.Irrelevant, vpComposeFormat, clsVP.menuGapWizard.DontUse, 0, clsAbf.menuCont.Translation, False)
                            FirstSearchResult = searchArgs.FindMatch(vp.mintNPrePrin, vp.mPrePrin, intSearchPos)
                            If FirstSearchResult IsNot Nothing Then
                                ' CurVocID must be set before ShowCurVoc, which reads it to pick
                                ' the row to display.
                                CurVocID = intEntryID
                                ShowCurVoc(False, True, FirstSearchResult, intLang)
                                ' The stored position (arguments, entry, language, hit position)
                                ' is what IsOutdated and the resume logic above read on the next
                                ' click.
                                mSearchResultPos = New clsSearchResultPos(searchArgs, intEntryID, intLang, FirstSearchResult.mintSearchPosID)
                                vp.Dispose()
                                ShowSearchControls(False)
                                Exit Sub
                            End If
                        End If
                        ' Cleared after every language pass, whether or not that language was
                        ' searched. This makes the next language start at 0 and the next entry
                        ' start at language 1.
                        mSearchResultPos = Nothing
                    Next intLang
                End If

                'intEntryPosLastSearch und intEntryID auf nächste Position weiterschalten:
                If searchArgs.SearchUp Then
                    ' Wraps backwards. Example: with Count = 10 and position 1, SearchUp gives 0,
                    ' which becomes 10.
                    intEntryPosLastSearch -= 1
                    If intEntryPosLastSearch < 1 Then intEntryPosLastSearch = mSelection.Count
                Else
                    intEntryPosLastSearch += 1
                    ' Wraps forwards. Position 10 of 10 becomes 1.
                    If intEntryPosLastSearch > mSelection.Count Then intEntryPosLastSearch = 1
                End If
                intEntryID = mSelection.mItem(intEntryPosLastSearch).mintVocID
                ' Reaching the starting ID again ends the walk, so the starting entry is not
                ' searched a second time. A negative ID also ends the loop.
                If intEntryID = intEntryIDFirstSearch Or intEntryID < 0 Then Exit Do

                'Bei längerer Suche Sanduhr bzw. Suchposition anzeigen:
                intEntryPos += 1
                ' Checks elapsed time only on every 137th visited entry. The first check past 0.25
                ' seconds switches to the hourglass. Each later check writes the current 1-based
                ' position into lblSearchPos and repaints it at once, since the loop does not
                ' return to the message loop.
                If intEntryPos Mod 137 = 0 Then
                    If Not blnHasNotAskYet Then
                        If Now.Subtract(datStartTime).TotalSeconds > 0.25 Then
                            MousePointerHourglass()
                            blnHasNotAskYet = True
                        End If
                    Else
                        lblSearchPos.Text = Tx(Ty("Pos ~1§00747§"), CultStr(intEntryPosLastSearch, True))
                        lblSearchPos.Refresh()
                    End If
                End If
            Loop

            vp.Dispose()

            'Meldung anzeigen, dass nichts (mehr) gefunden wurde:
            ShowSearchControls(False)
            ' A fresh search reports that the text was not found. A resumed search reports that no
            ' further match exists.
            If blnIsFirstSearch Then
                MsgBoxWithProgramTitle(Ty("Dieser Suchtext konnte nicht gefunden werden!§00748§"), MsgBoxStyle.OkOnly)
            Else
                MsgBoxWithProgramTitle(Ty("Dieser Suchtext konnte kein weiteres Mal gefunden werden!§00749§"), MsgBoxStyle.OkOnly)
            End If
            ' Selects the whole search text so the user can overwrite it right away.
            SecureSetFocus(txtSearch)
            txtSearch.SelectionStart = 0
            txtSearch.SelectionLength = Len(txtSearch.Text)
        Catch ex As Exception
            ' Restores the button, label and mouse pointer before the error is reported.
            ShowSearchControls(False)
            ErrorMsg(genuErrorLevel.Medium, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Disables cmdSearch while searching so the handler cannot be started again. The label is
    ''' cleared in both states. The default pointer is restored only on leaving search mode, undoing
    ''' the hourglass set in the loop.
    ''' </summary>
    Private Sub ShowSearchControls(ByVal vblnSearching As Boolean)
        cmdSearch.Enabled = Not vblnSearching
        lblSearchPos.Text = ""
        lblSearchPos.Visible = vblnSearching
        If Not vblnSearching Then MousePointerDefault()
    End Sub

    ''' <summary>
    ''' Applies display order, read-only state, font size and column widths from mVirtualDgvVoc to
    ''' dgvVoc. mblnChangingDgvVocColumnWidth is raised around these steps. The font size is
    ''' refreshed before the widths are set.
    ''' </summary>
    Private Sub RefreshDgvVocCols()
        If mVirtualDgvVoc Is Nothing Then Exit Sub
        mblnChangingDgvVocColumnWidth = True
        mVirtualDgvVoc.SetDisplayIndices(dgvVoc)
        mVirtualDgvVoc.SetReadOnly(dgvVoc)

        RefreshDgvFontSize()
        mVirtualDgvVoc.SetColWidth(dgvVoc, mintGRID_ROW_HEADERS_WIDTH_PX, mintGRID_VSB_WIDTH_PX, mAct.mOpt)
        mblnChangingDgvVocColumnWidth = False
    End Sub

    Private Sub RefreshDgvFontSize()
        Dim intColNum As Integer
        Dim sngFontSize As Single

        ' Maps the stored option to a point size: -1 or 0 gives 8, 1 gives 10, 2 gives 12, 3 gives
        ' 14, 4 gives 18. Any other value falls back to 8.
        Select Case gWinOpt.mshoEditDbgFontSize
            Case -1, 0 : sngFontSize = 8
            Case 1 : sngFontSize = 10
            Case 2 : sngFontSize = 12
            Case 3 : sngFontSize = 14
            Case 4 : sngFontSize = 18
            Case Else : sngFontSize = 8
        End Select

        ' Rebuilds the font of edit columns 0 to 3. Name, style and character set are kept, and
        ' only the size changes.
        For intColNum = 0 To 3
            dgvEdit(intColNum).Font = NewSecureFont(dgvEdit(intColNum).Font.Name, sngFontSize, dgvEdit(intColNum).Font.Style, GraphicsUnit.Point, dgvEdit(intColNum).Font.GdiCharSet)
        Next intColNum
    End Sub

    'Aktuellen Vokabeleintrag in der Vorschau anzeigen:
    Friend Sub RefreshView()
        Try
            ' The preview is drawn only when there is a current entry, the second tab is selected,
            ' and mblnVisView is set. Otherwise nothing is composed.
            If mintCurVocID < 0 Or tabEdit.SelectedIndex <> 1 Or Not mblnVisView Then Exit Sub

            Dim blnAdjustPhrYPos As Boolean
            Dim rowTmp As DataRow = Nothing

            Dim strCurEntry(2) As String
            ' If the current ID has no row, both languages are shown as empty text rather than
            ' left stale.
            rowTmp = mVF.mdtabVoc.Rows.Find(mintCurVocID)
            If rowTmp Is Nothing Then
                strCurEntry(1) = "" : strCurEntry(2) = ""
            Else
                strCurEntry(1) = mVF(rowTmp)
                strCurEntry(2) = mVF.VEntry2(rowTmp)
            End If
            rowTmp = Nothing

            Dim blnChangedContent(2) As Boolean
            Dim intLang As Integer
            For intLang = 1 To 2
                ' mViewCache compares each language's text and the picture box size with what was
                ' last drawn. If neither language differs, the method returns without recomposing.
                blnChangedContent(intLang) = mViewCache(intLang).ValuesDiffer(strCurEntry(intLang), picView(intLang).ClientRectangle)
            Next intLang
            If Not (blnChangedContent(1) Or blnChangedContent(2)) Then Exit Sub

            ' With phrase alignment on, both languages are recomposed and laid out even if only
            ' one changed, because AdjustPhrYPos needs both fresh layouts.
            blnAdjustPhrYPos = gWinOpt.mblnEditAdjustPhrYPos

            For intLang = 1 To 2
                'bei Bedarf erneut aufbereiten und anzeigen

                If blnAdjustPhrYPos Or blnChangedContent(intLang) Then
                    ' This entry is built with the view options and mVF, unlike the plain entries
                    ' used for searching. CreateNewFillIns runs before Compose, which is called
                    ' with CreateFillIns.
                    mVPView(intLang).VEntry = New clsVEntry(intLang, strCurEntry(intLang), gWinOpt.mblnEditViewWithAutoTextRigPuz, True, True, True, mVF, -1, False, "")

                    mVPView(intLang).CreateNewFillIns()
                    Dim vpComposeFormat As New clsVPComposeFormat
                    vpComposeFormat.Clear()
                    vpComposeFormat.SetLinMainForEdit()
                    vpComposeFormat.SetLinAddForEdit(gWinOpt.mblnEditViewWithRigWro, gWinOpt.mblnEditViewWithRigWro, gWinOpt.mblnEditViewWithInf, gWinOpt.mblnEditViewWithPuz, mVF.Stys)
                    vpComposeFormat.SetLinMediaForEdit(gWinOpt.mblnEditViewWithMed, gWinOpt.mblnEditViewWithIPA, mVF.Stys)
                    vpComposeFormat.SetMedStyle(True, True, clsVP.menuMedStyle.LargeSymbol, clsVP.menuIPAStyle.Text, True, clsVP.menuSortStyle.Delete, "")
                    vpComposeFormat.SetGapStyle(True, True, clsVP.menuGapCont.Solution, clsVP.menuGapStyle.Block, "", "")
                    mVPView(intLang).Compose(genuCT.Irrelevant, vpComposeFormat, clsVP.menuGapWizard.CreateFillIns, 0, clsAbf.menuCont.Translation, False)

                    ' Layout runs for each language before AdjustPhrYPos, which then shifts phrase
                    ' positions across the two layouts.
                    mVPView(intLang).Layout(genuCT.QU, picView(intLang), mVPLayoutArgs, mVPLayoutScale, False, gColors)
                End If
            Next intLang
            If blnAdjustPhrYPos Then clsVP.AdjustPhrYPos(mVPView(1), mVPView(2), Nothing)

            For intLang = 1 To 2
                If blnAdjustPhrYPos Or blnChangedContent(intLang) Then
                    ' Scrollbars are rebuilt at position 0 and the boxes invalidated only for
                    ' languages that were recomposed, after alignment is done.
                    mVPView(intLang).MakeVsbText(vsbView(intLang), 0)
                    picView(intLang).Invalidate()
                End If
            Next intLang
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the entry at CurVocID into both mCurEntry objects, the position scrollbar, the number
    ''' label and the category combos. It then refreshes warnings and the preview. A search result
    ''' moves focus and selection onto the hit in its language.
    ''' </summary>
    Private Sub ShowCurVoc(ByVal vblnIsNewEntry As Boolean, ByVal vblnClearFrmMedShow As Boolean, Optional ByVal vSearchResult As clsSearchResult = Nothing, Optional ByVal vintSearchResultLang As Integer = 0)
        Dim rowCurVoc As DataRow = Nothing
        Dim intChanging As Integer
        Dim intLang As Integer
        Dim intCat As Integer
        Dim intEntryPos As Integer
        Dim CurEntry As clsCurEntry
        Dim strKat As String
        Dim strFieldID As String
        Dim intCatID As Integer

        Try
            ' mintChanging is saved here and restored both at the normal end and in the Catch, so
            ' its value is unchanged after the method.
            intChanging = mintChanging
            mUctInfo.Title = Ty("V+n{{vocabulary}} eingeben§00750§")

            ' No rows, no current ID, or the current entry being in edit mode all lead to a blank
            ' form. mintCurVocID is set to -1, which RefreshView treats as nothing to show.
            If mVF.mdtabVoc.Rows.Count <= 0 Or _
                                CurVocID < 0 Or _
                                CurVocIsInEditMode Then

                mintCurVocID = -1

                'Show empty form:
                ClearFields()
                For intLang = 1 To 2
                    mCurEntry(intLang).VEntry = New clsVEntry(intLang, "", False, False, False, False, Nothing, -1, False, "")
                Next intLang
                mblnChangingVsbNum = True
                SetVsb(vsbNum, 0)
                mblnChangingVsbNum = False

                gfrmFrame.BookVocID = 0
                gfrmFrame.CorrectVocID = 0
                Exit Sub
            End If

            ' If the ID is no longer in the table, the first row is shown instead and CurVocID is
            ' taken from its "Nr" column, defaulting to 0.
            rowCurVoc = mVF.mdtabVoc.Rows.Find(CurVocID)
            If rowCurVoc Is Nothing Then
                rowCurVoc = mVF.mdtabVoc.Rows(0)
                CurVocID = ObjInt(rowCurVoc("Nr"), 0, 0)
            End If

            mintCurVocID = CurVocID

            'Position in der Bildlaufleiste anzeigen:
            mblnChangingVsbNum = True
            SetVsb(vsbNum, CurVocPos)
            mblnChangingVsbNum = False

            gfrmFrame.BookVocID = mintCurVocID
            gfrmFrame.CorrectVocID = 0

            ' When frmMedShow is hidden, the font map flag is reset. When it is visible and not
            ' showing the font map, it is cleared only if the caller asked for that.
            If Not My.Forms.frmMedShow.Visible Then
                gfrmFrame.mblnShowingFontMap = False
            ElseIf Not gfrmFrame.mblnShowingFontMap And vblnClearFrmMedShow Then
                My.Forms.frmMedShow.Clear()
            End If

            intEntryPos = CurVocPos + 1
            ' A positive ID shows both the record number and the 1-based position. Otherwise only
            ' the position is shown, and the tooltip is emptied.
            If mintCurVocID > 0 Then
                lblNum.Text = Tx("~1 ~2 /", "Nr", CultStr(mintCurVocID, True)) + " " + Tx(Ty("Pos ~1§00751§"), CultStr(intEntryPos, True))
                ToolTip1.SetToolTip(lblNum, Tx(Ty("'~1' gibt die Datensatznummer des Eintrags an, 'Pos' die Position gemäß der aktuellen Sortierung und Filterung§00752§"), "Nr"))
            Else
                lblNum.Text = Tx(Ty("Pos ~1§00753§"), CultStr(intEntryPos, True))
                ToolTip1.SetToolTip(lblNum, "")
            End If

            lblNum.Refresh()

            If Not vblnIsNewEntry Then
                ' For an existing entry, both flags become True only when the texts of both
                ' languages are empty. For a new entry they keep their previous values.
                mblnGiveVoc = clsVF.EntryIsEmpty(mVF(rowCurVoc)) And clsVF.EntryIsEmpty(mVF.VEntry2(rowCurVoc))
                mblnGivePoints = mblnGiveVoc
            End If

            For intLang = 1 To 2
                CurEntry = mCurEntry(intLang)
                CurEntry.VEntry = New clsVEntry(intLang, mVF.VEntry(intLang, rowCurVoc), False, False, False, False, mVF, -1, BlnOfChkEmpty(), "")
                CurEntry.FirstVMeds = Nothing
                ' Without a search result, or for the other language, focus goes to the default
                ' place, with language 1 as the preferred side. Only the language of the hit gets
                ' the targeted focus and selection.
                If vSearchResult Is Nothing Or intLang <> vintSearchResultLang Then
                    CurEntry.SetFocus(intLang = 1)
                Else
                    ShowCurVocSetSearchResultFocus(CurEntry, vSearchResult, vintSearchResultLang)
                End If

                CurEntry.CreateAddsList(True)
                CurEntry.CreateMedsList(True)
            Next intLang

            ' Called after both mCurEntry objects are loaded, because ShowVokWarning and
            ' RefreshView read them.
            ShowVokWarning()
            RefreshView()

            'aktuelle Kategorien anzeigen:
            If mintNTabControl > 0 Then
                For intCat = 1 To mintNTabControl
                    ' Categories with no chosen field or a hidden entry combo are skipped.
                    If cboCatField(intCat).SelectedIndex < 0 Or Not cboCatEntry(intCat).Visible Then Continue For 'cboCatEntry invisible, wenn kein AddText
                    strKat = cboCatField(intCat).Text
                    mblnChangingCboCatEntry = True

                    Select Case meintCboCatFieldType(intCat)
                        Case genuFT.SelRef
                            ' A reference field stores an ID in its own column. DBNull, 0 or a
                            ' missing reference list give an empty combo. Otherwise the ID is
                            ' mapped to the combo item index through CboItemOfCatID.
                            strFieldID = clsVF.IDRefColumn(strKat)
                            If IsDBNull(rowCurVoc(strFieldID)) Then
                                cboCatEntry(intCat).Text = ""
                            ElseIf ObjInt(rowCurVoc(strFieldID), 0, 0) = 0 Then
                                cboCatEntry(intCat).Text = ""
                            ElseIf mCatEntryRef(intCat) Is Nothing Then
                                cboCatEntry(intCat).Text = ""
                            Else
                                intCatID = mCatEntryRef(intCat).CboItemOfCatID(ObjInt(rowCurVoc(strFieldID), 0, 0))
                                cboCatEntry(intCat).Text = ObjStr(cboCatEntry(intCat).Items(intCatID), "", "")
                            End If

                        ' Number, text and attribute fields are read directly from the column
                        ' named by the field combo's text.
                        Case genuFT.SelNum, genuFT.SelText, genuFT.SelAttr
                            cboCatEntry(intCat).Text = ObjStr(rowCurVoc(strKat), "", "")
                    End Select

                    mblnChangingCboCatEntry = False
                Next intCat

            End If

            mintChanging = intChanging
        Catch ex As Exception
            ' The combo guard is lowered here as well, so an exception between raising and
            ' lowering it does not leave the combos blocked.
            mblnChangingCboCatEntry = False
            mintChanging = intChanging
        End Try
    End Sub

    ''' <summary>
    ''' Shows paired warning labels when only one language has keywords, or when the languages have
    ''' different numbers of sentences. If any entry object is missing, both warnings stay off and
    ''' their labels are cleared and hidden.
    ''' </summary>
    Friend Sub ShowVokWarning()
        Dim blnWrdWarning As Boolean
        Dim blnPhrWarning As Boolean
        Dim intLang As Integer
        Dim intExternLan As Integer
        Dim intWrdNum(2) As Integer
        Dim intPhrNum(2) As Integer
        Dim strWrdWarning(2) As String
        Dim strPhrWarning(2) As String
        Dim CurLin As clsVLin

        blnWrdWarning = False
        blnPhrWarning = False
        If mCurEntry Is Nothing Then
        ElseIf mCurEntry(1) Is Nothing Or mCurEntry(2) Is Nothing Then
        ElseIf mCurEntry(1).VEntry Is Nothing Or mCurEntry(2).VEntry Is Nothing Then
        Else
            'Feststellen, ob eine Warnung angezeigt werden muß:
            For intLang = 1 To 2
                intWrdNum(intLang) = mCurEntry(intLang).VEntry.WrdNumMax
                intPhrNum(intLang) = mCurEntry(intLang).VEntry.PhrNumMax
            Next intLang
            ' Xor raises the word warning only when exactly one side has keywords. Counts 2 and 0
            ' warn; 2 and 3 do not.
            blnWrdWarning = intWrdNum(1) > 0 Xor intWrdNum(2) > 0
            blnPhrWarning = (intPhrNum(1) <> intPhrNum(2))
            'Allerdings ignorieren, wenn gerade die betreffende Zeile bearbeitet wird:
            If blnWrdWarning Or blnPhrWarning Then
                For intLang = 1 To 2
                    ' Warnings about the line being typed are suppressed. The word warning is
                    ' hidden while the cursor is on that side's highest keyword line. The phrase
                    ' warning is hidden while the cursor is on the last sentence line of a side
                    ' that has exactly one sentence more than the other (3 - intLang is the other
                    ' language). Example: 3 sentences against 2, with the cursor on sentence 3,
                    ' shows no warning.
                    If mCurEntry(intLang).Focus IsNot Nothing Then
                        CurLin = mCurEntry(intLang).Focus.CurLin
                        If CurLin Is Nothing Then Continue For
                        If CurLin.IsWrd Then
                            If CurLin.Num = intWrdNum(intLang) Then
                                blnWrdWarning = False
                            End If
                        ElseIf CurLin.Num = intPhrNum(intLang) And intPhrNum(intLang) - 1 = intPhrNum(3 - intLang) Then
                            blnPhrWarning = False
                        End If
                    End If
                Next intLang
            End If
        End If

        'Meldung ausgeben:
        strWrdWarning(1) = "" : strWrdWarning(2) = ""

        If blnWrdWarning Then
            ' The language that has keywords gets its count, or a singular text for 1. The other
            ' language gets a text saying it has none.
            If intWrdNum(1) > 0 Then
                intLang = 1 : intExternLan = 2
            Else
                intLang = 2 : intExternLan = 1
            End If
            Select Case intWrdNum(intLang)
                Case 1 : strWrdWarning(intLang) = Ty("ein Stichwort§08230§")
                Case Else : strWrdWarning(intLang) = Tx(Ty("~1 Stichwörter§08231§"), CultStr(intWrdNum(intLang), True))
            End Select
            strWrdWarning(intExternLan) = Ty("keine Stichwörter§08232§")
        End If
        For intLang = 1 To 2
            With mPanelWrd(intLang).mlblWarning
                .Text = strWrdWarning(intLang)
                .Visible = blnWrdWarning
            End With
        Next intLang

        strPhrWarning(1) = "" : strPhrWarning(2) = ""
        If blnPhrWarning Then
            ' The side with more sentences gets its own count. The other side gets a text built
            ' from its smaller count, with separate wording for 0, 1 and more.
            If intPhrNum(1) > intPhrNum(2) Then
                intLang = 1 : intExternLan = 2
            Else
                intLang = 2 : intExternLan = 1
            End If
            Select Case intPhrNum(intExternLan)
                Case 0 : strPhrWarning(intExternLan) = Ty("kein Satz§08233§")
                Case 1 : strPhrWarning(intExternLan) = Ty("nur ein Satz§08234§")
                Case Else : strPhrWarning(intExternLan) = Tx(Ty("nur ~1 Sätze§08235§"), CultStr(intPhrNum(intExternLan), True))
            End Select
            strPhrWarning(intLang) = IIfStr(intPhrNum(intLang) = 1, Ty("1 Satz§08236§"), Tx(Ty("~1 Sätze§08237§"), CultStr(intPhrNum(intLang), True)))
        End If
        For intLang = 1 To 2
            With mPanelPhr(intLang).mlblWarning
                .Text = strPhrWarning(intLang)
                .Visible = blnPhrWarning
            End With
        Next intLang

    End Sub

    ''' <summary>
    ''' Points the search result at the newly loaded entry. It then focuses the matched element in
    ''' this priority: media element, additional element, line, or the entry's default. Finally it
    ''' selects the matched text.
    ''' </summary>
    Private Sub ShowCurVocSetSearchResultFocus(ByVal vCurEntry As clsCurEntry, ByVal vSearchResult As clsSearchResult, ByVal vintSearchResultLang As Integer)
        Dim intSelEndNoFormat As Integer    'Anfang des Suchtextes ohne Formatzeichen
        Dim intSelEnd As Integer            'Ende des Suchtextes einschließlich Formatzeichen

        'Verweise des Suchergebnisses auf den neuen V+eintrag umstellen:
        vSearchResult.SetRefsToNewVEntry(vCurEntry.VEntry)

        'Fokus auf Text setzen:
        If vSearchResult.mVMedElem IsNot Nothing Then
            vCurEntry.SetFocus(vSearchResult.mVMedElem, True)
        ElseIf vSearchResult.mVAddElem IsNot Nothing Then
            vCurEntry.SetFocus(vSearchResult.mVAddElem, vSearchResult.meintCont = clsVP.menuCont.TextSep, True)
        ElseIf vSearchResult.mVLin IsNot Nothing Then
            vCurEntry.SetFocus(vSearchResult.mVLin, vSearchResult.meintCont = clsVP.menuCont.TextSep, True)
        Else
            vCurEntry.SetFocus(True)
        End If

        'Suchtext markieren:
        intSelEndNoFormat = MaxInt(vSearchResult.mintSelStart - 1, 0)
        intSelEnd = intSelEndNoFormat + vSearchResult.mintSelLength

        'Falls es sich um Rtf handelt, Formatzeichen mitberücksichtigen und
        'den formatierten Text markieren:
        If vCurEntry.FocusedRtf IsNot Nothing Then

            ' For keyword and sentence RTF fields, every nonzero mstrMeta position is a character
            ' the search did not count. One at or before the start shifts the start. One before
            ' the end widens the end. Example: a nonzero entry at index 2 with the selection 4 to
            ' 7 gives 5 to 8.
            If vCurEntry.Focus.Type = clsCurFocus.menuType.Wrd Or vCurEntry.Focus.Type = clsCurFocus.menuType.Phr Then
                Dim rtfSearchResult As clsRTF
                Dim IE As Integer

                rtfSearchResult = New clsRTF
                rtfSearchResult.FromControl(vCurEntry.FocusedRtf, mVF.Stys)
                If Not String.IsNullOrEmpty(rtfSearchResult.mstrMeta) Then
                    For IE = 0 To rtfSearchResult.mstrMeta.Length - 1
                        If rtfSearchResult.mstrMeta(IE) <> ChrW(0) Then
                            If IE <= intSelEndNoFormat Then intSelEndNoFormat += 1
                            If IE >= intSelEnd Then Exit For
                            intSelEnd += 1
                        End If
                    Next IE
                End If
            End If

            With vCurEntry.FocusedRtf
                .SelectionStart = intSelEndNoFormat
                ' Clamped so an end before the start gives an empty selection rather than a
                ' negative length.
                .SelectionLength = MaxInt(intSelEnd - intSelEndNoFormat, 0)
            End With

            'Falls es sich um txt handelt, Suchtext direkt markieren:
        ElseIf vCurEntry.FocusedTxt IsNot Nothing Then
            ' Plain text boxes use the offsets as they are, with no formatting correction.
            With vCurEntry.FocusedTxt
                .SelectionStart = intSelEndNoFormat
                .SelectionLength = MaxInt(intSelEnd - intSelEndNoFormat, 0)
            End With

        End If
    End Sub

    Private Sub vsbNum_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsbNum.ValueChanged
        If Not mblnInitializeDone Then Exit Sub
        ' Ignores changes before initialisation, changes made from code under mblnChangingVsbNum,
        ' and changes when there is no grid model or no selection.
        If mblnChangingVsbNum Or mVirtualDgvVoc Is Nothing Or mSelection.IsEmpty Then Exit Sub

        ' Only on the second tab does the scrollbar value set the position, clamped to 0 through
        ' CurVocCount - 1. The entry is redisplayed in either case.
        If tabEdit.SelectedIndex = 1 Then CurVocPos = MinMaxInt(vsbNum.Value, 0, CurVocCount - 1)
        ShowCurVoc(False, True, Nothing, 0)
    End Sub

    ''' <summary>
    ''' Moves focus to a checkbox so the control being left runs its validation and formatting
    ''' before focus is placed elsewhere. chkEmpty is used when gShow.Edit_Empty is set, otherwise
    ''' chkWrd1.
    ''' </summary>
    Private Sub ProvokeValidating()
        'Wechsel des Fokus provozieren, damit alle Texte richtig formatiert werden:
        If gShow.Edit_Empty Then
            SecureSetFocus(chkEmpty)
        Else
            SecureSetFocus(chkWrd1)
        End If
    End Sub

    ''' <summary>
    ''' vintIPart indexes mCurEntry by language, and vblnFromSep tells whether the key came from the
    ''' separate part rather than the main text. Ctrl+Enter goes to the first additional element,
    ''' and Ctrl+Shift+Enter to the first media element. Alt combinations are left to the control.
    ''' </summary>
    Friend Sub VokMainOrSepKeyDown(ByVal vintIPart As Integer, ByVal e As System.Windows.Forms.KeyEventArgs, ByVal vblnFromSep As Boolean)
        Dim blnNext As Boolean
        Dim intNewFocusPart As Integer
        Dim CurLin As clsVLin
        Dim CurNextLin As clsVLin
        Dim CurMedElem As clsVMedElem
        Dim CurAddElem As clsVAddElem
        Dim CurEntry As clsVEntry

        If e.KeyCode = Keys.Enter And e.Control Then
            If e.Shift Then
                CurMedElem = mCurEntry(vintIPart).FirstVMedElem
                If CurMedElem IsNot Nothing Then
                    'Fokus setzen:
                    ProvokeValidating()
                    mCurEntry(vintIPart).SetFocus(CurMedElem, True)
                End If
            Else
                CurAddElem = mCurEntry(vintIPart).FirstVAddElem
                If CurAddElem IsNot Nothing Then
                    'Fokus setzen:
                    ProvokeValidating()
                    mCurEntry(vintIPart).SetFocus(CurAddElem, vblnFromSep, True)
                End If
            End If
            e.Handled = True
            Exit Sub
        ElseIf e.Alt Then
            Exit Sub
        End If

        CurNextLin = Nothing
        CurLin = mCurEntry(vintIPart).Focus.CurLin
        Select Case e.KeyCode

            Case Keys.Up
                'Zeile nach oben:
                intNewFocusPart = vintIPart : blnNext = vblnFromSep
                ' Ctrl, or having no current line, jumps to the first line. Otherwise focus moves
                ' to the previous line in the same part, since blnNext keeps vblnFromSep.
                If e.Control Or CurLin Is Nothing Then
                    CurNextLin = mCurEntry(vintIPart).VEntry.FirstVLin
                Else
                    CurNextLin = CurLin.PreviousVLin
                End If
                e.Handled = True
            Case Keys.Down
                'Zeile nach unten:
                intNewFocusPart = vintIPart : blnNext = vblnFromSep
                If e.Control Or CurLin Is Nothing Then
                    CurNextLin = mCurEntry(vintIPart).VEntry.LastVLin
                Else
                    CurNextLin = CurLin.NextVLin
                End If
                e.Handled = True

            ' blnNext is passed as the same SetFocus argument that the search code fills from
            ' TextSep. From the separate part, Tab returns to the current line with blnNext False,
            ' and Shift+Tab goes to the previous line. From the main text, Tab goes to the next
            ' line with blnNext True, and Shift+Tab stays on the current line.
            Case Keys.Tab
                intNewFocusPart = vintIPart
                If vblnFromSep Then
                    blnNext = False
                    If CurLin Is Nothing Then
                        'Keine aktuelle Zeile:
                    ElseIf e.Shift Then
                        CurNextLin = CurLin.PreviousVLin
                    Else
                        'Nicht an die aktuelle Zeile anhängen:
                        CurNextLin = CurLin
                    End If
                Else
                    blnNext = True
                    If CurLin Is Nothing Then
                        'Keine aktuelle Zeile:
                    ElseIf e.Shift Then
                        'An die aktuelle Zeile anhängen:
                        CurNextLin = CurLin
                    Else
                        CurNextLin = CurLin.NextVLin
                    End If
                End If
                e.Handled = True

            Case Keys.Enter
                'Zeile in der Gegensprache:
                If vblnFromSep Then Exit Sub 'Enter nur im Haupttext zulassen
                blnNext = False
                ' Enter switches to the other language. On a keyword line, or with no line, it
                ' targets the last empty keyword line, or the first keyword line with Shift. On a
                ' sentence line it targets the last or first sentence line.
                intNewFocusPart = IIfInt(vintIPart = 2, 1, 2)
                CurEntry = mCurEntry(intNewFocusPart).VEntry
                If CurLin Is Nothing OrElse CurLin.IsWrd Then
                    If e.Shift Then
                        CurNextLin = CurEntry.FirstVLinOfWrd
                    Else
                        CurNextLin = CurEntry.LastEmptyVLinOfWrd
                    End If
                Else
                    If e.Shift Then
                        CurNextLin = CurEntry.FirstVLinOfPhr
                    Else
                        CurNextLin = CurEntry.LastVLinOfPhr
                    End If
                End If
                e.Handled = True
        End Select

        ' When no target exists, focus stays where it is, though the key may already be marked
        ' handled.
        If CurNextLin IsNot Nothing Then
            'Fokus setzen:
            ProvokeValidating()
            mCurEntry(intNewFocusPart).SetFocus(CurNextLin, blnNext, True)
        End If
    End Sub

    ''' <summary>
    ''' Works like the line handler but moves between additional elements. Ctrl+Enter goes to the
    ''' first media element. Plain Enter in the main text returns to the current line. Plain Enter
    ''' in the separate part is not handled.
    ''' </summary>
    Friend Sub AddMainOrSepKeyDown(ByVal vintIPart As Integer, ByVal e As System.Windows.Forms.KeyEventArgs, ByVal vblnFromSep As Boolean)
        Dim blnNext As Boolean
        Dim CurAddElem As clsVAddElem
        Dim CurNextAddElem As clsVAddElem
        Dim CurMedElem As clsVMedElem
        Dim CurLin As clsVLin

        If e.KeyCode = Keys.Enter Then
            If e.Control Then
                CurMedElem = mCurEntry(vintIPart).FirstVMedElem
                If CurMedElem IsNot Nothing Then
                    'Fokus setzen:
                    ProvokeValidating()
                    mCurEntry(vintIPart).SetFocus(CurMedElem, True)
                End If
                e.Handled = True
                Exit Sub
            ElseIf Not vblnFromSep Then
                CurLin = mCurEntry(vintIPart).Focus.CurLin
                If CurLin IsNot Nothing Then
                    'Fokus setzen:
                    ProvokeValidating()
                    mCurEntry(vintIPart).SetFocus(CurLin, False, True)
                End If
                e.Handled = True
                Exit Sub
            End If
            Exit Sub
        ElseIf e.Alt Then
            Exit Sub
        End If

        CurNextAddElem = Nothing
        CurAddElem = mCurEntry(vintIPart).Focus.CurAddElem
        Select Case e.KeyCode
            Case Keys.Up
                'Zeile nach oben:
                blnNext = vblnFromSep
                ' Ctrl, or having no current element, jumps to the first element, and Down with
                ' Ctrl to the last. Otherwise mCurEntry supplies the neighbouring element.
                If e.Control Or CurAddElem Is Nothing Then
                    CurNextAddElem = mCurEntry(vintIPart).FirstVAddElem
                Else
                    CurNextAddElem = mCurEntry(vintIPart).PreviousVAddElem
                End If
                e.Handled = True
            Case Keys.Down
                'Zeile nach unten:
                blnNext = vblnFromSep
                If e.Control Or CurAddElem Is Nothing Then
                    CurNextAddElem = mCurEntry(vintIPart).LastVAddElem
                Else
                    CurNextAddElem = mCurEntry(vintIPart).NextVAddElem
                End If
                e.Handled = True
            Case Keys.Tab
                ' The same Tab scheme as for lines: from the separate part, Tab returns to this
                ' element and Shift+Tab goes to the previous one. From the main text, Tab goes to
                ' the next element and Shift+Tab stays on this one.
                If vblnFromSep Then
                    blnNext = False
                    If CurAddElem Is Nothing Then
                        'Kein aktuelles Element:
                    ElseIf e.Shift Then
                        CurNextAddElem = mCurEntry(vintIPart).PreviousVAddElem
                    Else
                        'Nicht an die aktuelle Zeile anhängen:
                        CurNextAddElem = CurAddElem
                    End If
                Else
                    blnNext = True
                    If CurAddElem Is Nothing Then
                        'Kein aktuelles Element:
                    ElseIf e.Shift Then
                        'An die aktuelle Zeile anhängen:
                        CurNextAddElem = CurAddElem
                    Else
                        CurNextAddElem = mCurEntry(vintIPart).NextVAddElem
                    End If
                End If
                e.Handled = True
        End Select

        If CurNextAddElem IsNot Nothing Then
            'Fokus setzen:
            ProvokeValidating()
            mCurEntry(vintIPart).SetFocus(CurNextAddElem, blnNext, True)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves the four line-count boxes and forwards mouse-up to TxtEnter.
    ''' </summary>
    Private Sub txtMISCLines_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtWrdLines.MouseUp, txtAddLines.MouseUp, txtCatLines.MouseUp, txtPhrLines.MouseUp
        TxtEnter(sender, e)
    End Sub

    Private Sub txtMISCLines_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWrdLines.TextChanged, txtAddLines.TextChanged, txtCatLines.TextChanged, txtPhrLines.TextChanged
        ' Edits made before initialisation or while mblnChangingTxtLines is set are ignored.
        ' Otherwise TxtEnter runs, and with mblnEditShowImmediately set, cmdShow_Click is called
        ' as if the button had been pressed.
        If Not mblnInitializeDone Or mblnChangingTxtLines Then Exit Sub
        TxtEnter(sender, e)

        If gWinOpt.mblnEditShowImmediately Then cmdShow_Click(cmdShow, New System.EventArgs)
    End Sub

End Class
