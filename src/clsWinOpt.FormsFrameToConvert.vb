' Moves option values between the fields of clsWinOpt and the program's forms, user controls and
' separate option objects. Each SetToFrm overload writes stored fields into the controls of one
' window, and the matching GetFromFrm overload reads those controls back into the same fields. The
' CopyTo_OLD and CopyFrom_OLD pairs do the same with clsPrintCrossOpt and clsExportDBOpt objects,
' converting types on the way. Some SetToFrm overloads set a form flag to True around their writes
' and back to False afterwards. The conversion windows share one pattern: paired option buttons
' set as opposites, and checked accounts kept as one NUL-delimited string.
Partial Friend Class clsWinOpt
    Inherits clsOpt

    ''' <summary>
    ''' Returns whichever of the three arguments belongs to the current UserLevel_OLD: the first for
    ''' Beginner, the second for Normal and the third for Expert. Any other level is reported
    ''' through UnexpectedCase, and the Beginner value is then returned.
    ''' </summary>
    Private Function SelByUserLevel_OLD(ByVal vblnValForLevel1 As Boolean, ByVal vblnValForLevel2 As Boolean, ByVal vblnValForLevel3 As Boolean) As Boolean
        Select Case UserLevel_OLD
            Case menuUserLevel_OLD.Beginner
                Return vblnValForLevel1
            Case menuUserLevel_OLD.Normal
                Return vblnValForLevel2
            Case menuUserLevel_OLD.Expert
                Return vblnValForLevel3
            Case Else
                UnexpectedCase("")
                Return vblnValForLevel1
        End Select
    End Function

    ''' <summary>
    ''' Integer overload of the selection above, with the same rule. For example, arguments 1, 3 and
    ''' 5 with level Normal give 3; with an unrecognised level the case is reported and 1 is
    ''' returned.
    ''' </summary>
    Private Function SelByUserLevel_OLD(ByVal vintValForLevel1 As Integer, ByVal vintValForLevel2 As Integer, ByVal vintValForLevel3 As Integer) As Integer
        Select Case UserLevel_OLD
            Case menuUserLevel_OLD.Beginner
                Return vintValForLevel1
            Case menuUserLevel_OLD.Normal
                Return vintValForLevel2
            Case menuUserLevel_OLD.Expert
                Return vintValForLevel3
            Case Else
                UnexpectedCase("")
                Return vintValForLevel1
        End Select
    End Function

    '---------------------------------------------------------
    '--- from Print

    Friend Sub CopyTo_OLD(ByVal vOpt As clsPrintCrossOpt)
        ' Copies the crossword print settings from the _OLD fields into the print option object,
        ' field by field. The page margins change names from Up/Down here to Top/Bottom there.
        vOpt.mblnMaximum = mblnCrwdMaximum_OLD
        vOpt.msngWidth_cm = msngCrwdWidth_OLD
        vOpt.msngHeight_cm = msngCrwdHeight_OLD

        ' Short fields widen to Integer here without loss; CopyFrom_OLD narrows them back with
        ' CShort.
        vOpt.mintContent = mshoCrwdContent_OLD
        vOpt.mintBlacks = mshoCrwdBlacks_OLD
        vOpt.mintNumFields = mshoCrwdNumFields_OLD
        vOpt.mintSearchLetters = mshoCrwdSearchLetters_OLD
        vOpt.mintSearchMarks = mshoCrwdSearchMarks_OLD

        ' Border and hatch widths are held here as strings and pass through DataSng. The second
        ' argument differs by field: 4 for the solid border, and 1 for the soft border and the
        ' hatch.
        vOpt.msngBorderSolid = DataSng(mstrCrwdBorderSolid_OLD, 4)
        vOpt.msngBorderSoft = DataSng(mstrCrwdBorderSoft_OLD, 1)
        vOpt.msngHatch = DataSng(mstrCrwdHatch_OLD, 1)

        vOpt.mintHatchLines = mshoCrwdHatchLines_OLD
        vOpt.mintSearchText = mshoCrwdSearchText_OLD
        vOpt.msngFontSize = msngCrwdFontSize_OLD
        vOpt.mintCols = mshoCrwdCols_OLD

        vOpt.mblnLine = mblnCrwdLine_OLD
        vOpt.msngRowDist_cm = msngCrwdRowDist_OLD
        vOpt.msngBrdLeft_cm = msngCrwdBrdLeft_OLD
        vOpt.msngBrdRight_cm = msngCrwdBrdRight_OLD
        vOpt.msngBrdTop_cm = msngCrwdBrdUp_OLD
        vOpt.msngBrdBottom_cm = msngCrwdBrdDown_OLD
        vOpt.mblnLandscape = mblnCrwdLandscape_OLD

        ' The target is flagged as initialized last, once every one of its fields has been
        ' written.
        vOpt.mblnInitialized = True
    End Sub

    ''' <summary>
    ''' Reverse of the clsPrintCrossOpt CopyTo_OLD: every print setting is read back into the _OLD
    ''' fields.
    ''' </summary>
    Friend Sub CopyFrom_OLD(ByVal vOpt As clsPrintCrossOpt)
        mblnCrwdMaximum_OLD = vOpt.mblnMaximum
        msngCrwdWidth_OLD = vOpt.msngWidth_cm
        msngCrwdHeight_OLD = vOpt.msngHeight_cm

        ' CShort narrows the Integer settings. A value outside -32768 to 32767 makes it throw an
        ' OverflowException, and the fields assigned before that point stay overwritten.
        mshoCrwdContent_OLD = CShort(vOpt.mintContent)
        mshoCrwdBlacks_OLD = CShort(vOpt.mintBlacks)
        mshoCrwdNumFields_OLD = CShort(vOpt.mintNumFields)
        mshoCrwdSearchLetters_OLD = CShort(vOpt.mintSearchLetters)
        mshoCrwdSearchMarks_OLD = CShort(vOpt.mintSearchMarks)

        ' The three widths go back to string form through DataStr, the counterpart of the DataSng
        ' reads in CopyTo_OLD.
        mstrCrwdBorderSolid_OLD = DataStr(vOpt.msngBorderSolid)
        mstrCrwdBorderSoft_OLD = DataStr(vOpt.msngBorderSoft)
        mstrCrwdHatch_OLD = DataStr(vOpt.msngHatch)

        mshoCrwdHatchLines_OLD = CShort(vOpt.mintHatchLines)
        mshoCrwdSearchText_OLD = CShort(vOpt.mintSearchText)
        msngCrwdFontSize_OLD = vOpt.msngFontSize
        mshoCrwdCols_OLD = CShort(vOpt.mintCols)

        mblnCrwdLine_OLD = vOpt.mblnLine
        msngCrwdRowDist_OLD = vOpt.msngRowDist_cm
        msngCrwdBrdLeft_OLD = vOpt.msngBrdLeft_cm
        msngCrwdBrdRight_OLD = vOpt.msngBrdRight_cm
        msngCrwdBrdUp_OLD = vOpt.msngBrdTop_cm
        msngCrwdBrdDown_OLD = vOpt.msngBrdBottom_cm
        mblnCrwdLandscape_OLD = vOpt.mblnLandscape

        ' The print object has no portrait field, so portrait is derived as the negation of
        ' landscape. This keeps the two flags from being both True or both False.
        mblnCrwdPortrait_OLD = Not vOpt.mblnLandscape
    End Sub

    '---------------------------------------------------------
    '--- from ExportDB

    Friend Sub CopyTo_OLD(ByVal vOpt As clsExportDBOpt)
        vOpt.mblnNewFile = mblnExDbNewFile
        vOpt.mblnPrivate = mblnExDbPrivate
        vOpt.mblnVFile = mblnExDbvFile
        vOpt.mshoStyle = mshoExDbStyle
        vOpt.mshoCat = mshoExDbCat
        vOpt.mblnNoDoubleCat = mblnExDbNoDoubleCat
        vOpt.mblnNoDoubleVoc = mblnExDbNoDoubleVoc
        ' The single mblnExDbExportFiTab flag fans out to three export flags on the target, so all
        ' three leave this method with the same value.
        vOpt.mblnExportResults_OLD = mblnExDbExportFiTab
        vOpt.mblnExportFilterSorts = mblnExDbExportFiTab
        vOpt.mblnExportTutResults = mblnExDbExportFiTab
    End Sub

    Friend Sub CopyFrom_OLD(ByVal vOpt As clsExportDBOpt)
        mblnExDbNewFile = vOpt.mblnNewFile
        mblnExDbPrivate = vOpt.mblnPrivate
        mblnExDbvFile = vOpt.mblnVFile
        mshoExDbStyle = vOpt.mshoStyle
        mshoExDbCat = vOpt.mshoCat
        mblnExDbNoDoubleCat = vOpt.mblnNoDoubleCat
        mblnExDbNoDoubleVoc = vOpt.mblnNoDoubleVoc
        ' The three flags collapse into one. It is True if either the filter-sorts flag or the
        ' tutorial-results flag is set, so False and True give True. mblnExportResults_OLD is not
        ' read here.
        mblnExDbExportFiTab = vOpt.mblnExportFilterSorts Or vOpt.mblnExportTutResults
    End Sub

    '---------------------------------------------------------
    '---------------------------------------------------------
    '--- from Gui

    Friend Sub SetToFrm(ByVal frm As frmFrame)
        ' Applies the main frame's full-screen state and two menu check marks from the stored
        ' fields.
        frm.FullScreen = mblnMdiFullScreen
        frm.mmuSettingsNewCont.Checked = mblnMdiNewCont

        frm.mmuSettingsStatus.Checked = mblnMdiStatusShow
    End Sub

    Friend Sub GetFromFrm(ByVal frm As frmFrame)
        ' Reads the same three values back from the frame, the inverse of the SetToFrm above.
        mblnMdiFullScreen = frm.FullScreen
        mblnMdiNewCont = frm.mmuSettingsNewCont.Checked

        mblnMdiStatusShow = frm.mmuSettingsStatus.Checked
    End Sub

    '---------------------------------------------------------
    '--- from Account

    Friend Sub SetToFrm(ByVal frm As frmAccount)
        ' Account checkbox state is stored as two strings, one for local and one for remote.
        ' Character i, '1' or '0', belongs to the menuPart with value i, for i from 1 to 11.
        Dim i As Integer
        Dim strLocalChecks As String = mstrAccoLocalGroup
        Dim strRemoteChecks As String = mstrAccoRemoteGroup
        For i = 1 To 11
            Dim udtPart As frmAccount.menuPart = CType(i, frmAccount.menuPart)
            ' Mid reads one character per part, and only "1" checks a box. So "10000000001" checks
            ' parts 1 and 11, and a stored string shorter than 11 characters leaves the parts past
            ' its end unchecked.
            SetChk(frm.ChkGroup(frmAccount.menuAccount.Local, udtPart), (Mid(strLocalChecks, i, 1) = "1"))
            SetChk(frm.ChkGroup(frmAccount.menuAccount.Remote, udtPart), (Mid(strRemoteChecks, i, 1) = "1"))
        Next i
    End Sub

    ''' <summary>
    ''' Builds the local and remote strings in the same 11-character layout that SetToFrm decodes.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As frmAccount)
        Dim i As Integer
        Dim sbLocalChecks As New System.Text.StringBuilder(11)
        Dim sbRemoteChecks As New System.Text.StringBuilder(11)
        For i = 1 To 11
            Dim udtPart As frmAccount.menuPart = CType(i, frmAccount.menuPart)
            ' Each part appends exactly one character, so each string comes out 11 characters
            ' long. For example, with only part 2 checked the result is "01000000000".
            sbLocalChecks.Append(IIfStr(BlnOfChk(frm.ChkGroup(frmAccount.menuAccount.Local, udtPart)), "1", "0"))
            sbRemoteChecks.Append(IIfStr(BlnOfChk(frm.ChkGroup(frmAccount.menuAccount.Remote, udtPart)), "1", "0"))
        Next i
        mstrAccoLocalGroup = sbLocalChecks.ToString
        mstrAccoRemoteGroup = sbRemoteChecks.ToString
    End Sub

    '---------------------------------------------------------
    '--- from SmartAudio

    Friend Sub GetFromFrm(ByVal frm As uctSmartAudio)
        ' Reads the file number and the MP3, WAV, TXT and LRC folder paths from the control's text
        ' boxes.
        mintSmAuFileNum = frm.mTxtFileNum.ToInt
        mstrSmAuPathMP3 = frm.txtPathMP3.Text
        mstrSmAuPathWAV = frm.txtPathWAV.Text
        mstrSmAuPathTXT = frm.txtPathTXT.Text
        mstrSmAuPathLRC = frm.txtPathLRC.Text
    End Sub

    Friend Sub SetToFrm(ByVal frm As uctSmartAudio)
        ' mblnChangingControls is True only while the stored values are written into the control.
        ' It is back to False before ShowControls runs.
        frm.mblnChangingControls = True
        frm.mTxtFileNum.FromInt(mintSmAuFileNum, True)
        frm.txtPathMP3.Text = mstrSmAuPathMP3
        frm.txtPathWAV.Text = mstrSmAuPathWAV
        frm.txtPathTXT.Text = mstrSmAuPathTXT
        frm.txtPathLRC.Text = mstrSmAuPathLRC
        frm.mblnChangingControls = False
        ' Called last, after the flag is lowered and every field is in place.
        frm.ShowControls()
    End Sub

    '---------------------------------------------------------
    '--- from SmartAudioInfo

    Friend Sub GetFromFrm(ByVal frm As frmSmartAudioInfo)
        mblnSmAIShowMP3Compression = BlnOfChk(frm.chkShowMP3Compression)
    End Sub

    Friend Sub SetToFrm(ByVal frm As frmSmartAudioInfo)
        SetChk(frm.chkShowMP3Compression, mblnSmAIShowMP3Compression)
    End Sub

    '---------------------------------------------------------
    '--- from SmartMobile

    Friend Sub GetFromFrm(ByVal frm As uctSmartMobile)
        ' Reads the folder number and the picture and video paths. The number is stored in
        ' mintSmMoFileNum.
        mintSmMoFileNum = frm.mTxtFolderNum.ToInt
        mstrSmMoPathPIC = frm.txtPathPIC.Text
        mstrSmMoPathVID = frm.txtPathVID.Text
    End Sub

    Friend Sub SetToFrm(ByVal frm As uctSmartMobile)
        ' Same fields as GetFromFrm, in the opposite direction. Unlike the audio control, no flag
        ' is raised here and ShowControls is not called.
        frm.mTxtFolderNum.FromInt(mintSmMoFileNum, True)
        frm.txtPathPIC.Text = mstrSmMoPathPIC
        frm.txtPathVID.Text = mstrSmMoPathVID
    End Sub

    '---------------------------------------------------------
    '--- from SmartMobileInfo

    Friend Sub GetFromFrm(ByVal frm As frmSmartMobileInfo)
    End Sub

    Friend Sub SetToFrm(ByVal frm As frmSmartMobileInfo)
    End Sub

    '---------------------------------------------------------
    '--- from Color

    Friend Sub SetToFrm(ByVal frm As frmColors)
        ' Each group of writes has its own form flag, True only while the controls it covers are
        ' being written. chkChangeIdenticalColors and chkAutoExample are written with no flag
        ' raised.
        frm.mblnChangingChkShow = True
        SetChk(frm.chkShowRGB, mblnColoShowRGB)
        SetChk(frm.chkShowHSB, mblnColoShowHSB)
        frm.mblnChangingChkShow = False

        frm.mblnChangingChkIgnoreBlack = True
        SetChk(frm.chkIgnoreBlack, mblnColoIgnoreBlack)
        frm.mblnChangingChkIgnoreBlack = False
        frm.mblnChangingChkSortByHue = True
        SetChk(frm.chkSortByHue, mblnColoSortByHue)
        frm.mblnChangingChkSortByHue = False
        SetChk(frm.chkChangeIdenticalColors, mblnColoChangeIdenticalColors)
        SetChk(frm.chkAutoExample, mblnColoAutoExample)

        frm.mblnChangingLstCategory = True
        SetLst(frm.lstCategory, mstrColoCategory)
        frm.mblnChangingLstCategory = False

        frm.mblnChangingCboFile = True
        SetCbo(frm.cboTransferFile, mstrColoTransferFile, True)
        frm.mblnChangingCboFile = False
    End Sub

    Friend Sub GetFromFrm(ByVal frm As frmColors)
        ' Reads back the six checkboxes, the category list and the transfer file combo box that
        ' SetToFrm fills.
        mblnColoShowRGB = BlnOfChk(frm.chkShowRGB)
        mblnColoShowHSB = BlnOfChk(frm.chkShowHSB)
        mblnColoIgnoreBlack = BlnOfChk(frm.chkIgnoreBlack)
        mblnColoSortByHue = BlnOfChk(frm.chkSortByHue)
        mblnColoChangeIdenticalColors = BlnOfChk(frm.chkChangeIdenticalColors)
        mblnColoAutoExample = BlnOfChk(frm.chkAutoExample)

        mstrColoCategory = StrOfLst(frm.lstCategory, mstrColoCategory)

        mstrColoTransferFile = StrOfCbo(frm.cboTransferFile)
    End Sub

    '---------------------------------------------------------
    '--- von ConvertVT1

    Friend Sub SetToFrm(ByVal frm As frmConvertVT1, ByVal vUser As clsUser)

        ' The two stored directories go into the file controls first, then the options follow.
        frm.mFilMain.Path = mstrConv1DirMain
        frm.mFilVoc.Path = mstrConv1DirVoc

        ' The two option buttons form a pair: index 1 gets the stored private flag and index 0 its
        ' negation, so exactly one is set. GetFromFrm reads only index 1.
        SetOpt(frm.optPrivate(1), mblnConv1Private)
        SetOpt(frm.optPrivate(0), Not mblnConv1Private)

        SetChk(frm.chkResults, mblnConv1Results)

        SetChk(frm.chkShowOptions, mblnConv1ShowOptions)
        Dim i As Integer
        ' Indices 0 to 2 of chkSepAt match the three entries of mblnConv1SepAt, which the same
        ' loop in GetFromFrm reads back.
        For i = 0 To 2
            SetChk(frm.chkSepAt(i), mblnConv1SepAt(i))
        Next
        SetChk(frm.chkNoSepInBrack, mblnConv1NoSepInBrack)
        ' The combo box selection comes from the stored Short, widened to Integer. GetFromFrm
        ' stores SelectedIndex back into it.
        SetCbo(frm.cboLearnHelp, CInt(mshoConv1LearnHelp))

        SetChk(frm.chkUser, mblnConv1User)
        ' The stored user choice is applied first and then overridden: once vUser reports it has
        ' been converted, the box is cleared whatever the stored value. The override must stay
        ' after the SetChk above, or the stored value would win.
        If vUser.mblnConvertedV1 Then
            SetChk(frm.chkUser, False)
        End If
        SetChk(frm.chkLearnGiven, mblnConv1LearnGiven)
        SetChk(frm.chkLearnOwn, mblnConv1LearnOwn)

        SetChk(frm.chkPrinter, mblnConv1Printer)

        ' For each of the two folders, the move and copy options are set as opposites from one
        ' stored flag.
        For i = 0 To 1
            SetChk(frm.chkFolderConvert(i), mblnConv1Folder(i))
            SetOpt(frm.optFolderMove(i), mblnConv1FolderMove(i))
            SetOpt(frm.optFolderCopy(i), Not mblnConv1FolderMove(i))
        Next
    End Sub

    Friend Sub GetFromFrm(ByVal frm As frmConvertVT1)

        ' Only the private option at index 1 and the move options are read, because their partner
        ' buttons hold the negations.
        mstrConv1DirMain = frm.mFilMain.Path
        mstrConv1DirVoc = frm.mFilVoc.Path

        mblnConv1Private = BlnOfOpt(frm.optPrivate(1))

        mblnConv1Results = BlnOfChk(frm.chkResults)

        mblnConv1ShowOptions = BlnOfChk(frm.chkShowOptions)
        Dim i As Integer
        For i = 0 To 2
            mblnConv1SepAt(i) = BlnOfChk(frm.chkSepAt(i))
        Next
        mblnConv1NoSepInBrack = BlnOfChk(frm.chkNoSepInBrack)
        ' SelectedIndex is -1 when nothing is selected, and that value is stored as it is; CShort
        ' accepts it.
        mshoConv1LearnHelp = CShort(frm.cboLearnHelp.SelectedIndex)

        ' The stored flag follows the box as shown. After a SetToFrm that cleared it for an
        ' already converted user, reading back stores False.
        mblnConv1User = BlnOfChk(frm.chkUser)
        mblnConv1LearnGiven = BlnOfChk(frm.chkLearnGiven)
        mblnConv1LearnOwn = BlnOfChk(frm.chkLearnOwn)

        mblnConv1Printer = BlnOfChk(frm.chkPrinter)

        For i = 0 To 1
            mblnConv1Folder(i) = BlnOfChk(frm.chkFolderConvert(i))
            mblnConv1FolderMove(i) = BlnOfOpt(frm.optFolderMove(i))
        Next
    End Sub

    '---------------------------------------------------------
    '--- von ConvertVT2

    Friend Sub SetToFrm(ByVal frm As frmConvertVT2)

        ' Mirrors the first conversion window for the second format. It has file, media and data
        ' choices for the public and private sides, plus a media action combo box for each side.
        frm.mFilMain.Path = mstrConv2DirMain
        frm.mFilVoc.Path = mstrConv2DirVoc

        ' Same exclusive pair as before: private gets the flag and public its negation.
        SetOpt(frm.optPrivateVF, mblnConv2VocPrivateVF)
        SetOpt(frm.optPublicVF, Not mblnConv2VocPrivateVF)

        SetChk(frm.chkPublicVF, mblnConv2PublicVF)
        SetChk(frm.chkPublicMedia, mblnConv2PublicMedia)
        SetCbo(frm.cboPublicMediaAction, mintConv2PublicMediaAction)
        SetChk(frm.chkPublicData, mblnConv2PublicData)
        SetChk(frm.chkPrivateVF, mblnConv2PrivateVF)
        SetChk(frm.chkPrivateMedia, mblnConv2PrivateMedia)
        SetCbo(frm.cboPrivateMediaAction, mintConv2PrivateMediaAction)
        SetChk(frm.chkPrivateTraining, mblnConv2PrivateTraining)
        SetChk(frm.chkPrivateData, mblnConv2PrivateData)
        SetChk(frm.chkPrivateText, mblnConv2PrivateText)

        ' Accounts are kept as one string with a leading vbNullChar and each name followed by
        ' vbNullChar. An empty string skips the loop and leaves every item's check as the list
        ' already had it. The <> "" test treats Nothing the same as "".
        If mstrConv2Accounts <> "" Then
            Dim i As Integer
            For i = 0 To frm.lstAccounts.Items.Count - 1
                ' The name is searched with a NUL on both sides, so only whole names match. With
                ' the stored string NUL A NUL C NUL, item "A" is checked but "AB" is not.
                frm.lstAccounts.SetItemChecked(i, InStr(mstrConv2Accounts, vbNullChar & ObjStr(frm.lstAccounts.Items(i), "", "") & vbNullChar) > 0)
            Next
        End If

        SetChk(frm.chkRemoveOldAudPhoData, mblnConv2RemoveOldAudPhoData)
        SetChk(frm.chkRemoveOldAudPhoVF, mblnConv2RemoveOldAudPhoVF)
    End Sub

    Friend Sub GetFromFrm(ByVal frm As frmConvertVT2)

        mstrConv2DirMain = frm.mFilMain.Path
        mstrConv2DirVoc = frm.mFilVoc.Path

        mblnConv2VocPrivateVF = BlnOfOpt(frm.optPrivateVF)

        mblnConv2PublicVF = BlnOfChk(frm.chkPublicVF)
        mblnConv2PublicMedia = BlnOfChk(frm.chkPublicMedia)
        ' Action combo boxes store SelectedIndex directly, which is -1 when nothing is selected.
        mintConv2PublicMediaAction = frm.cboPublicMediaAction.SelectedIndex
        mblnConv2PublicData = BlnOfChk(frm.chkPublicData)
        mblnConv2PrivateVF = BlnOfChk(frm.chkPrivateVF)
        mblnConv2PrivateMedia = BlnOfChk(frm.chkPrivateMedia)
        mintConv2PrivateMediaAction = frm.cboPrivateMediaAction.SelectedIndex
        mblnConv2PrivateTraining = BlnOfChk(frm.chkPrivateTraining)
        mblnConv2PrivateData = BlnOfChk(frm.chkPrivateData)
        mblnConv2PrivateText = BlnOfChk(frm.chkPrivateText)

        Dim sbAccounts As New System.Text.StringBuilder
        ' The leading NUL lets the first name be found with the same NUL-name-NUL pattern as the
        ' others. If no item is checked the result is a single NUL, not empty, so the next
        ' SetToFrm unchecks every item instead of skipping the loop.
        sbAccounts.Append(vbNullChar)
        Dim i As Integer
        For i = 0 To frm.lstAccounts.Items.Count - 1
            If frm.lstAccounts.GetItemChecked(i) Then
                ' Each checked name is followed by one NUL, so checked items A and C give NUL A
                ' NUL C NUL.
                sbAccounts.Append(ObjStr(frm.lstAccounts.Items(i), "", ""))
                sbAccounts.Append(vbNullChar)
            End If
        Next i
        mstrConv2Accounts = sbAccounts.ToString


        mblnConv2RemoveOldAudPhoData = BlnOfChk(frm.chkRemoveOldAudPhoData)
        mblnConv2RemoveOldAudPhoVF = BlnOfChk(frm.chkRemoveOldAudPhoVF)
    End Sub

    '---------------------------------------------------------
    '--- von ConvertVT3

    Friend Sub SetToFrm(ByVal frm As frmConvertVT3)

        ' Same pattern as the second format, with an extra Installed group and a text box that
        ' shows the main directory.
        frm.mFilMain.Path = mstrConv3DirMain
        frm.mFilVoc.Path = mstrConv3DirVoc
        ' The text box mirrors mstrConv3DirMain for display. GetFromFrm reads the directory from
        ' mFilMain, not from this box.
        frm.txtMainPath.Text = mstrConv3DirMain

        SetOpt(frm.optPrivateVF, mblnConv3VocPrivateVF)
        SetOpt(frm.optPublicVF, Not mblnConv3VocPrivateVF)

        SetChk(frm.chkInstalledVF, mblnConv3InstalledVF)
        SetChk(frm.chkInstalledMedia, mblnConv3InstalledMedia)
        SetCbo(frm.cboInstalledMediaAction, mintConv3InstalledMediaAction)
        SetChk(frm.chkInstalledData, mblnConv3InstalledData)
        SetChk(frm.chkPublicVF, mblnConv3PublicVF)
        SetChk(frm.chkPublicMedia, mblnConv3PublicMedia)
        SetCbo(frm.cboPublicMediaAction, mintConv3PublicMediaAction)
        SetChk(frm.chkPublicData, mblnConv3PublicData)
        SetChk(frm.chkPrivateVF, mblnConv3PrivateVF)
        SetChk(frm.chkPrivateMedia, mblnConv3PrivateMedia)
        SetCbo(frm.cboPrivateMediaAction, mintConv3PrivateMediaAction)
        SetChk(frm.chkPrivateData, mblnConv3PrivateData)
        SetChk(frm.chkPrivateTraining, mblnConv3PrivateTraining)

        ' Same NUL-delimited account matching as the second format. String.IsNullOrEmpty treats
        ' Nothing and "" alike.
        If Not String.IsNullOrEmpty(mstrConv3Accounts) Then
            Dim i As Integer
            For i = 0 To frm.lstAccounts.Items.Count - 1
                frm.lstAccounts.SetItemChecked(i, InStr(mstrConv3Accounts, vbNullChar & ObjStr(frm.lstAccounts.Items(i), "", "") & vbNullChar) > 0)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads back into the mstrConv3 fields and rebuilds the account list in the same leading-NUL
    ''' format.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As frmConvertVT3)

        mstrConv3DirMain = frm.mFilMain.Path
        mstrConv3DirVoc = frm.mFilVoc.Path

        mblnConv3VocPrivateVF = BlnOfOpt(frm.optPrivateVF)

        mblnConv3InstalledVF = BlnOfChk(frm.chkInstalledVF)
        mblnConv3InstalledMedia = BlnOfChk(frm.chkInstalledMedia)
        mintConv3InstalledMediaAction = frm.cboInstalledMediaAction.SelectedIndex
        mblnConv3InstalledData = BlnOfChk(frm.chkInstalledData)
        mblnConv3PublicVF = BlnOfChk(frm.chkPublicVF)
        mblnConv3PublicMedia = BlnOfChk(frm.chkPublicMedia)
        mintConv3PublicMediaAction = frm.cboPublicMediaAction.SelectedIndex
        mblnConv3PublicData = BlnOfChk(frm.chkPublicData)
        mblnConv3PrivateVF = BlnOfChk(frm.chkPrivateVF)
        mblnConv3PrivateMedia = BlnOfChk(frm.chkPrivateMedia)
        mintConv3PrivateMediaAction = frm.cboPrivateMediaAction.SelectedIndex
        mblnConv3PrivateData = BlnOfChk(frm.chkPrivateData)
        mblnConv3PrivateTraining = BlnOfChk(frm.chkPrivateTraining)

        Dim sbAccounts As New System.Text.StringBuilder
        sbAccounts.Append(vbNullChar)
        Dim i As Integer
        For i = 0 To frm.lstAccounts.Items.Count - 1
            If frm.lstAccounts.GetItemChecked(i) Then
                sbAccounts.Append(ObjStr(frm.lstAccounts.Items(i), "", ""))
                sbAccounts.Append(vbNullChar)
            End If
        Next i
        mstrConv3Accounts = sbAccounts.ToString
    End Sub

    '---------------------------------------------------------
    '--- von ConvertVT4

    Friend Sub SetToFrm(ByVal frm As frmConvertVT4, ByVal veintVSource As genuVersion)

        ' One window serves two source versions. V4 fills it from the Conv4 fields and V5 from the
        ' Conv5 fields, using the same controls and the same steps. Any other version is reported
        ' through UnexpectedCase, and the controls are left as they were.
        Select Case veintVSource
            Case genuVersion.V4

                frm.mFilMain.Path = mstrConv4DirMain
                frm.mFilVoc.Path = mstrConv4DirVoc
                frm.txtMainPath.Text = mstrConv4DirMain

                SetOpt(frm.optPrivateVF, mblnConv4VocPrivateVF)
                SetOpt(frm.optPublicVF, Not mblnConv4VocPrivateVF)

                SetChk(frm.chkInstalledVF, mblnConv4InstalledVF)
                SetChk(frm.chkInstalledMedia, mblnConv4InstalledMedia)
                SetCbo(frm.cboInstalledMediaAction, mintConv4InstalledMediaAction)
                SetChk(frm.chkInstalledData, mblnConv4InstalledData)
                SetChk(frm.chkPublicVF, mblnConv4PublicVF)
                SetChk(frm.chkPublicMedia, mblnConv4PublicMedia)
                SetCbo(frm.cboPublicMediaAction, mintConv4PublicMediaAction)
                SetChk(frm.chkPublicData, mblnConv4PublicData)
                SetChk(frm.chkPrivateVF, mblnConv4PrivateVF)
                SetChk(frm.chkPrivateMedia, mblnConv4PrivateMedia)
                SetCbo(frm.cboPrivateMediaAction, mintConv4PrivateMediaAction)
                SetChk(frm.chkPrivateData, mblnConv4PrivateData)
                SetChk(frm.chkPrivateTraining, mblnConv4PrivateTraining)

                ' Account matching as in the other conversion windows, against the V4 account
                ' string.
                If Not String.IsNullOrEmpty(mstrConv4Accounts) Then
                    Dim i As Integer
                    For i = 0 To frm.lstAccounts.Items.Count - 1
                        frm.lstAccounts.SetItemChecked(i, InStr(mstrConv4Accounts, vbNullChar & ObjStr(frm.lstAccounts.Items(i), "", "") & vbNullChar) > 0)
                    Next
                End If

            Case genuVersion.V5

                frm.mFilMain.Path = mstrConv5DirMain
                frm.mFilVoc.Path = mstrConv5DirVoc
                frm.txtMainPath.Text = mstrConv5DirMain

                SetOpt(frm.optPrivateVF, mblnConv5VocPrivateVF)
                SetOpt(frm.optPublicVF, Not mblnConv5VocPrivateVF)

                SetChk(frm.chkInstalledVF, mblnConv5InstalledVF)
                SetChk(frm.chkInstalledMedia, mblnConv5InstalledMedia)
                SetCbo(frm.cboInstalledMediaAction, mintConv5InstalledMediaAction)
                SetChk(frm.chkInstalledData, mblnConv5InstalledData)
                SetChk(frm.chkPublicVF, mblnConv5PublicVF)
                SetChk(frm.chkPublicMedia, mblnConv5PublicMedia)
                SetCbo(frm.cboPublicMediaAction, mintConv5PublicMediaAction)
                SetChk(frm.chkPublicData, mblnConv5PublicData)
                SetChk(frm.chkPrivateVF, mblnConv5PrivateVF)
                SetChk(frm.chkPrivateMedia, mblnConv5PrivateMedia)
                SetCbo(frm.cboPrivateMediaAction, mintConv5PrivateMediaAction)
                SetChk(frm.chkPrivateData, mblnConv5PrivateData)
                SetChk(frm.chkPrivateTraining, mblnConv5PrivateTraining)

                ' Same matching, against the V5 account string.
                If Not String.IsNullOrEmpty(mstrConv5Accounts) Then
                    Dim i As Integer
                    For i = 0 To frm.lstAccounts.Items.Count - 1
                        frm.lstAccounts.SetItemChecked(i, InStr(mstrConv5Accounts, vbNullChar & ObjStr(frm.lstAccounts.Items(i), "", "") & vbNullChar) > 0)
                    Next
                End If

            Case Else
                Call UnexpectedCase("")
        End Select
    End Sub

End Class
