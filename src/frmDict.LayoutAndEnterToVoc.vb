' Lays out the dictionary form's middle and right areas and runs the workflow that stores
' dictionary results in a vocabulary file. Choosing a destination in cboDestVFile saves and
' releases the previous target through SaveChangesToActEnter, opens the new one as mActEnter with
' write access, and fills cboChapter with chapter or lesson entries plus a trailing "add" item.
' cboChapter_SelectedIndexChanged uses that last item to create new entries. mCall_Act belongs to
' the caller and is reused or kept instead of disposed. mblnInitializeDone,
' mblnChangingCboDestVFile and mblnChangingCboChapter block event handlers while the code itself
' changes the combo boxes.
Partial Friend Class frmDict

    Inherits System.Windows.Forms.Form


    'werden über CallShow hereingegeben

    'Events and DATA - Declarations:


#Region "Layout"

    ''' <summary>
    ''' Derives widths from the splitter panels: lstScroll ends 12 pixels before the right edge of
    ''' Panel2. The text boxes and the tab end 4 pixels before the right edge of Panel1. ExitLayout
    ''' can skip the whole pass.
    ''' </summary>
    Private Sub LayoutBlockMidAndRight()

        If ExitLayout() Then Exit Sub

        Dim sglWitdh__Twip As Integer
        Dim lngTextOffs_Pix As Integer
        Dim lngNetWidth_Pix As Integer
        Dim lngFrameWidth_Pix As Integer
        Dim i As Integer

        lngTextOffs_Pix = Pix(0)


        'ListScroller
        lstScroll.Width = spcContent.Panel2.Width - Pix(12) - lstScroll.Left


        ' Despite the Twip name this holds pixels. Example with Pix(n) = n: Panel1 width 600 gives
        ' 596, and if rtfText(1).Left is 8 the frame width is 588.
        sglWitdh__Twip = spcContent.Panel1.Width - Pix(4)
        lngFrameWidth_Pix = sglWitdh__Twip - rtfText(1).Left

        ' Both text panes, rtfAbbrev and tabEnterToVoc get the same width, so their right edges
        ' line up.
        rtfText(1).Width = lngFrameWidth_Pix
        rtfText(2).Width = lngFrameWidth_Pix
        rtfAbbrev.Width = lngFrameWidth_Pix


        tabEnterToVoc.Width = lngFrameWidth_Pix

    End Sub

#End Region


    ''' <summary>
    ''' Checks every entry except the word and phrase separator rows. lstChoice_ItemCheck would
    ''' force those rows back to unchecked anyway.
    ''' </summary>
    Private Sub cmdChoiceAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChoiceAll.Click

        Dim i As Integer
        Dim strItem As String

        If lstChoice.Items.Count > 0 Then

            lstChoice.SuspendLayout()

            For i = 0 To lstChoice.Items.Count - 1
                strItem = lstChoice.Items(i).ToString

                If strItem = frmDict.mstrCHOICE_WRD_SEP Then
                    'nothing to do

                ElseIf strItem = frmDict.mstrCHOICE_PHR_SEP Then
                    'nothing to do

                Else
                    lstChoice.SetItemChecked(i, True)
                End If
            Next

            lstChoice.ResumeLayout()

        End If

    End Sub

    Private Sub cmdChoiceNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChoiceNone.Click

        LstCheck(lstChoice, False)
    End Sub

    Private Sub cboDestVFile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDestVFile.SelectedIndexChanged

        Dim objCats As clsCats
        Dim objCat As clsCat
        Dim objCatCont As clsCatCont
        Dim strTestCatName As String
        Dim astrTestCategory() As String
        Dim objVFListItem As clsVFListItem


        If Not mblnInitializeDone Then Exit Sub
        If mblnChangingCboDestVFile Then Exit Sub


    SaveChanges:
        ' The previous target must be saved and disposed before mActEnter is reassigned below, or
        ' its pending changes and the open object would be lost.
        SaveChangesToActEnter(True) 'Speichern vorheriger Aktion!

        ' The flag stops cboChapter_SelectedIndexChanged from reacting while the list is cleared.
        mblnChangingCboChapter = True
        cboChapter.Items.Clear()
        mblnChangingCboChapter = False

        'Setzen von canUpdate und act
    GetActFromCbo:
        lblEnterLang1.Text = Ty("Sprache &1:§08083§")
        lblEnterLang2.Text = Ty("Sprache &2:§08084§")
        If cboDestVFile.SelectedIndex <> -1 Then

            ' The last item of cboDestVFile stands for "new file". If the dialog returns Nothing
            ' (cancelled), the selection is reset to none.
            If cboDestVFile.SelectedIndex = cboDestVFile.Items.Count - 1 Then
                'neue Datei anlegen:
                mActEnter = frmFileInfo.CallShowNewFile(clsFile.menuLocation.Personal, mDictFolder.Caption, False, False)
                If mActEnter Is Nothing Then
                    SetCbo(cboDestVFile, -1)
                Else
                    gfrmFrame.RefreshFileDir(True)
                    RefreshCboDestVFile(mActEnter)
                End If
            Else
                objVFListItem = CType(cboDestVFile.SelectedItem, clsVFListItem)
                ' If the chosen file is the one the caller passed in, mCall_Act is reused instead
                ' of opening the same file a second time.
                If (Not mCall_Act Is Nothing) AndAlso mCall_Act.IsSamePathFileAs(objVFListItem.mstrPathFile) Then
                    mActEnter = mCall_Act
                Else
                    mActEnter = New clsAct(gUser, objVFListItem, True, gWinOpt)
                    ' A file that failed to open is disposed at once, and the combo box is cleared
                    ' so no broken target stays selected.
                    If mActEnter.meintVFOpenError <> genuVFOpenError.None Then
                        mActEnter.Dispose()
                        mActEnter = Nothing
                        SetCbo(cboDestVFile, -1)
                    End If
                End If
            End If
        End If

        If mActEnter Is Nothing Then
            ShowEnterToVocControls(False)
        Else
            ' Write access is needed to store entries. If it can't be obtained, the act is
            ' dropped, but mCall_Act is never disposed here because the caller owns it. cboChapter
            ' stays empty.
            If Not mActEnter.mVF.HasWriteAccess Then
                If mActEnter.mVF.SetWriteAccess(mActEnter.meintLocation, mActEnter.PathFile, False) <> genuVFOpenError.None Then
                    If Not (mActEnter Is mCall_Act) Then mActEnter.Dispose()
                    mActEnter = Nothing
                    SetCbo(cboDestVFile, -1)
                    Exit Sub
                End If
            End If

            If mActEnter.mVF.mblnEnterAuthor Then mActEnter.mVF.CreateTableAuthor(gUser.mstrName, gUser.Shortcut, mActEnter.mOpt)

            lblEnterLang1.Text = "&1: " & mActEnter.mVF.Lang(1).Caption
            lblEnterLang2.Text = "&2: " & mActEnter.mVF.Lang(2).Caption

            'TabellenNamen aufsummieren
            objCats = New clsCats
            objCat = Nothing
            ' Category names are tried in this order: the two German literals, then their
            ' translations. The first category that exists decides the chapter table.
            Dim astrTestCatnames() As String = New String() {"Kapitel", "Lektion", Ty("Kapitel§08085§"), Ty("Lektion{{unit}}§08086§")}
            objCats.Calc(mActEnter.mVF)
            'siehe modVoc.FindChapterOrLessonTable
            For Each strTestCatName In astrTestCatnames
                objCat = objCats.Cat(strTestCatName)
                If objCat IsNot Nothing Then Exit For
            Next
            mChapterCat = objCat
            mblnChangingCboChapter = True
            cboChapter.Items.Add(Ty("(unbestimmt)§08087§"))
            ' Without a matching category the default chapter table name is only used for the
            ' label and the add item. The list then holds just "(unbestimmt)" and the add item,
            ' and the table is created later on demand.
            If objCat Is Nothing Then
                strTestCatName = mstrTABLE_NAME_CHAPTER
            Else
                strTestCatName = mChapterCat.mstrTableName
                objCatCont = New clsCatCont(mActEnter.mVF, objCat)
                objCatCont.ToCbo(cboChapter, False)
                objCatCont.Dispose()
            End If

            ' The add item must stay the last entry, because cboChapter_SelectedIndexChanged
            ' recognises it only by its index.
            CboChapterAddNewEntryItem(strTestCatName)

            LblChapterSet(strTestCatName)
            If cboDestVFile.Visible Then ShowEnterToVocControls(True)
            ' Index 0 is selected while mblnChangingCboChapter is still True, so the selection
            ' change does not trigger the entry dialog.
            SetCbo(cboChapter, 0)
            mblnChangingCboChapter = False

            ' A wiki download is skipped only when the target is the caller's act and the call
            ' came from DBEdit. In every other case it is requested.
            If mActEnter Is mCall_Act And mblnCall_FromDBEdit Then
                mblnCallWikiDownload = False
            Else
                mblnCallWikiDownload = True
            End If
            mblnCallWikiUpload = False

        End If

    End Sub


    Private Sub ShowEnterToVocControls(ByVal vblnVis As Boolean)
        lblChapter.Visible = vblnVis
        cboChapter.Visible = vblnVis
        cmdEnterToVoc.Visible = vblnVis
        lblEnterID.Visible = vblnVis
    End Sub

    Private Sub CboChapterAddNewEntryItem(ByVal vstrTableName As String)
        cboChapter.Items.Add(Tx(Ty("(~1 ergänzen ...)§08088§"), New String() {vstrTableName}))
    End Sub

    Private Sub LblChapterSet(ByVal vstrTableName As String)
        lblChapter.Text = "&" & vstrTableName & ":"
    End Sub

    ''' <summary>
    ''' Persists the current target: it recalculates the highest vocabulary ID, then saves the user,
    ''' the file options and, with write access, the file itself. It may run a wiki upload, then
    ''' releases write access and removes this file's entry from the dictionary index list. At the
    ''' end mActEnter is always Nothing. A target without mVF is simply dropped.
    ''' </summary>
    Private Sub SaveChangesToActEnter(ByVal vblnDispose As Boolean)

        If mActEnter Is Nothing Then Exit Sub

        If mActEnter.mVF Is Nothing Then
            If Not (mActEnter Is mCall_Act) Then mActEnter.Dispose()
            mActEnter = Nothing
            Exit Sub
        End If

        mActEnter.mVF.CalcVocIDMax()
        SaveUser(gUser)
        mActEnter.SaveVFOpt(False, True)


        If mActEnter.mVF.HasWriteAccess Then

            mActEnter.SaveVF(False)

            If mblnCallWikiUpload Then
                ' The upload dialog opens only for wiki files when uploading is shown and the
                ' reference download succeeds. It keeps write access only if the caller asked to
                ' keep it on its own act.
                If mActEnter.mVF.IsWikiFile And gShow.WikiUpload(mActEnter) Then
                    If clsWikiRefs.Download(True) Then
                        frmWikiUpload.CallShow(mActEnter, (mActEnter Is mCall_Act) And mblnCall_KeepActWriteAccess)
                        Me.Refresh()
                    End If
                End If
            End If
            'Nach einem Upload ist die Download-Datei nicht mehr aktuell:
            mblnCallWikiDownload = True
            mblnCallWikiUpload = False
        Else
            UnexpectedCase(Ty("Kein Schreibzugriff!§§§§"))
        End If

        ' Write access on the caller's act is kept only when the caller requested that. Every
        ' other target goes back to read access.
        If mActEnter Is mCall_Act And mblnCall_KeepActWriteAccess Then
            'keep write access
        Else
            With mActEnter.mVF
                .SetReadAccess()
            End With
        End If
        If mintNDictIndex > 0 Then
            Dim strTrainFilenameBase As String
            Dim i As Integer
            Dim objDictIndex As clsDictIndex

            ' The index file name is the training file name plus the V5 index suffix. Entries are
            ' compared by file name only, not by folder.
            strTrainFilenameBase = mActEnter.mVF.mstrTrainFile & gstrSUFFIX_IX(genuVersion.V5)

            'Den Index (wenn vorhanden) löschen:
            For i = 1 To mintNDictIndex
                objDictIndex = mDictIndex(i)
                If FileOf(objDictIndex.mstrIndexPathFile) = strTrainFilenameBase Then
                    ' The match is removed by moving the last entry into its slot and shrinking
                    ' the count, so the order is not kept. Example: with 3 entries and a match at
                    ' 1, slot 1 gets entry 3 and the count becomes 2.
                    mDictIndex(i) = mDictIndex(mintNDictIndex)
                    mintNDictIndex -= 1
                    Exit For
                End If
            Next
        End If

        ' The caller's act is never disposed. When vblnDispose is False the object is left
        ' undisposed, yet the reference below is still cleared.
        If vblnDispose And Not (mActEnter Is mCall_Act) Then mActEnter.Dispose()

        mActEnter = Nothing

    End Sub


    Private Sub cboChapter_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles cboChapter.Layout
        ' The drop-down list is at least 320 pixels wide, even when the combo box itself is
        ' narrower.
        cboChapter.DropDownWidth = MaxInt(cboChapter.Width, Pix(320))
        'Pix(320) = 320 Pixel!

    End Sub

    ''' <summary>
    ''' Only picking the last item ("add ...") does anything. It asks for a new entry, creates the
    ''' chapter table first if none exists, and stores the entry as a reference item or as a
    ''' "phrase=alias" attribute item. The new entry then replaces the add item, which is appended
    ''' again. An empty input or a failure returns the selection to index 0.
    ''' </summary>
    Private Sub cboChapter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboChapter.SelectedIndexChanged

        Dim objCatItem As clsCatItem
        Dim strEnteredPhrase, strTestCatName, strAlias As String
        Dim objChapterCats As clsCats
        Dim vbReturnValue As Integer

        If Not mblnInitializeDone Then Exit Sub
        If mblnChangingCboChapter Then Exit Sub
        If mActEnter Is Nothing Then Exit Sub
        If cboChapter.Items.Count = 0 Then Exit Sub
        'During loading of file


        If cboChapter.SelectedIndex = cboChapter.Items.Count - 1 Then

            If mChapterCat Is Nothing Then
                strTestCatName = mstrTABLE_NAME_CHAPTER
            Else
                strTestCatName = mChapterCat.mstrTableName
            End If
EnterNewChapterEntry:
            strEnteredPhrase = InputBox( _
                       Tx(Ty("Neuer Eintrag für die ~1-Tabelle der V+datei '~2':§08089§"), _
                            New String() {strTestCatName, mActEnter(False)}), _
                        Tx(Ty("Neuer ~1-Eintrag§08090§"), New String() {strTestCatName}))

            'Changed back from ...(..., -316400) to default
            'siehe http://social.msdn.microsoft.com/forums/en-US/wpf/thread/9904fef3-a1ad-4052-9d90-957b62fd96b3
            'Previous value possibly reason for problem of "unselecting" the word after the entering dialog was closed

            If strEnteredPhrase = "" Then
                SetCbo(cboChapter, 0)
                Exit Sub

            ElseIf mChapterCat Is Nothing Then
                'Neue Tabelle anlegen:
                mActEnter.mVF.NewTable(mstrTABLE_NAME_CHAPTER, genuFT.SelRef, clsVF.menuCatVis.Show, clsVF.menuCatVis.Show, True, mActEnter.mOpt)

                objChapterCats = New clsCats
                objChapterCats.Calc(mActEnter.mVF)
                ' The category list is recalculated so mChapterCat refers to the freshly created
                ' table. If the table still can't be found, nothing is entered.
                mChapterCat = objChapterCats.Cat(mstrTABLE_NAME_CHAPTER)
                If mChapterCat Is Nothing Then
                    UnexpectedCase("")
                    Exit Sub
                End If
                LblChapterSet(mstrTABLE_NAME_CHAPTER)

            End If

            objCatItem = Nothing
            With mActEnter.mVF
                Select Case mChapterCat.meintTableType
                    Case genuFT.SelRef
                        objCatItem = .NewTableEntry(mChapterCat.mstrTableName, genuFT.SelRef, strEnteredPhrase)
                    Case genuFT.SelAttr
                        strAlias = InputBox( _
                                           Tx(Ty("Abkürzung (Alias) für den Eintrag '~1':§08091§"), New String() {strEnteredPhrase}), _
                                            Tx(Ty("Neuer ~1-Eintrag: Alias§08092§"), New String() {strTestCatName}), strEnteredPhrase)
                        ' An empty alias falls back to the phrase itself. Example: "Lektion 3"
                        ' with no alias is stored as "Lektion 3=Lektion 3".
                        If strAlias = "" Then strAlias = strEnteredPhrase
                        objCatItem = .NewTableEntry(mChapterCat.mstrTableName, genuFT.SelAttr, strEnteredPhrase & "=" & strAlias)
                    Case Else 'genuFT.SelNum, genuFT.SelText
                        UnexpectedCase("")
                        objCatItem = Nothing
                End Select
            End With

            If objCatItem Is Nothing Then
                SetCbo(cboChapter, 0)
                Exit Sub
            End If

            mblnChangingCboChapter = True
            ' The add item is replaced in place, so the new entry stays selected. The add item is
            ' then appended again as the last entry.
            cboChapter.Items(cboChapter.SelectedIndex) = objCatItem
            CboChapterAddNewEntryItem(strTestCatName)
            mblnChangingCboChapter = False

        End If


    End Sub

    Private Sub txtMISC_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChoiceAdd.Enter, txtEnterLang2.Enter, txtEnterLang1.Enter
        TxtEnter(sender, e)

    End Sub

    Private Sub tpgEnterToVocEntry_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles tpgEnterToVocEntry.Layout

        Dim intMarginBottom_Pix As Integer
        Dim intMarginLeft_Pix As Integer
        Dim e_intHeight_Pix As Integer
        Dim intWidth_Pix As Integer
        Dim intHeight_Pix As Integer

        intMarginBottom_Pix = Pix(8)
        intMarginLeft_Pix = Pix(8)

        e_intHeight_Pix = Pix(4)


        ' lstChoice fills the page width minus an 8-pixel right margin and reaches down to 4
        ' pixels above txtChoiceAdd.
        intWidth_Pix = tpgEnterToVocEntry.Width - intMarginLeft_Pix - lstChoice.Left

        intHeight_Pix = txtChoiceAdd.Top - e_intHeight_Pix - lstChoice.Top

        ' Bounds are set only when the height or width really changed, so repeated layout events
        ' don't resize the list again.
        If intHeight_Pix <> mintLstChoiceHeight_Px Or lstChoice.Width <> intWidth_Pix Then
            mintLstChoiceHeight_Px = intHeight_Pix
            SetBoundsSize(lstChoice, intWidth_Pix, intHeight_Pix)
        End If
        ' The height is read back after sizing because the control may end up with a height other
        ' than the one requested.
        mintLstChoiceRealHeight_Px = lstChoice.Height
    End Sub

    Private Sub tpgEnterToVocInput_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles tpgEnterToVocInput.Layout

        'LayoutTabEnterToVoc

        Dim intMarginRight_Pix As Integer
        Dim intMarginBottom_Pix As Integer
        Dim intMarginLeft_Pix As Integer
        Dim intWidth_Pix As Integer

        Dim intHeigth_Pix As Integer
        Dim e_intWidth_Pix As Integer
        Dim e_intHeight_Pix As Integer
        Dim intx1Width_Pix As Integer
        Dim intCbo1Width_Pix As Integer
        Dim intCbo2Width_Pix As Integer
        Dim intCboYTop_Pix As Integer


        intMarginLeft_Pix = Pix(8)
        intMarginRight_Pix = Pix(8)
        intMarginBottom_Pix = Pix(8)

        e_intWidth_Pix = Pix(4)
        e_intHeight_Pix = Pix(4)

        ' The two input boxes share the inner width equally, with a 4-pixel gap. Example: page
        ' width 400 minus 8+8 margins gives 384, minus 4 gives 380, so each box is 190 wide.
        intWidth_Pix = tpgEnterToVocInput.Width - intMarginLeft_Pix - intMarginRight_Pix

        intx1Width_Pix = intWidth_Pix - e_intWidth_Pix
        intCbo1Width_Pix = intx1Width_Pix \ 2


        intHeigth_Pix = tpgEnterToVocInput.Height - intMarginBottom_Pix - txtEnterLang1.Top

        SetBoundsSize(txtEnterLang1, intCbo1Width_Pix, intHeigth_Pix)


        ' txtEnterLang2 starts 4 pixels right of txtEnterLang1, and its label is moved to the same
        ' left edge.
        txtEnterLang2.SetBounds(txtEnterLang1.Right + e_intWidth_Pix, txtEnterLang2.Top, intCbo1Width_Pix, intHeigth_Pix)

        lblEnterLang2.Left = txtEnterLang2.Left

    End Sub

    Private Sub SecureSetFocusSearch(Optional ByVal vblnSelectAll As Boolean = False)
        ' The rich-text search box gets focus only when it is shown and the last entry was made in
        ' it. Otherwise the plain combo box gets focus. vblnSelectAll selects the whole text of
        ' whichever box receives focus.
        If mRtfSearch.mblnShowRtfSearch And mblnLastEntryWasRtf Then
            SecureSetFocus(rtfSearch)
            If vblnSelectAll Then
                rtfSearch.SelectionStart = 0
                rtfSearch.SelectionLength = MaxInt(Len(rtfSearch.Text), 0)
            End If
        Else
            SecureSetFocus(cboSearch)
            If vblnSelectAll Then
                cboSearch.SelectionStart = 0
                cboSearch.SelectionLength = MaxInt(Len(cboSearch.Text), 0)
            End If
        End If

    End Sub

    Private Sub chkTextSource_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTextSource.CheckStateChanged

        ' The text source is set up only when the feature is shown and the box is checked. Element
        ' visibility is refreshed in every case.
        If gShow.Dict_TextSource And BlnOfChk(chkTextSource) Then
            TextSourceInit()
        End If
        ShowElements(TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
    End Sub

    Private Sub lstDict_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstDict.KeyPress
        ' A space typed in lstDict is swallowed, so the list box does nothing with that key.
        If e.KeyChar = " "c Then
            e.Handled = True
        End If
    End Sub

    Private Sub lstChoice_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstChoice.ItemCheck

        Dim strItem As String

        If e.Index < 0 Then Exit Sub

        strItem = lstChoice.Items(e.Index).ToString

        ' Separator rows can never become checked, whether by mouse, keyboard or code, because
        ' every new state is forced to Unchecked.
        If strItem = frmDict.mstrCHOICE_WRD_SEP Then
            e.NewValue = CheckState.Unchecked
        ElseIf strItem = frmDict.mstrCHOICE_PHR_SEP Then
            e.NewValue = CheckState.Unchecked
        End If
    End Sub

    Private Sub lblURLDownloadDict_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblURLDownloadDict.MouseEnter
        lblURLDownloadDict.ForeColor = gColors(clsColors.menuType.URLMouseOver)
    End Sub

    Private Sub lblURLDownloadDict_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblURLDownloadDict.MouseLeave
        lblURLDownloadDict.ForeColor = gColors(clsColors.menuType.URL)
    End Sub

    Private Sub lblURLDownloadDict_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblURLDownloadDict.Click
        ' Opens the first download-dictionaries link only when a URL configuration exists and
        ' contains such a link. Otherwise the click does nothing.
        If gfrmFrame.mURLConfig IsNot Nothing AndAlso gfrmFrame.mURLConfig.HasLinkOfType(clsURLConfigLink.menuTextType.Download_Dicts) Then
            gfrmFrame.mURLConfig.FirstLinkOfType(clsURLConfigLink.menuTextType.Download_Dicts).ShowInBrowser(True)
        End If
    End Sub

    Private Sub lblEntry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblEntry.Click
    End Sub

End Class
