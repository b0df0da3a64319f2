' Validates and applies the file-information form, either to the already open file or to a newly
' created one, and then saves it. The OK handler checks the folder, name and languages, renames
' the language columns or builds a new activity and file, creates the chosen categories, copies
' every setting from the controls into mVF and saves while write access is held. Cancel drops a
' new-file activity, and both buttons set meintResult before hiding the form so the caller knows
' which step follows. The remaining handlers forward check-box changes to SetAutoReadOnly,
' text-box Enter events to TxtEnter, and media-source events to the language 1 or language 2 entry
' of mMediaSourceControls.
Imports System.Text

Partial Friend Class frmFileInfo
    Inherits Form

#Region "Form Methods"

	''' <summary>
	''' A validation failure uses Exit Sub without hiding the form, so the user stays on it to
	''' correct the entry and nothing has been created yet. A failure after work has begun jumps to
	''' CloseForm instead, which still refreshes the file list, sets meintResult and hides the form.
	''' </summary>
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim locTarget As clsFile.menuLocation = Nothing
        Dim objOldVF As clsVF
        Dim blnVocCaptFormChanged As Boolean
        Dim NewLang() As clsLanguage
        Dim shoMediaColl, shoLang As Integer
        Dim shoIndex As Short
        Dim shoCategory As Short
        Dim shoTT As Short
        Dim shoCatVis As clsVF.menuCatVis
        Dim objLastActiveCategory As clsCat
        Dim objTaskFrame As clsTaskFrame
        Dim strLangTmp() As String
        Dim objISOLang() As clsISOLang
        Dim mstrCatName As String
        Dim mstrNewLang As String
        Dim mstrNewVoc As String
        Dim mstrFolder As String
        Dim mobjEnteredFolder, mobjEnteredTargetGroup As clsLanguage
        Dim HAPILang As clsHAPI.menuLang
        Dim strMsgText As String
        Dim strOldSetChapDir As String
        Dim shoOldMainCS As Int16
        Dim sbTrain As StringBuilder
        Dim blnTrainType() As Boolean
        Dim strArrValue As String

        mobjEnteredFolder = Nothing
        mobjEnteredTargetGroup = Nothing

        ValidateControls(Me)
        mblnStopSuggestion = True
        mstrNewVoc = ""
        mstrFolder = ""

        Select Case meintMode
            ' An existing file needs write access before anything is changed; without it the
            ' handler goes straight to CloseForm and applies none of the form's values.
            Case menuMode.ExistingFile : If mVF.SetWriteAccess(mAct.meintLocation, mAct.PathFile, False) <> genuVFOpenError.None Then GoTo CloseForm
            Case menuMode.NewFile, menuMode.NewFileCopy
                If txtFolder.Text = "" Then
                    MsgBoxWithProgramTitle(Ty("Bitte geben Sie ein, in welchem Verzeichnis die V+datei gespeichert werden soll! (Beispiel: 'Englisch', 'Französisch')§01423§"), MsgBoxStyle.OkOnly)
                    SetTab(tabInfo, tpgLang)
                    SecureSetFocus(cboStandardFolder)
                    Exit Sub
                End If
                If txtName.Text = "" Then
                    MsgBoxWithProgramTitle(Ty("Bitte geben Sie Ihrer V+datei einen Namen!§01424§"), MsgBoxStyle.OkOnly)
                    SecureSetFocus(txtName)
                    Exit Sub
                Else
                    mstrNewVoc = txtName.Text
                    ' The suffix is added here so that the existence check below and the path
                    ' built for the new activity both use the full file name.
                    mstrNewVoc = WithSuffixVTCur(mstrNewVoc)
                End If
                mobjEnteredFolder = New clsLanguage(cboStandardFolder.Text, gLangInfos)
                mobjEnteredTargetGroup = New clsLanguage(cboTargetGroup.Text, gLangInfos)
                locTarget = OptLocationValue()
                ' In demo-restricted mode the path always points to the demo folder, but the
                ' folder the user entered is still kept in mobjEnteredFolder and later stored as
                ' the file's Folder.
                If gAccess.RestrictToDemoFolder Then
                    mstrFolder = PathAndPath(gInstallInfo.Path(locTarget, clsFile.menuFolder.Voc, gUser), gstrDemoFolder)
                Else
                    mstrFolder = PathAndPath(gInstallInfo.Path(locTarget, clsFile.menuFolder.Voc, gUser), mobjEnteredFolder.Caption)
                End If
                ' The trailing separator lets mstrFolder & mstrNewVoc form a complete path in the
                ' message below.
                AddDirSep(mstrFolder)
                If FileExists(mstrFolder, mstrNewVoc) Then
                    MsgBoxWithProgramTitle(Tx(Ty("Die Datei ~1 existiert bereits. Bitte geben Sie der neuen V+datei einen anderen Namen!§01425§"), mstrFolder & mstrNewVoc), MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
                If Not gAccess.AllowsNewFile(mstrFolder, True) Then Exit Sub
            Case Else : UnexpectedCase("")
        End Select

        ' Indices run 0 to 2; slot 0 is unused so that slots 1 and 2 line up with cboLang(1) and
        ' cboLang(2).
        ReDim objISOLang(2)
        For shoLang = 1 To 2
            objISOLang(shoLang) = gLangInfos.ISOLang(cboLang(shoLang).Text)
        Next
        ' Both names must resolve to an ISO entry. The message tells apart empty fields, both
        ' names unknown and only one name unknown, and focus goes to the first combo box at fault.
        If objISOLang(1) Is Nothing Or objISOLang(2) Is Nothing Then
            If tabInfo.TabPages.Contains(tpgLang) Then
                tabInfo.SelectedTab = tpgLang
                ' The handler is called directly so its work also runs when the language tab was
                ' already selected and setting SelectedTab raises no change event.
                tabInfo_SelectedIndexChanged(tabInfo, New EventArgs)
            End If
            If String.IsNullOrEmpty(cboLang(1).Text) Or String.IsNullOrEmpty(cboLang(2).Text) Then
                strMsgText = Ty("Bitte geben Sie die Sprachen dieser V+datei ein!§01426§")
                SecureSetFocus(cboLang(1))
            Else
                If objISOLang(1) Is Nothing And objISOLang(2) Is Nothing Then
                    strMsgText = Tx(Ty("Die Sprachen '~1' und '~2' sind unbekannt. Bitte geben Sie einen gültigen Sprachnamen ein!§08284§"), cboLang(1).Text, cboLang(2).Text)
                    SecureSetFocus(cboLang(1))
                ElseIf objISOLang(1) Is Nothing Then
                    strMsgText = Tx(Ty("Die Sprache '~1' ist unbekannt. Bitte geben Sie einen gültigen Sprachnamen ein!§08285§"), cboLang(1).Text)
                    SecureSetFocus(cboLang(1))
                Else
                    strMsgText = Tx(Ty("Die Sprache '~1' ist unbekannt. Bitte geben Sie einen gültigen Sprachnamen ein!§08286§"), cboLang(2).Text)
                    SecureSetFocus(cboLang(2))
                End If
            End If
            strMsgText &= ControlChars.NewLine & ControlChars.NewLine & Ty("Im Feld 'Angezeigter (Sprach)name' können Sie anschließend bei Bedarf Bezeichnungen eingeben, die von den verwendeten Sprachen abweichen, z.B. 'Fachbegriff' - 'Deutsch' oder 'Frage' - 'Antwort'.§08287§")
            MsgBoxWithProgramTitle(strMsgText, MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        For shoLang = 1 To 2
            If objISOLang(shoLang) Is Nothing Then objISOLang(shoLang) = clsISOLang.Undetermined()
        Next

        ' Slot 0 is an empty placeholder that keeps the captions 1-based like the other language
        ' arrays.
        strLangTmp = New String() {"", txtLangCaption(1).Text, txtLangCaption(2).Text}
        ' Two columns cannot share a name, so equal captions get suffixes; "English" and "English"
        ' become "English_1" and "English_2".
        If strLangTmp(1) = strLangTmp(2) Then
            strMsgText = Tx(Ty("Da in der V+datei keine zwei Spalten denselben Namen haben dürfen, werden die Spaltennamen ~1 und ~2 verwendet.§01427§"), strLangTmp(1) & "_1", strLangTmp(2) & "_2")
            MsgBoxWithProgramTitle(strMsgText, MsgBoxStyle.OkOnly)
            MousePointerHourglass()
            strLangTmp(1) &= "_1"
            strLangTmp(2) &= "_2"
        End If

        MousePointerHourglass()
        Select Case meintMode
            Case menuMode.ExistingFile
                ' Columns are renamed only when at least one caption differs from the form.
                If mVF.Lang(1).Caption <> strLangTmp(1) Or mVF.Lang(2).Caption <> strLangTmp(2) Then
                    Try
                        ' A plain swap would briefly give both columns the same name. Column 1 is
                        ' therefore parked under a temporary name first: with captions A and B
                        ' changed to B and A, column 1 becomes Swap_Voc_Lang, column 2 becomes A,
                        ' then column 1 becomes B.
                        If strLangTmp(1) = mVF.Lang(2).Caption And strLangTmp(2) = mVF.Lang(1).Caption Then
                            mVF.ChangeLanguage(1, "Swap_Voc_Lang")
                            mVF.ChangeLanguage(2, strLangTmp(2))
                            mVF.ChangeLanguage(1, strLangTmp(1))
                        Else
                            If mVF.Lang(1).Caption <> strLangTmp(1) Then
                                mVF.ChangeLanguage(1, strLangTmp(1))
                            End If
                            If mVF.Lang(2).Caption <> strLangTmp(2) Then
                                mVF.ChangeLanguage(2, strLangTmp(2))
                            End If
                        End If
                    Catch exc As Exception
                        ' A rename that throws shows its message and skips all remaining settings
                        ' and the save.
                        MsgBoxWithProgramTitle(exc.Message, MsgBoxStyle.OkOnly)
                        GoTo CloseForm
                    End Try
                End If

                mVF.StysCommon.CopyFrom(mStys)

            Case menuMode.NewFile, menuMode.NewFileCopy
                CreateDirTree(mstrFolder, False)
                gfrmFrame.RefreshFileDir(True)
                ReDim NewLang(2)
                ' The previously loaded file is kept because mVF is replaced a few lines below,
                ' and the content of the selected categories is copied from this old file.
                objOldVF = mVF
                For shoLang = 1 To 2
                    NewLang(shoLang) = New clsLanguage(strLangTmp(shoLang), objISOLang(shoLang))
                Next
                mstrNewLang = PathAndFile(mstrFolder, WithSuffixVTCur(mstrNewVoc))
                ' The new activity points at the newly built path, and mVF from here on is the new
                ' file it holds.
                mAct = New clsAct(gUser, locTarget, mstrNewLang, mobjEnteredFolder, mobjEnteredTargetGroup, WithSuffixVTCur(mstrNewVoc), NewLang(1), NewLang(2), False, "", False)
                mVF = mAct.mVF

                ' Only a fresh new file reloads the default styles; a copy keeps whatever mStys
                ' currently holds.
                If meintMode = menuMode.NewFile Then
                    mStys.Load(gInstallInfo, True, gUser)
                    LoadStyFile()
                End If
                mVF.StysCommon.CopyFrom(mStys)

                gUser.LoadLastAdd(mAct.meintLocation, mAct.mstrFolder, mAct.Name(False))

                mVF.Folder = mobjEnteredFolder

                ' The new file's options start with the tutorial off and editing of empty entries
                ' on.
                mAct.LoadOrCreateVFOpt(gWinOpt)
                mAct.mOpt.mblnTutActive = False
                mAct.mOpt.mblnEditEmpty = True

                ' The chapter setting from the loaded options is kept. The new file's own value
                ' replaces it, and the old one comes back only if the setting is still empty after
                ' the categories are created.
                strOldSetChapDir = mAct.mOpt.mstrSetChapDir
                mAct.mOpt.mstrSetChapDir = mVF.mstrSetChapDir

                If meintMode = menuMode.NewFileCopy Then

                    ' The first loop creates a table for each category checked in the name list.
                    ' The second copies content only for categories checked in the content list,
                    ' and that content needs a table created by the first loop; otherwise
                    ' UnexpectedCase is raised.
                    For shoCategory = 0 To lstCatTransferName.Items.Count - 1
                        If lstCatTransferName.GetItemChecked(shoCategory) Then
                            objLastActiveCategory = CType(lstCatTransferName.Items.Item(shoCategory), clsCat)
                            mVF.NewTable(objLastActiveCategory.mstrTableName, objLastActiveCategory.meintTableType, clsVF.menuCatVis.Show, clsVF.menuCatVis.Show, True, mAct.mOpt)
                        End If
                    Next

                    For shoCategory = 0 To lstCatTransferContent.Items.Count - 1
                        If lstCatTransferContent.GetItemChecked(shoCategory) Then
                            objLastActiveCategory = CType(lstCatTransferContent.Items.Item(shoCategory), clsCat)
                            If Not mVF.TableExists(objLastActiveCategory.mstrTableName) Then
                                UnexpectedCase("")
                            Else
                                ' The content object reads the category from the old file and
                                ' writes it into the new one.
                                With New clsCatCont(objOldVF, objLastActiveCategory)
                                    .ToVF(mVF)
                                End With
                            End If
                        End If
                    Next
                End If
                ' Indices 0 to 6 match chkCategory(0) to chkCategory(6). An unchecked sample
                ' category is skipped, and so is one whose table already exists, for example after
                ' the transfer above, so that no table is created twice.
                For shoCategory = 0 To 6

                    If Not BlnOfChk(chkCategory(shoCategory)) Then GoTo NextCategory

                    Select Case shoCategory
                        Case 0 : mstrCatName = Ty("Kapitel§01428§")
                        Case 1 : mstrCatName = Ty("Lektion{{unit}}§01433§")
                        Case 2 : mstrCatName = Ty("Wortart§01438§")
                        Case 3 : mstrCatName = Ty("Wortschatz§01441§")
                        Case 4 : mstrCatName = Ty("Stichwort§01444§")
                        Case 5 : mstrCatName = Ty("Seitenzahl§01447§")
                        Case 6 : mstrCatName = Ty("Häufigkeit§01450§")
                        Case Else : mstrCatName = "" : UnexpectedCase("")
                    End Select
                    If mVF.TableExists(mstrCatName) Then GoTo NextCategory

                    Select Case shoCategory
                        Case 0 ' Kapitel
                            mVF.NewTable(mstrCatName, genuFT.SelRef, clsVF.menuCatVis.Show, clsVF.menuCatVis.Show, True, mAct.mOpt)
                            ' Sample entries are passed as one string separated by "|". Some of
                            ' the entries below take the form caption=value, as in "Seite
                            ' 1-99=1-99".
                            mVF.NewTableEntries(mstrCatName, Tx("~1|~2|~3", Ty("Beispielkapitel 1\Abschnitt a§01430§"), Ty("Beispielkapitel 1\Abschnitt b§01431§"), Ty("Beispielkapitel 2§01432§")))
                        Case 1 ' Lektion
                            ' When the chapter category is created as well, the lesson table gets
                            ' MayShow instead of Show as its first visibility value.
                            If BlnOfChk(chkCategory(0)) Then shoCatVis = clsVF.menuCatVis.MayShow Else shoCatVis = clsVF.menuCatVis.Show
                            mVF.NewTable(mstrCatName, genuFT.SelRef, shoCatVis, clsVF.menuCatVis.Show, True, mAct.mOpt)
                            mVF.NewTableEntries(mstrCatName, Tx("~1|~2|~3", Ty("Lektion{{unit}} 1\Abschnitt 1.1§01435§"), Ty("Lektion{{unit}} 1\Abschnitt 1.2§01436§"), Ty("Lektion{{unit}} 2§01437§")))
                        Case 2 ' Wortart
                            mVF.NewTable(mstrCatName, genuFT.SelAttr, clsVF.menuCatVis.MayShow, clsVF.menuCatVis.Show, True, mAct.mOpt)
                            mVF.NewTableEntries(mstrCatName, Ty("Substantive=s|Verben=v|Adjektive und Adverbien=ad|Sonstiges=al§01440§"))
                        Case 3 ' Wortschatz
                            mVF.NewTable(mstrCatName, genuFT.SelRef, clsVF.menuCatVis.MayShow, clsVF.menuCatVis.Show, True, mAct.mOpt)
                            mVF.NewTableEntries(mstrCatName, Ty("Basiswortschatz|Aufbauwortschatz|Spezialwortschatz§01443§"))
                        Case 4 ' Stichwort
                            mVF.NewTable(mstrCatName, genuFT.SelAttr, clsVF.menuCatVis.MayShow, clsVF.menuCatVis.Show, True, mAct.mOpt)
                            mVF.NewTableEntries(mstrCatName, Ty("Beruf=b|Hobby=h§01446§"))
                        Case 5 ' Seitenzahl
                            mVF.NewTable(mstrCatName, genuFT.SelNum, clsVF.menuCatVis.MayShow, clsVF.menuCatVis.Show, True, mAct.mOpt)
                            mVF.NewTableEntries(mstrCatName, Ty("Seite 1-99=1-99|Seite 100-199=100-199§01449§"))
                        Case 6 ' Häufigkeit
                            mVF.NewTable(mstrCatName, genuFT.SelNum, clsVF.menuCatVis.MayShow, clsVF.menuCatVis.Show, True, mAct.mOpt)
                            mVF.NewTableEntries(mstrCatName, Ty("Über 1000-mal bei Shakespeare=1000-1000000|500- bis 999-mal bei Shakespeare=500-999§01452§"))
                        Case Else
                            UnexpectedCase("")
                    End Select
NextCategory:
                Next

                ' This restores the setting kept before the categories were created.
                If mAct.mOpt.mstrSetChapDir = "" Then mAct.mOpt.mstrSetChapDir = strOldSetChapDir

                ' If either language counts as ancient, extinct or historical, the unit options of
                ' the new file are reset.
                If gLangInfos.IsAncientOrExtinctOrHistorical(cboLang(1).Text) Or gLangInfos.IsAncientOrExtinctOrHistorical(cboLang(2).Text) Then mVF.ResetUnitOpt(True, clsUnitOptSpecific.menuSpecialVF.None)

                ' The status display is rebuilt for the new file's folder and name.
                With gStatus
                    .Clear()
                    .mstrLang = mAct.mstrFolder
                    .mstrFile = mAct.Name(True)
                    .Show(mAct, gUser)
                End With

            Case Else : UnexpectedCase("")
        End Select

        ' From here on both modes share the same steps, copying the controls into mVF.
        mVF.meintAuthorType = gAccess.CboAuthorType(cboAuthorType)

        blnVocCaptFormChanged = False
        For shoLang = 1 To 2

            ' Each language is rebuilt from its current caption, which may have been renamed
            ' above, and the ISO entry checked earlier.
            mVF.Lang(shoLang) = New clsLanguage(mVF.Lang(shoLang).Caption, objISOLang(shoLang))

            ' The selected index is passed through ValidStyMainInd rather than stored directly.
            mVF.mintDefStyWrd(shoLang) = mVF.StysCommon.ValidStyMainInd(cboDefStyWrd(shoLang).SelectedIndex)
            mVF.mintDefStyPhr(shoLang) = mVF.StysCommon.ValidStyMainInd(cboDefStyPhr(shoLang).SelectedIndex)
            mVF.mintDefStyAddInf(shoLang) = mVF.StysCommon.ValidStyMainInd(cboDefStyAddInf(shoLang).SelectedIndex)

            mVF.mstrSpecialChar(shoLang) = Trim(txtSpecialChar(shoLang).Text)
            ' Index 1 means on; any other index, including -1 for no selection, means off.
            mVF.mblnImeSupport(shoLang) = (cboIMESupport(shoLang).SelectedIndex = 1)
            mVF.mblnAlignMirror(shoLang) = (cboAlignMirror(shoLang).SelectedIndex = 1)
            Try
                ' If storing the selected index throws, the symbol falls back to Normal.
                mVF.meintAddInfSymbol(shoLang) = cboAddInfSymbol(shoLang).SelectedIndex
            Catch exc As Exception
                mVF.meintAddInfSymbol(shoLang) = clsVP.menuAddInfSymbol.Normal
            End Try
            With mVF.mVocCapt(shoLang)
                ' A True result marks that the caption form changed, which triggers VocCaptRefresh
                ' before an existing file is saved.
                If .GetFromCbos(cboVocCaptForm(shoLang), cboVocCaptComment(shoLang), cboVocCaptAddInf(shoLang), cboVocCaptPhr(shoLang)) Then blnVocCaptFormChanged = True
            End With

            ' Media-collection slots 0 to 4 are cast to genuMT, one entry per media type and
            ' language.
            For shoMediaColl = 0 To 4
                mVF.UseMediaColls(CType(shoMediaColl, genuMT), shoLang) = clsISOLangCbo.GetCurrentItem(cboUseMediaColls(shoMediaColl, shoLang))
            Next shoMediaColl

            HAPILang = clsHAPI.menuLang.None
            HAPILang = clsHAPI.LangOfCbo(cboHAPILang(shoLang))
            mVF.meintHAPILang(shoLang) = HAPILang
        Next shoLang

        '-----Sonstiges

        shoOldMainCS = mVF.mshoMainCS(0)
        ' Character-set slots 0 to 2 are read from cboMainCS. The combo index is shifted by one
        ' before lookup, so combo index 0 asks gCharSets for code 1. The previous slot-0 value was
        ' saved just above so that a change can be detected before saving.
        For shoLang = 0 To 2
            mVF.mshoMainCS(shoLang) = gCharSets.GetCode(cboMainCS(shoLang).SelectedIndex + 1)
        Next

        ' Slot 0 of the default word style always mirrors language 1.
        mVF.mintDefStyWrd(0) = mVF.mintDefStyWrd(1)

        ' Any other index, including -1, falls back to sorting by vocabulary ID.
        Select Case cboFilterSort.SelectedIndex
            Case 0 : mVF.meintFilterSort = clsVF.menuFilterSort.ByVocID
            Case 1 : mVF.meintFilterSort = clsVF.menuFilterSort.ByUserOrder
            Case 2 : mVF.meintFilterSort = clsVF.menuFilterSort.ByPseudoRandom
            Case Else : mVF.meintFilterSort = clsVF.menuFilterSort.ByVocID
        End Select

        mVF.mstrAuthor = txtAuthor.Text
        mVF.mstrCopyright = txtCopyright.Text
        mVF.mblnEnterAuthor = BlnOfChk(chkEnterAuthor)
        mVF.mstrContents = txtContent.Text
        mVF.mstrComment = txtComm.Text
        ' An empty rich-text box is stored as an empty string rather than the markup of an empty
        ' document.
        If rtfAbbrev.Text = "" Then
            mVF.mstrAbbrev = ""
        Else
            mVF.mstrAbbrev = rtfAbbrev.Rtf
        End If
        mVF.mblnShowEditMessage = BlnOfChk(chkShowEditMessage)
        mVF.mstrEditMessage = txtEditMessage.Text

        For shoLang = 1 To 2
            ' The form's working copies of the media sources are copied in first, then the dynamic
            ' sources are added on top.
            mVF.mMediaSources(shoLang).CopyFrom(mMediaSources(shoLang), False)
            mVF.mMediaSources(shoLang).AddDynamicSources(mVF, shoLang, gInstallInfo)
        Next

        ' Do Not test mVF.mTargetGroup.ISOLang.IsValid(), since entries in Folder/TargetGroup Cbo may be languages with unknown ISO code (switch line breaks are added in .dct/.vtx files without valid rfc1766 entry)
        If Not String.IsNullOrEmpty(cboStandardFolder.Text) Then
            If mVF.Folder Is Nothing OrElse cboStandardFolder.Text <> mVF.Folder.Caption Or Not mVF.Folder.HasValidISOLang Then mVF.Folder = New clsLanguage(cboStandardFolder.Text, gLangInfos)
        End If
        If Not String.IsNullOrEmpty(cboTargetGroup.Text) Then
            If mVF.TargetGroup Is Nothing OrElse cboTargetGroup.Text <> mVF.TargetGroup.Caption Or Not mVF.TargetGroup.HasValidISOLang Then mVF.TargetGroup = New clsLanguage(cboTargetGroup.Text, gLangInfos)
        End If

        ' Slots run 0 to 20 and are indexed by each task frame's train-type value; types not in
        ' the list stay False.
        ReDim blnTrainType(20)
        For shoIndex = 0 To lstTrainType.Items.Count - 1
            objTaskFrame = CType(lstTrainType.Items.Item(shoIndex), clsTaskFrame)
            blnTrainType(CType(objTaskFrame.meintTrainType, Integer)) = lstTrainType.GetItemChecked(shoIndex)
        Next

        sbTrain = New StringBuilder(20)
        ' Only slots 1 to 20 are written, one character per type; with only types 1 and 3 checked
        ' the result is "10100000000000000000".
        For shoTT = 1 To 20
            sbTrain.Append(IIfStr(blnTrainType(shoTT), "1", "0"))
        Next
        mVF.mstrTrainTypes = sbTrain.ToString()

        sbTrain = New StringBuilder(8)
        For shoTT = 0 To 7
            ' One value is written for each of the eight combo boxes in order, with the selection
            ' clamped to 0..3, so no selection (-1) is stored as 0.
            strArrValue = DataStr(MinMaxInt(cboTrainCont(shoTT).SelectedIndex, 0, 3))
            sbTrain.Append(strArrValue)
        Next
        mVF.mstrTrainCont = sbTrain.ToString()

        mVF.mblnTableOrientationVertical = BlnOfChk(chkTableOrientationVertical)

        ' The auto-text settings for both languages are first filled from the controls.
        GetAutoText(mVF.mAutoTexts(1), mVF.mAutoTexts(2))

        For shoLang = 1 To 2
            With mVF.mAutoTexts(shoLang)
                ' The order matters: the puzzle settings take the rig values before picture copies
                ' puzzle, so picture ends up equal to rig, and phonetic equals audio.
                .mAutoWrdPuz.CopyFrom(.mAutoWrdRig, False)
                .mAutoWrdPho.CopyFrom(.mAutoWrdAud, False)
                .mAutoWrdPic.CopyFrom(.mAutoWrdPuz, False)
                .mAutoPhrPuz.CopyFrom(.mAutoPhrRig, False)
                .mAutoPhrPho.CopyFrom(.mAutoPhrAud, False)
                .mAutoPhrPic.CopyFrom(.mAutoPhrPuz, False)
            End With
        Next


        ' Sort settings and the chapter setting come from the form only for an existing file; a
        ' new file keeps the values set up above. mblnChanging is True only while GetContent runs.
        If meintMode = menuMode.ExistingFile Then
            mVF.mstrSetSort = mstrNewSetSort
            mVF.mstrSetSortTut = mstrNewSetSortTut
            mblnChanging = True
            mVF.mstrSetChapDir = mChapDirCbos.GetContent(mVF)
            mblnChanging = False
        End If

        ' The options are saved in every case, but the file itself only while write access is
        ' held. The entry count is recalculated just before the save, and read access is restored
        ' afterwards.
        mAct.SaveVFOpt(False, True)
        If mVF.SetWriteAccess(mAct.meintLocation, mAct.PathFile, False) = genuVFOpenError.None Then
            ' Captions are refreshed only for an existing file, and only when the caption form or
            ' the slot-0 character set changed.
            If meintMode = menuMode.ExistingFile AndAlso (blnVocCaptFormChanged Or shoOldMainCS <> mVF.mshoMainCS(0)) Then VocCaptRefresh()
            mVF.CalcNVoc()
            mAct.SaveVF(False)
            mVF.SetReadAccess()
        End If

' Both the normal path and the early failures land here, so the file list is refreshed and the
' form is hidden either way.
CloseForm:
        gfrmFrame.RefreshFileDir(True)

        ' A file that is not loaded leads the caller to step 1/2. A loaded file is set back to
        ' read access and leads to step 3/4.
        If Not mVF.IsLoaded Then
            meintResult = menuResult.MenuStep_1_2
        Else
            mVF.SetReadAccess()
            meintResult = menuResult.MenuStep_3_4
        End If

        MousePointerDefault()

        FormHide(Me, genuForm.FileInfo)

    End Sub

    ''' <summary>
    ''' Cancel ends with result MenuStep_1_3 and hides the form without saving anything.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ValidateControls(Me)

        mblnStopSuggestion = True
        If meintMode <> menuMode.ExistingFile Then
            ' In a single-line If both statements are conditional, so an existing activity raises
            ' UnexpectedCase and is disposed, and mAct is cleared in either case.
            If mAct IsNot Nothing Then UnexpectedCase("") : mAct.Dispose()
            mAct = Nothing
        End If
        meintResult = menuResult.MenuStep_1_3

        FormHide(Me, genuForm.FileInfo)
    End Sub

    ''' <summary>
    ''' Cancelling the event stops the form's built-in help mode after the program's own hint has
    ''' been shown.
    ''' </summary>
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Each of the six check-box handlers covers the word and phrase boxes of both languages and
    ''' only recomputes the read-only state of the auto-text controls.
    ''' </summary>
    Private Sub chkAutoRigAndPuzDelPrefix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoRigAndPuzDelPrefixWrd_1.CheckedChanged, chkAutoRigAndPuzDelPrefixWrd_2.CheckedChanged, chkAutoRigAndPuzDelPrefixPhr_2.CheckedChanged, chkAutoRigAndPuzDelPrefixPhr_1.CheckedChanged
        SetAutoReadOnly()
    End Sub
    Private Sub chkAutoRigAndPuzDelSuffix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoRigAndPuzDelSuffixWrd_1.CheckedChanged, chkAutoRigAndPuzDelSuffixWrd_2.CheckedChanged, chkAutoRigAndPuzDelSuffixPhr_2.CheckedChanged, chkAutoRigAndPuzDelSuffixPhr_1.CheckedChanged
        SetAutoReadOnly()
    End Sub
    Private Sub chkAutoRigAndPuzDelBracks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoRigAndPuzDelBracksWrd_1.CheckedChanged, chkAutoRigAndPuzDelBracksWrd_2.CheckedChanged, chkAutoRigAndPuzDelBracksPhr_2.CheckedChanged, chkAutoRigAndPuzDelBracksPhr_1.CheckedChanged
        SetAutoReadOnly()
    End Sub
    Private Sub chkAutoAudAndPhoDelPrefix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoAudAndPhoDelPrefixWrd_1.CheckedChanged, chkAutoAudAndPhoDelPrefixWrd_2.CheckedChanged, chkAutoAudAndPhoDelPrefixPhr_2.CheckedChanged, chkAutoAudAndPhoDelPrefixPhr_1.CheckedChanged
        SetAutoReadOnly()
    End Sub
    Private Sub chkAutoAudAndPhoDelSuffix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoAudAndPhoDelSuffixWrd_1.CheckedChanged, chkAutoAudAndPhoDelSuffixWrd_2.CheckedChanged, chkAutoAudAndPhoDelSuffixPhr_2.CheckedChanged, chkAutoAudAndPhoDelSuffixPhr_1.CheckedChanged
        SetAutoReadOnly()
    End Sub
    Private Sub chkAutoAudAndPhoDelBracks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoAudAndPhoDelBracksWrd_1.CheckedChanged, chkAutoAudAndPhoDelBracksWrd_2.CheckedChanged, chkAutoAudAndPhoDelBracksPhr_2.CheckedChanged, chkAutoAudAndPhoDelBracksPhr_1.CheckedChanged
        SetAutoReadOnly()
    End Sub

    ''' <summary>
    ''' All twelve auto-text text boxes share TxtEnter as their Enter behaviour.
    ''' </summary>
    Private Sub txtAutoRigAndPuzDelPrefix_1_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtAutoRigAndPuzDelPrefix_1.Enter
        TxtEnter(sender, e)
    End Sub
    Private Sub txtAutoRigAndPuzDelSuffix_1_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtAutoRigAndPuzDelSuffix_1.Enter
        TxtEnter(sender, e)
    End Sub
    Private Sub txtAutoRigAndPuzDelBracks_1_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtAutoRigAndPuzDelBracks_1.Enter
        TxtEnter(sender, e)
    End Sub
    Private Sub txtAutoRigAndPuzDelPrefix_2_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtAutoRigAndPuzDelPrefix_2.Enter
        TxtEnter(sender, e)
    End Sub
    Private Sub txtAutoRigAndPuzDelSuffix_2_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtAutoRigAndPuzDelSuffix_2.Enter
        TxtEnter(sender, e)
    End Sub
    Private Sub txtAutoRigAndPuzDelBracks_2_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtAutoRigAndPuzDelBracks_2.Enter
        TxtEnter(sender, e)
    End Sub
    Private Sub txtAutoAudAndPhoDelPrefix_1_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtAutoAudAndPhoDelPrefix_1.Enter
        TxtEnter(sender, e)
    End Sub
    Private Sub txtAutoAudAndPhoDelSuffix_1_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtAutoAudAndPhoDelSuffix_1.Enter
        TxtEnter(sender, e)
    End Sub
    Private Sub txtAutoAudAndPhoDelBracks_1_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtAutoAudAndPhoDelBracks_1.Enter
        TxtEnter(sender, e)
    End Sub
    Private Sub txtAutoAudAndPhoDelPrefix_2_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtAutoAudAndPhoDelPrefix_2.Enter
        TxtEnter(sender, e)
    End Sub
    Private Sub txtAutoAudAndPhoDelSuffix_2_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtAutoAudAndPhoDelSuffix_2.Enter
        TxtEnter(sender, e)
    End Sub
    Private Sub txtAutoAudAndPhoDelBracks_2_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtAutoAudAndPhoDelBracks_2.Enter
        TxtEnter(sender, e)
    End Sub

#End Region

    ''' <summary>
    ''' The suffix _1 or _2 of the control picks the media-source controller for language 1 or 2,
    ''' which does the actual list work.
    ''' </summary>
    Private Sub lstMediaSource_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstMediaSource_1.SelectedIndexChanged
        mMediaSourceControls(1).Lst_SelectedIndexChanged()
    End Sub
    Private Sub lstMediaSource_2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstMediaSource_2.SelectedIndexChanged
        mMediaSourceControls(2).Lst_SelectedIndexChanged()
    End Sub

    Private Sub cmdMediaSourceUp_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceUp_1.Click
        mMediaSourceControls(1).CmdMoveUp_Click()
    End Sub
    Private Sub cmdMediaSourceUp_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceUp_2.Click
        mMediaSourceControls(2).CmdMoveUp_Click()
    End Sub
    Private Sub cmdMediaSourceDown_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceDown_1.Click
        mMediaSourceControls(1).CmdMoveDown_Click()
    End Sub
    Private Sub cmdMediaSourceDown_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceDown_2.Click
        mMediaSourceControls(2).CmdMoveDown_Click()
    End Sub
    Private Sub cmdMediaSourceDelete_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceDelete_1.Click
        mMediaSourceControls(1).CmdDelete_Click()
    End Sub
    Private Sub cmdMediaSourceDelete_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMediaSourceDelete_2.Click
        mMediaSourceControls(2).CmdDelete_Click()
    End Sub
End Class
