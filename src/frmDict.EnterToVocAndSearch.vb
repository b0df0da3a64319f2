' Looks up a search term in the dictionaries and vocabulary files checked in lstDict, and copies
' entries into the active vocabulary file, one at a time or for every word of the source text.
' cmdSearch_Click works out the key and, for each checked list item, finds its files, index,
' languages and licence language. It calls the search routine for that data type, collects the
' hits in mDictResults and lvwResult, and then places focus. EnterToVocChoice and EnterToVocInput
' build a clsDictNewEntry, refresh mDictOpt from the form and hand both to a handler chosen by
' data type. They report whether the entry was newly added. cmdEnterToVocAll_Click walks
' rtfText(3) word by word and replays a double-click for each new word. The cancel button and
' cmdOK_Click stop it through the shared flags mblnEnterToVocRunning and
' mblnEnterToVocAllCancelFlag. Escape and a user close both go through cmdOK_Click, which hides
' the form instead of closing it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports System.IO

Partial Friend Class frmDict
	Inherits System.Windows.Forms.Form
	
    ' Wort oder Phrase in den Eingabefeldern in die V+datei übertragen
    ' liefert True, wenn der Eintrag neu aufgenommen wurde

    Private Function EnterToVocChoice() As Boolean
        ' Kopfdaten und lstChoice.List() nach VF[4] übertragen
        ' folder of dictionary is initialized as voc path
        Dim objNewEntry As clsDictNewEntry
        ' Only indices 1 through Count-2 count as a real chapter, so the first and last items of
        ' cboChapter give an entry without chapter data; with 5 items, indices 1 to 3 pass the
        ' chapter category and the selected item.
        If cboChapter.SelectedIndex >= 1 And cboChapter.SelectedIndex <= cboChapter.Items.Count - 2 Then
            objNewEntry = New clsDictNewEntry(mActEnter.mVF, "", Trim(txtChoiceAdd.Text), mChapterCat, cboChapter.SelectedItem)
        Else
            objNewEntry = New clsDictNewEntry(mActEnter.mVF, "", Trim(txtChoiceAdd.Text), Nothing, Nothing)
        End If
        ' Options are read back from the form with the choice languages just before delegating, so
        ' each handler sees the current control settings.
        With mDictOpt
            .GetFromFrm(Me, mChoiceLang(1), mChoiceLang(2), gWinOpt)
            ' LFG and SGML share one handler and XML and EDict share another; only the VF handler
            ' also gets mstrLastTextRTF, the stored RTF of the last shown entry.
            Select Case meintChoiceDataType
                Case clsDicts.menuDataType.LFG, clsDicts.menuDataType.SGML
                    mDictEntrySGML.EnterToVoc(lstChoice, mDictOpt, objNewEntry, mActEnter, gUser)
                Case clsDicts.menuDataType.VF
                    mDictEntryVF.EnterToVoc(mstrLastTextRTF, lstChoice, mDictOpt, objNewEntry, mActEnter, gUser)
                Case clsDicts.menuDataType.XML, clsDicts.menuDataType.EDict
                    mDictEntryXML.EnterToVoc(lstChoice, mDictOpt, objNewEntry, mActEnter, gUser)
                ' Any other data type only reports an unexpected case, so no handler writes
                ' anything and the result is whatever mblnEntryAddedToVF already holds.
                Case Else
                    UnexpectedCase("")
            End Select
        End With
        ' The flag is copied out before Dispose, since the entry object is not used after that
        ' call.
        EnterToVocChoice = objNewEntry.mblnEntryAddedToVF
        objNewEntry.Dispose()
    End Function
    ' Wort oder Phrase in den Eingabefeldern in die V+datei übertragen
    ' liefert True, wenn der Eintrag neu aufgenommen wurde

    Private Function EnterToVocInput() As Boolean
        ' Kopfdaten nach VF[4] übertragen
        ' folder of dictionary is initialized as voc path
        Dim objEnterVocInput As clsDictEntryInput
        Dim objNewEntry As clsDictNewEntry
        ' Same chapter rule as in EnterToVocChoice: only a middle item of cboChapter attaches
        ' chapter data.
        If cboChapter.SelectedIndex >= 1 And cboChapter.SelectedIndex <= cboChapter.Items.Count - 2 Then
            objNewEntry = New clsDictNewEntry(mActEnter.mVF, "", "", mChapterCat, cboChapter.SelectedItem)
        Else
            objNewEntry = New clsDictNewEntry(mActEnter.mVF, "", "", Nothing, Nothing)
        End If
        ' The two input boxes are passed as typed, without Trim, unlike the choice path which
        ' trims txtChoiceAdd.
        objEnterVocInput = New clsDictEntryInput(txtEnterLang1.Text, txtEnterLang2.Text)
        With mDictOpt
            ' The languages come from the active vocabulary file's Lang(1) and Lang(2), whereas
            ' EnterToVocChoice uses mChoiceLang.
            .GetFromFrm(Me, mActEnter.mVF.Lang(1), mActEnter.mVF.Lang(2), gWinOpt)
            objEnterVocInput.EnterToVoc(mDictOpt, objNewEntry, mActEnter, gUser)
        End With
        EnterToVocInput = objNewEntry.mblnEntryAddedToVF
        objNewEntry.Dispose()
    End Function

    ''' <summary>
    ''' Bulk transfer over the source text, in three phases: lock the UI, loop over the words, then
    ''' restore the UI and show the counts.
    ''' </summary>
    Private Sub cmdEnterToVocAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEnterToVocAll.Click
        ' transfer all words or phrases from the text source which are contained in the dictionaries to the vocabulary file
        ' exactly corresponds to ScrollThroughTW()

        Dim dtsStartAll As Date
        Dim dtsEndAll As Date
        Dim intCountC_Total As Integer
        Dim intCountC_Distinct As Integer
        Dim intCountC_Found As Integer
        Dim intCountC_Entered As Integer
        Dim intStart As Integer
        Dim intEnd As Integer
        Dim strSearch As String
        Dim strRemember As String
        Dim strForget As String

        ' Re-entry guard, needed because the loop calls DoEvents, which lets a second click reach
        ' this handler while the first run is still in progress.
        If mblnEnterToVocRunning = True Then Exit Sub
        If Not BlnOfChk(chkShowEnterToVoc) Then
            MsgBoxWithProgramTitle(Ty("Bitte aktivieren Sie die Option 'Eintrag in eine V+datei speichern' und wählen Sie aus, in welche V+datei Sie die Einträge speichern möchten!§08261§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' Every later step assumes entering into the chosen vocabulary file is allowed, so the
        ' method stops here before any UI is changed.
        If Not AllowEnterToVoc() Then Exit Sub ' AllowEnterToVoc() reports its own error message
        If MsgBoxNormal(Ty("Sind Sie sicher, dass Sie alle Wörter aus der Textquelle, die in den ausgewählten Wörterbüchern gefunden werden können, in die V+datei übernehmen möchten?§00962§"), MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.DefaultButton3, Ty("Alle übernehmen§00963§")) <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        ' The running flag is set and the cancel flag cleared before any DoEvents call, so the
        ' cancel button and cmdOK_Click see a consistent state.
        mblnEnterToVocRunning = True
        mblnEnterToVocAllCancelFlag = False
        ' Buttons that could change the text or start another transfer are hidden or disabled, the
        ' cancel button is shown, and Refresh paints this before the loop blocks the form.
        cmdEnterToVocAll.Visible = False
        cmdChoiceAll.Visible = False
        cmdChoiceNone.Visible = False
        cmdEnterToVocAllCancel.Visible = True
        cmdTextClear.Enabled = False
        cmdClipText.Enabled = False
        cmdClipRTF.Enabled = False
        cmdEnterToVoc.Enabled = False
        cmdChoiceAll.Enabled = False
        cmdChoiceNone.Enabled = False
        Me.Refresh()

        dtsStartAll = Now
        ' Both word lists start and grow as space-delimited strings, so InStr with " word "
        ' matches whole words only: with strRemember = " Haus ", "Haus" is found but "aus" is not.
        strForget = " " ' = to be forgotten words
        strRemember = " " ' = already remembered words
        intCountC_Distinct = 0
        intCountC_Found = 0
        intCountC_Total = 0
        intCountC_Entered = 0
        ' loop through text
        rtfText(3).SelectionStart = 0
        rtfText(3).SelectionLength = 0
        Do
            ' find next word separator
            intStart = rtfText(3).SelectionStart + rtfText(3).SelectionLength
            Do
                intStart = intStart + 1
                If intStart > Len(rtfText(3).Text) Then Exit Do
                If Not CharIsSep(CStr(Mid(rtfText(3).Text, intStart, 1))) Then Exit Do
            Loop
            intEnd = intStart
            ' intEnd stops on the next separator or one past the text end, so the word covers
            ' positions intStart to intEnd-1.
            Do
                intEnd = intEnd + 1
                If intEnd > Len(rtfText(3).Text) Then Exit Do
                If CharIsSep(CStr(Mid(rtfText(3).Text, intEnd, 1))) Then Exit Do
            Loop
            ' No non-separator character is left, so the caret is parked at the end and the loop
            ' ends.
            If intStart > Len(rtfText(3).Text) Then
                rtfText(3).SelectionStart = Len(rtfText(3).Text)
                rtfText(3).SelectionLength = 0
                Exit Do
            End If

            ' select next word
            rtfText(3).SelectionStart = MaxInt(intStart - 1, 0)
            rtfText(3).SelectionLength = MaxInt(intEnd - intStart, 0)
            strSearch = rtfText(3).SelectedText
            ' The total counts every occurrence, repeats included, while intCountC_Distinct below
            ' counts each word once.
            intCountC_Total = intCountC_Total + 1
            ' Words known to be absent from the dictionaries are skipped without any lookup.
            If InStr(strForget, " " & strSearch & " ") <= 0 Then
                ' Words already handled in this run are only recoloured as found; they are neither
                ' searched nor entered again.
                If InStr(strRemember, " " & strSearch & " ") > 0 Then
                    clsMonoProblem.RTF_SelectionColor_set(rtfText(3), gColors(clsColors.menuType.DictEntryFound)) ' using optics only here
                Else ' word wurde in dieser Meditieranmeldung noch nicht verarbeitet
                    intCountC_Distinct = intCountC_Distinct + 1
                    ' The double-click flag plus a synthetic left-button MouseUp run the same
                    ' lookup as a user double-click on the selected word; a selected row in
                    ' lvwResult afterwards means the word was found.
                    mblnRtfTextDblClick = True
                    rtfText_MouseUp(rtfText(3), New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                    If lvwResult.SelectedIndices.Count > 0 Then
                        strRemember = strRemember & strSearch & " "
                        intCountC_Found = intCountC_Found + 1
                        ' EnterToVoc returns True only for a new entry, so found words that return
                        ' False are shown later as already present (found minus entered).
                        If EnterToVoc() Then
                            intCountC_Entered = intCountC_Entered + 1
                        ElseIf mActEnter IsNot Nothing Then
                            If mActEnter.mVF IsNot Nothing Then
                                ' When the entry was refused and the access check says the
                                ' vocabulary table takes no new entries, the whole loop stops,
                                ' because every later word would fail in the same way.
                                If Not gAccess.AllowsNewEntry(mActEnter.mVF.mdtabVoc, False) Then
                                    ' function has reported the error
                                    Exit Do
                                End If
                            End If
                        End If
                    Else
                        ' Words without a hit are recorded so later occurrences skip the lookup.
                        strForget = strForget & strSearch & " "
                    End If
                End If
            End If
            ' DoEvents lets the cancel button's MouseDown, or cmdOK_Click hiding the form, run
            ' during the loop; either one ends the loop here.
            DoEvents(genuDoEventsReason.LongLoopGetCancel)
            If mblnEnterToVocAllCancelFlag Or Not Me.Visible Then
                Exit Do
            End If
        Loop
        ' Restores the flags and the exact button states changed before the loop; this runs on
        ' every exit path of the loop, including cancel and the access stop.
        mblnEnterToVocRunning = False
        mblnEnterToVocAllCancelFlag = False
        cmdEnterToVocAll.Visible = True
        cmdChoiceAll.Visible = True
        cmdChoiceNone.Visible = True
        cmdEnterToVocAllCancel.Visible = False
        cmdTextClear.Enabled = True
        cmdClipText.Enabled = True
        cmdClipRTF.Enabled = True
        cmdEnterToVoc.Enabled = True
        cmdChoiceAll.Enabled = True
        cmdChoiceNone.Enabled = True

        ' display statistics
        With New StringBuilder
            dtsEndAll = Now
            ' The elapsed time is the TimeSpan between start and end, shown in its default string
            ' form.
            .AppendLine(Tx(Ty("Lesezeit insgesamt (hh:mm:ss): ~1§00964§"), dtsEndAll.Subtract(dtsStartAll).ToString))
            .AppendLine(Tx(Ty("Anzahl der Wörter in diesem Text: ~1§00965§"), CultStr(intCountC_Total, True)))
            .AppendLine(Tx(Ty("Anzahl der unterschiedlichen Wörter: ~1§00966§"), CultStr(intCountC_Distinct, True)))
            .AppendLine(Tx(Ty("Davon im Wörterbuch gefunden: ~1§00967§"), CultStr(intCountC_Found, True)))
            ' Already present is derived, not counted: with 10 words found and 7 newly entered, 3
            ' are reported as already in the vocabulary file.
            .AppendLine(Tx(Ty("Bereits in der V+datei vorhanden: ~1§00968§"), CultStr(intCountC_Found - intCountC_Entered, True)))
            .AppendLine(Tx(Ty("Neu in die V+datei eingetragen: ~1§00969§"), CultStr(intCountC_Entered, True)))
            MsgBoxNormal(.ToString, MsgBoxStyle.OkOnly, Ty("Ergebnis der Übernahme von V+n{{vocabulary}} aus der Textquelle§00970§"))
        End With
    End Sub

    ''' <summary>
    ''' Only sets the flag; the running loop reads it after its next DoEvents call and then leaves.
    ''' </summary>
    Private Sub cmdEnterToVocAllCancel_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdEnterToVocAllCancel.MouseDown
        mblnEnterToVocAllCancelFlag = True
    End Sub

    Private Sub cmdEnterToVocHint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub

    Private Sub cmdMoveDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveDown.Click
        ' The order of lstDict is the order cmdSearch_Click searches the dictionaries and adds
        ' their results, so moving an item changes the order of hits in lvwResult.
        LstMoveItemDown(lstDict)
    End Sub

    Private Sub cmdMoveUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveUp.Click
        LstMoveItemUp(lstDict)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' When called while the bulk transfer is running (for example from inside its DoEvents),
        ' the cancel flag makes that loop stop once control returns to it.
        If mblnEnterToVocRunning Then
            mblnEnterToVocAllCancelFlag = True
            DoEvents(genuDoEventsReason.CancelRunningProgress)
        End If
        ' Pending changes are saved to the active entry target before temporary vocabulary data is
        ' disposed and options are re-read.
        SaveChangesToActEnter(True)
        VFTempDispose()
        OptionsGet() ' can do a lot here
        lvwResult.Items.Clear()
        ' Clears the current result, the media symbol lists and all results, so a later reopen
        ' starts with no stale search.
        mDictResultCur = Nothing ' enables to check whether allowed
        mDictMedSymbols(1).Clear()
        mDictMedSymbols(2).Clear()
        mDictResults.Clear()
        FormHide(Me, genuForm.Dict)
        ' The form is only hidden, and the licence part held by this user is logged out.
        gLicence.LogoutPart(False, True, False, gUser.mintID)
    End Sub

    ''' <summary>
    ''' Runs one search: work out the key, update the search history, clear the old output, search
    ''' every checked list item in order, then select the first hit and place focus.
    ''' </summary>
    Friend Sub cmdSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSearch.Click
        Dim blnMore As Boolean
        Dim veintCurDataType As clsDicts.menuDataType
        Dim intDictWord As Integer
        Dim intTW As Integer
        Dim objDictIndex As clsDictIndex
        Dim objLang1, objLang2 As clsLanguage
        Dim strDictPath As String
        Dim strDictFile As String
        Dim strDictName As String
        Dim strDictDataFile As String
        Dim strIndexPathFile As String
        Dim strSearch As String
        Dim strSearchKey As String
        Dim blnSearchIsLang1, blnSearchIsLang2 As Boolean
        Dim bytSearchLangs As Short
        Dim stluLicLangCourse As clsLicence.menuLicLang
        Dim intItem As Integer
        Dim objDict As clsDict
        Dim objEDict As clsEDict
        Dim vntSearchResults As clsDictSearchResults
        Dim enuLocation As clsFile.menuLocation
        Dim objClDictSearchResult As clsDictSearchResult ' clsDictSearchResult result object

        strDictDataFile = ""
        strDictName = ""
        strDictFile = ""
        strDictPath = ""
        objLang1 = Nothing
        objLang2 = Nothing
        strIndexPathFile = ""
        Try

            ' An RTF search key is used only while the RTF search field is shown.
            mblnLastEntryWasRtf = mblnLastEntryWasRtf And mRtfSearch.mblnShowRtfSearch ' not for CURRENTDICT
            ' RTF path: the rtfSearch content is trimmed, converted to vocabulary format and
            ' reduced to its caption, which becomes the key.
            If mblnLastEntryWasRtf Then
                Style1Set()
                mRTF.FromControl(rtfSearch, mStysSearch)
                mRTF.Trim()
                strSearch = mRTF.ToVocFormat(mStysSearch, False, True, False)
                strSearchKey = mStysSearch.VocCapt(strSearch, Nothing, TriState.False, False)
            Else
                If mRtfSearch.mblnShowRtfSearch Then
                    strSearchKey = Trim(cboSearch.Text)
                Else
                    ' big problem: what language is this?
                    strSearchKey = Trim(cboSearch.Text)
                End If
            End If

            ' An empty key stops the search before any earlier results are cleared.
            If String.IsNullOrEmpty(strSearchKey) Then
                MsgBoxWithProgramTitle(Ty("Bitte geben Sie einen Suchbegriff ein!§00979§"), MsgBoxStyle.OkOnly)
                SecureSetFocusSearch(False)
                Exit Sub
            End If
            ' copy searched entry to enter to vF input field
            txtEnterLang1.Text = IIfStr(mblnLastEntryWasRtf Or Not mRtfSearch.mblnShowRtfSearch, strSearchKey, "")
            txtEnterLang2.Text = IIfStr(Not mblnLastEntryWasRtf Or Not mRtfSearch.mblnShowRtfSearch, strSearchKey, "")

            ' Treat input of searcher (in filled out)
            If Not mblnLastEntryWasRtf Then ' Last entry was rtf, but now there is a simple search
                Dim blnSavedInComboBox As Boolean
                blnSavedInComboBox = False
                If cboSearch.Items.Count > 0 Then
                    For intItem = 0 To cboSearch.Items.Count - 1
                        If ObjStr(cboSearch.Items.Item(intItem), "", "") = strSearchKey Then
                            mintChanging = mintChanging + 1
                            cboSearch.Items.RemoveAt(intItem)
                            cboSearch.Text = strSearchKey
                            mintChanging = mintChanging - 1
                            blnSavedInComboBox = True
                            Exit For
                        End If
                    Next intItem
                End If
                If Not blnSavedInComboBox Then
                    ' A new key drops the last item only when more than 100 exist, so starting
                    ' from 100 items the list grows to 101 and then stays at 101.
                    If cboSearch.Items.Count > 100 Then
                        cboSearch.Items.RemoveAt(cboSearch.Items.Count - 1)
                        cboSearch.Text = strSearchKey
                    End If
                End If
                cboSearch.Items.Insert(0, strSearchKey)
                mintChanging = mintChanging + 1
                SetCbo(cboSearch, 0)
                mintChanging = mintChanging - 1
            End If

            ' All output of the previous search is cleared before the loop, so a failing search
            ' leaves an empty view rather than mixed results.
            lvwResult.Items.Clear()
            rtfText(1).Text = ""
            rtfText(2).Text = ""
            mstrLastTextRTF(1) = ""
            mstrLastTextRTF(2) = ""
            meintLastTextDataType = clsDicts.menuDataType.None
            lstChoice.Items.Clear()
            ShowEnteredVocID(0, False)
            lblEntry.Text = ""
            lblEntry.Refresh()
            mDictResults.Clear()
            ' loop to fill in dictInputs() and dictResults()
            ' leave search loop when all search results are found

            If lstDict.CheckedIndices.Count = 0 Then
                MsgBoxWithProgramTitle(Ty("Bitte wählen Sie zunächst ein oder mehrere Wörterbücher bzw. V+dateien aus, in denen nach dem Suchbegriff gesucht werden soll!§00981§"), MsgBoxStyle.OkOnly)
                SecureSetFocusSearch(False)
                Exit Sub
            End If
            ' Loop through names of open dictionaries (fills lstDictSearchResults() )
            MousePointerHourglass()
            ' Each item's text without its first character is the dictionary name; it is looked up
            ' first in mDicts, then as an electronic dictionary short title, and otherwise treated
            ' as a vocabulary file name.
            For intDictWord = 0 To lstDict.Items.Count - 1
                If lstDict.GetItemChecked(intDictWord) Then
                    objDict = Nothing
                    stluLicLangCourse = clsLicence.menuLicLang.None
                    strDictName = Mid(ObjStr(lstDict.Items.Item(intDictWord), "", ""), 2)
                    ' Only an index above 0 counts as found in mDicts.
                    intTW = mDicts.IndexOfName(strDictName)
                    objEDict = clsEDicts.EDictOfShortTitle(strDictName)
                    ' Ermitteln der Dateien
                    If intTW > 0 Then
                        ' SGML, LFG, EDict, or XML with normal dictionary
                        objDict = mDicts.mDict(intTW)
                        ' dictionary Voc for VF and SGML, LFG, Data for XML
                        strDictPath = gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Dic)
                        strDictFile = objDict.mstrFile
                        strDictDataFile = objDict.mstrAbbrevFile
                        veintCurDataType = objDict.meintDataType
                        objDictIndex = Nothing
                        strIndexPathFile = ""
                        ' Of the types in mDicts, only XML has an index file; a VF or any other
                        ' type here is reported as an unexpected case.
                        Select Case veintCurDataType
                            Case clsDicts.menuDataType.SGML, clsDicts.menuDataType.LFG ' no index
                            Case clsDicts.menuDataType.XML
                                objDictIndex = IndexPathFile(strDictPath, "", strDictFile, strDictName, veintCurDataType)
                                strIndexPathFile = objDictIndex.mstrIndexPathFile
                            Case clsDicts.menuDataType.VF
                                UnexpectedCase("")
                            Case Else
                                UnexpectedCase("")
                        End Select
                        objLang1 = objDict.mLang1
                        objLang2 = objDict.mLang2
                        stluLicLangCourse = objDict.meintLicLang
                    ElseIf objEDict IsNot Nothing Then
                        ' Electronic dictionary in ED sub directory
                        strDictPath = objEDict.Path
                        strDictFile = objEDict.LDFile
                        strDictDataFile = ""
                        veintCurDataType = clsDicts.menuDataType.EDict
                        objDictIndex = Nothing
                        strIndexPathFile = ""
                        objLang1 = objEDict.Lang1
                        objLang2 = objEDict.Lang2
                        stluLicLangCourse = clsLicence.menuLicLang.None
                    Else
                        ' VF
                        strDictFile = strDictName
                        ' For vocabulary files the storage location follows from the name's
                        ' prefix, the current suffix is added, and the folder is the user's voc
                        ' folder plus mDictFolder's caption.
                        enuLocation = clsFile.LocationOfPrefix(strDictFile)
                        strDictFile = WithSuffixVTCur(strDictFile)
                        ' dictionary Voc for VF and SGML and LFG, Data for XML
                        strDictPath = PathAndPath(gInstallInfo.Path(enuLocation, clsFile.menuFolder.Voc, gUser), mDictFolder.Caption)
                        AddDirSep(strDictPath)
                        strDictDataFile = ""
                        veintCurDataType = clsDicts.menuDataType.VF
                        objDictIndex = IndexPathFile(strDictPath, cboFolder.Text, strDictFile, strDictName, clsDicts.menuDataType.VF)
                        ' A vocabulary file whose index cannot be obtained is unchecked and
                        ' skipped without a message, so the search carries on with the other
                        ' items.
                        If objDictIndex Is Nothing Then
                            lstDict.SetItemChecked(intDictWord, False)
                            Continue For ' mutes any error, if index has not yet been built
                        End If
                        objLang1 = objDictIndex.mLang(1)
                        objLang2 = objDictIndex.mLang(2)
                        strIndexPathFile = objDictIndex.mstrIndexPathFile
                        ' The licence language is derived from the index file name with the V5
                        ' index suffix removed.
                        stluLicLangCourse = clsLicence.LangOfTrainFile(NoSuffix(FileOf(strIndexPathFile), gstrSUFFIX_IX(genuVersion.V5), False))
                    End If
                    ' An item whose licence login fails is unchecked so it is not offered again,
                    ' and the search moves on.
                    If Not gLicence.Login(stluLicLangCourse, True, False, True, False, gUser.mintID, gUser) Then
                        lstDict.SetItemChecked(intDictWord, False)
                        Continue For
                    End If
                    ' signal, to search this dictionary (only for RTFSEARCH)
                    blnMore = True
                    bytSearchLangs = 0 ' if both languages are equal
                    If mRtfSearch.mblnShowRtfSearch And rtfSearch.Text <> cboSearch.Text Then
                        blnSearchIsLang1 = mDictFolder.HasValidISOLang AndAlso mDictFolder.ISOLang.IsEqual(objLang1.ISOLang, True)
                        blnSearchIsLang2 = mDictFolder.HasValidISOLang AndAlso mDictFolder.ISOLang.IsEqual(objLang2.ISOLang, True)
                        ' Example: folder language equals Lang1 only, so an RTF search gives
                        ' bytSearchLangs 1 and blnMore True, while a plain search gives
                        ' bytSearchLangs 2 and blnMore False; a match on both languages or on
                        ' neither keeps 0 and True.
                        If blnSearchIsLang1 And Not blnSearchIsLang2 Then
                            bytSearchLangs = IIfSho(mblnLastEntryWasRtf, 1, 2)
                            blnMore = mblnLastEntryWasRtf
                        ElseIf blnSearchIsLang2 And Not blnSearchIsLang1 Then
                            bytSearchLangs = IIfSho(mblnLastEntryWasRtf, 2, 1)
                            blnMore = Not mblnLastEntryWasRtf
                        End If
                    End If
                    ' SearchDict file
                    If veintCurDataType <> clsDicts.menuDataType.VF And Not blnMore Then Continue For
                    Select Case veintCurDataType
                        Case clsDicts.menuDataType.XML
                            vntSearchResults = SearchDictXML(strIndexPathFile, veintCurDataType, strSearchKey, gWinOpt.mblnDictCapitals, mIndex)
                        Case clsDicts.menuDataType.EDict
                            vntSearchResults = SearchEDict(objEDict, strSearchKey, gWinOpt.mblnDictCapitals)
                        Case clsDicts.menuDataType.LFG, clsDicts.menuDataType.SGML
                            vntSearchResults = SearchDict(strDictPath, strDictFile, veintCurDataType, strSearchKey, gWinOpt.mblnDictCapitals)
                        Case clsDicts.menuDataType.VF
                            vntSearchResults = SearchVF(objDictIndex.mstrIndexPathFile, strSearchKey, gWinOpt.mblnDictCapitals, mIndex, bytSearchLangs)
                        Case Else
                            UnexpectedCase("")
                            vntSearchResults = Nothing
                    End Select
                    ' A search that returns Nothing or an empty result array adds nothing for this
                    ' dictionary.
                    If vntSearchResults IsNot Nothing Then
                        If vntSearchResults.mResult Is Nothing Then
                        Else
                            For intSearchResult As Integer = 0 To vntSearchResults.mResult.Length - 1
                                objClDictSearchResult = vntSearchResults.mResult(intSearchResult)
                                ' Hits are kept if they are precise matches, or in any case when
                                ' the approximate option is on.
                                If objClDictSearchResult.mblnPreciseMatch Or gWinOpt.mblnDictApprox Then
                                    ' dictEntry() is built in clsDictResults.Arr() while search result is converted to SGML format
                                    If objDictIndex Is Nothing Then
                                        mDictResults.Add(lvwResult, objClDictSearchResult, strDictFile, strDictDataFile, strDictPath, veintCurDataType, strDictName, objEDict, objLang1, objLang2, objDict)
                                    Else
                                        mDictResults.Add(lvwResult, objClDictSearchResult, strDictFile, strDictDataFile, strDictPath, veintCurDataType, strDictName, objEDict, objDictIndex, objDict)
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            Next intDictWord

            ' Counts the search for the user without overflowing the counter.
            IncrWithoutOverflow(gUser.mintDictSearch)

            If Not (lvwResult.Items.Count = 0) Then SetTab(tabDict, 1) ' result tab

            mblnHasSearched = True
            ' A negative SelectFirst means nothing was selected; if entering into a vocabulary
            ' file is allowed and its option is on, the manual input tab is opened so the key can
            ' be entered by hand.
            If mDictResults.SelectFirst(lvwResult) < 0 Then
                If mblnCall_AllowEnterToVoc And BlnOfChk(chkShowEnterToVoc) Then
                    ' no result
                    ShowElements(TriState.UseDefault, TriState.UseDefault, TriState.True) ' options to enter to voc
                    SetTab(tabEnterToVoc, tpgEnterToVocInput) ' source tab
                End If
            End If
            MousePointerDefault()

            SecureSetFocusSearch(True)

            Dim blnFocusSet As Boolean
            blnFocusSet = False
            ' The option picks the focus target (0 result list, 1 entry text, 2 entry list or
            ' input box, 3 scroll list, 4 search box); if that target is not visible, focus goes
            ' to the list when it holds more than one hit, else to the search box.
            Select Case gWinOpt.mintDictFocusAfterSearch
                Case 0  ' focus lvwResult
                    SecureSetFocus(lvwResult)
                    blnFocusSet = True
                Case 1 'rtfText(1) or rtfText(2)
                    If rtfText(1).Visible Then
                        SecureSetFocus(rtfText(1))
                        blnFocusSet = True
                    ElseIf rtfText(2).Visible Then
                        SecureSetFocus(rtfText(2))
                        blnFocusSet = True
                    End If
                Case 2  ' focus lstChoice if visible
                    If tabEnterToVoc.Visible Then
                        If tabEnterToVoc.SelectedTab Is tpgEnterToVocEntry Then
                            SecureSetFocus(lstChoice)
                            blnFocusSet = True
                        ElseIf tabEnterToVoc.SelectedTab Is tpgEnterToVocInput Then
                            SecureSetFocus(txtEnterLang1)
                            blnFocusSet = True
                        End If
                    End If
                Case 3 ' focus lstScroll
                    If lstScroll.Visible Then
                        SecureSetFocus(lstScroll)
                        blnFocusSet = True
                    End If
                Case 4 ' focus cboSearch
                    SecureSetFocusSearch(True)
                    blnFocusSet = True
                Case Else
                    UnexpectedCase("")
            End Select
            If Not blnFocusSet Then
                If lvwResult.Items.Count > 1 Then
                    SecureSetFocus(lvwResult)
                Else
                    SecureSetFocusSearch(True)
                End If
            End If
        Catch exc As Exception
            MousePointerDefault()
            lvwResult.Items.Clear()
            MsgBoxWithProgramTitle(exc.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub cmdTestSearch_Click()
    End Sub

    Private Sub cmdTextClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTextClear.Click
        ' Clearing the source text is followed by reapplying its font settings.
        rtfText(3).Text = ""
        TextSourceFontSet()
    End Sub

    Private Sub frmDict_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape takes the same hide path as the OK button and is marked handled.
        If eventArgs.KeyChar = ChrW(27) Then
            cmdOK_Click(cmdOK, New System.EventArgs())
            eventArgs.Handled = True
        End If
    End Sub

    Friend Sub frmDict_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        gfrmFrame.ModalFormCentre(Me)
    End Sub

    Private Sub frmDict_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A user close is cancelled and turned into the OK path, so the form is hidden rather than
        ' destroyed.
        If UserIsClosing(Me, eventArgs) Then
            cmdOK_Click(cmdOK, New System.EventArgs())
            eventArgs.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' True means layout must be skipped: before initialization, when minimized, or when the client
    ''' area is under 480 by 320 scaled pixels; otherwise the default False is returned.
    ''' </summary>
    Private Function ExitLayout() As Boolean
        If Not mblnInitializeDone _
        OrElse WindowState = System.Windows.Forms.FormWindowState.Minimized Or Me.ClientRectangle.Width < Pix(480) Or Me.ClientRectangle.Height < Pix(320) Then
            Return True
        End If
    End Function

    Private Sub frmDict_Layout(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        If ExitLayout() Then Exit Sub
        If Not LayoutAffectsControl(eventArgs, Me) Then Exit Sub
        MoveSearchElements() ' with word navigator buttons

    End Sub

    Private Sub tpgDictResult_Layout(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LayoutEventArgs) Handles tpgDictResult.Layout
        ' Resizing
        If ExitLayout() Then Exit Sub
        If Not LayoutAffectsControl(eventArgs, tpgDictResult) Then Exit Sub
        ' Calculate new height for lvwResult in tpgDictResult
        mintLvwResultHeight_Px = tpgDictResult.Height - lvwResult.Top
        lvwResult.Height = mintLvwResultHeight_Px
    End Sub

    Private Sub tpgDictSource_Layout(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LayoutEventArgs) Handles tpgDictSource.Layout
        ' Resizing
        If ExitLayout() Then Exit Sub
        If Not LayoutAffectsControl(eventArgs, tpgDictSource) Then Exit Sub
    End Sub

    Private Sub lblSearch_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblSearch.MouseDown
    End Sub

    Private Sub lblScroll_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblScroll.MouseDown
    End Sub


    Private Sub ScrollThrough(ByVal vblnAllTW As Boolean)
    End Sub

    Private Sub ScrollThroughDict(ByVal vstrFile As String, ByVal vstrName As String, ByVal vstrAbbrevFile As String, ByVal vLang1 As clsLanguage, ByVal vLang2 As clsLanguage, ByVal vstbDuration As StringBuilder, ByVal vblnCreateLemmaListOnly As Boolean)
    End Sub

    Private Function ScrollThroughDictCreateLemmaList() As Integer
    End Function

    Friend Sub ScrollThroughShowStatus(ByVal vintILin As Integer, ByVal vstrCurLemma As String, Optional ByVal vintNLin As Integer = -1)
    End Sub

    Friend Sub ScrollThroughResetStatus()
    End Sub

    Private Sub ScrollThroughDictCreateLemmaListMsg()
    End Sub

    Private Sub ScrollThroughDictCreateVF(ByVal vblnTakeAll As Boolean, ByVal vstrTakeDom As String)
    End Sub

    Private Sub lvwResult_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwResult.SelectedIndexChanged
        ' does not display in a dictionary whether it contains currently additional rows

        Dim intToIndex As Integer

        If Not mblnInitializeDone Then Exit Sub

        If lvwResult.SelectedIndices.Count = 0 Then
            intToIndex = 0
            Exit Sub
        Else
            ' ListView indices start at 0 while mDictResult starts at 1, so the first row (index
            ' 0) shows mDictResult(1).
            intToIndex = lvwResult.SelectedIndices(0) + 1
        End If
        If intToIndex <= mDictResults.Count Then
            With mDictResults.mDictResult(intToIndex)
                ShowEntry(mDictResults.mDictResult(intToIndex), Nothing)
                CreateLstScroll(mDictResults.mDictResult(intToIndex))
                ' Media playback of the first symbol starts only for option values 0 and 1.
                If ((gWinOpt.mshoDictMedPlay = 0) Or (gWinOpt.mshoDictMedPlay = 1)) Then MedPlayFirst()
            End With
        End If
    End Sub

    Private Sub cboSearch_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSearch.Enter
        mblnLastFocusWasRtf = False
        ' When focus arrives while mblnNoGotFocus is set, the text is not selected.
        If mblnNoGotFocus Then Exit Sub
        ' revised as subs cannot be used here
        cboSearch.SelectionStart = 0
        ' Selecting the whole text lets the next keystroke replace the previous search key.
        cboSearch.SelectionLength = MaxInt(Len(cboSearch.Text), 0)
        CboSearchGetPos()
    End Sub

    Private Sub cboSearch_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboSearch.KeyPress
        CboSearchGetPos()
        ' Typing makes the next search a plain one: rtfSearch is set to a single space, so it
        ' differs from the combo text, and the RTF flag is cleared.
        rtfSearch.Text = " "
        mblnLastEntryWasRtf = False ' if last entry was non-rtf, disable use of rtfSearch
        ' Enter (character 13) starts the search and is marked handled.
        If eventArgs.KeyChar = ChrW(13) Then
            cmdSearch_Click(cmdSearch, New System.EventArgs())
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the dictionary file read-only with shared read, wraps it in a reader using the
    ''' SGML/LFG encoding and delegates to the overload taking the streams. Any exception leaves the
    ''' result Nothing, which cmdSearch_Click skips, and both streams are closed in Finally.
    ''' </summary>
    Friend Shared Function SearchDict(ByVal vstrDictPath As String, ByVal vstrDictFile As String, ByVal veintDDT As clsDicts.menuDataType, ByVal vstrSearch As String, ByVal vblnCaseSensitive As Boolean) As clsDictSearchResults
        Dim brin As BinaryReader
        Dim fsin As FileStream
        Dim objDictSearchResults As clsDictSearchResults
        objDictSearchResults = Nothing
        Try
            ' may generate file not found unexpectedly
            fsin = New FileStream(PathAndFile(vstrDictPath, vstrDictFile), FileMode.Open, FileAccess.Read, FileShare.Read)
            brin = New BinaryReader(fsin, clsDicts.mencSGML_OR_LFG_ENCODING)
            objDictSearchResults = SearchDict(vstrDictPath, vstrDictFile, veintDDT, vstrSearch, vblnCaseSensitive, fsin, brin)
        Catch exc As Exception
        Finally
            SecureClose(brin, fsin)
        End Try
        Return objDictSearchResults ' SearchDict
    End Function

End Class
