' Copies user options between this class's fields and the controls of many forms, one overload per
' form type, so the compiler picks the pair from the form passed in. SetToFrm overloads push
' stored values into check boxes, option buttons, combo boxes, menus, text boxes or a form-owned
' mOpt object, and GetFromFrm overloads read the same controls back into the fields. The fields
' are the shared state: a value a GetFromFrm stores is what the matching SetToFrm later shows,
' though several pairs are not exact mirrors. CopyFrom takes edit-view settings from a
' clsVFUserOpt, and conversion settings for two source versions are kept in separate field sets.
' Option Strict Off allows the implicit conversions in assignments such as storing SelectedIndex
' into these fields.
Option Strict Off
Option Explicit On


Imports VB = Microsoft.VisualBasic

Partial Friend Class clsWinOpt
    Inherits clsOpt


    ''' <summary>
    ''' Reads the conversion form into either the V4 or the V5 field set, chosen by veintVSource.
    ''' The same controls feed both sets, so one form serves both source versions and only the
    ''' target fields differ. Any other version reaches UnexpectedCase and leaves every field
    ''' unchanged.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As frmConvertVT4, ByVal veintVSource As genuVersion)
        '-----------------------------------------------------------------------------------
        'History: 2004 06 09 created

        Dim intCnt As Integer
        ' Builds the account list as one string rather than a collection, so it can be kept in a
        ' single string field.
        Dim strAccounts As System.Text.StringBuilder

        Select Case veintVSource

            Case genuVersion.V4

                mstrConv4DirMain = frm.mFilMain.Path
                mstrConv4DirVoc = frm.mFilVoc.Path

                mblnConv4VocPrivateVF = BlnOfOpt(frm.optPrivateVF)
                mblnConv4InstalledVF = BlnOfChk(frm.chkInstalledVF)
                mblnConv4InstalledMedia = BlnOfChk(frm.chkInstalledMedia)
                ' SelectedIndex is stored as it comes, so a combo with no selection gives its
                ' no-selection index here; nothing checks the range.
                mintConv4InstalledMediaAction = frm.cboInstalledMediaAction.SelectedIndex
                mblnConv4InstalledData = BlnOfChk(frm.chkInstalledData)

                mblnConv4PublicVF = BlnOfChk(frm.chkPublicVF)
                mblnConv4PublicMedia = BlnOfChk(frm.chkPublicMedia)
                mintConv4PublicMediaAction = frm.cboPublicMediaAction.SelectedIndex
                mblnConv4PublicData = BlnOfChk(frm.chkPublicData)

                mblnConv4PrivateVF = BlnOfChk(frm.chkPrivateVF)
                mblnConv4PrivateMedia = BlnOfChk(frm.chkPrivateMedia)
                mintConv4PrivateMediaAction = frm.cboPrivateMediaAction.SelectedIndex
                mblnConv4PrivateData = BlnOfChk(frm.chkPrivateData)
                mblnConv4PrivateTraining = BlnOfChk(frm.chkPrivateTraining)

                ' The list starts with a NUL and every checked name is followed by one, so each
                ' name is bracketed by NULs on both sides. For example, checked items "A" and "B"
                ' give NUL A NUL B NUL, and no checked item gives a single NUL. Because of the
                ' brackets, searching for NUL+name+NUL matches whole names only, the first one
                ' included.
                strAccounts = New System.Text.StringBuilder
                strAccounts.Append(ChrW(0))
                With frm.lstAccounts
                    For intCnt = 0 To .Items.Count - 1
                        ' Only checked items are taken, in list order; unchecked ones leave no
                        ' trace, not even an empty slot.
                        If .GetItemChecked(intCnt) Then
                            strAccounts.Append(ObjStr(.Items(intCnt), "", ""))
                            strAccounts.Append(ChrW(0))
                        End If
                    Next intCnt
                End With
                mstrConv4Accounts = strAccounts.ToString()

            ' This branch mirrors the V4 branch field for field, so a control added to one branch
            ' normally needs the same line in the other.
            Case genuVersion.V5

                mstrConv5DirMain = frm.mFilMain.Path
                mstrConv5DirVoc = frm.mFilVoc.Path

                mblnConv5VocPrivateVF = BlnOfOpt(frm.optPrivateVF)
                mblnConv5InstalledVF = BlnOfChk(frm.chkInstalledVF)
                mblnConv5InstalledMedia = BlnOfChk(frm.chkInstalledMedia)
                mintConv5InstalledMediaAction = frm.cboInstalledMediaAction.SelectedIndex
                mblnConv5InstalledData = BlnOfChk(frm.chkInstalledData)

                mblnConv5PublicVF = BlnOfChk(frm.chkPublicVF)
                mblnConv5PublicMedia = BlnOfChk(frm.chkPublicMedia)
                mintConv5PublicMediaAction = frm.cboPublicMediaAction.SelectedIndex
                mblnConv5PublicData = BlnOfChk(frm.chkPublicData)

                mblnConv5PrivateVF = BlnOfChk(frm.chkPrivateVF)
                mblnConv5PrivateMedia = BlnOfChk(frm.chkPrivateMedia)
                mintConv5PrivateMediaAction = frm.cboPrivateMediaAction.SelectedIndex
                mblnConv5PrivateData = BlnOfChk(frm.chkPrivateData)
                mblnConv5PrivateTraining = BlnOfChk(frm.chkPrivateTraining)

                strAccounts = New System.Text.StringBuilder
                strAccounts.Append(ChrW(0))
                With frm.lstAccounts
                    For intCnt = 0 To .Items.Count - 1
                        If .GetItemChecked(intCnt) Then
                            strAccounts.Append(ObjStr(.Items(intCnt), "", ""))
                            strAccounts.Append(ChrW(0))
                        End If
                    Next intCnt
                End With
                mstrConv5Accounts = strAccounts.ToString()

            Case Else '############################################################
                'version was not asked for

                UnexpectedCase("")

        End Select

    End Sub

    ''' <summary>
    ''' Fills the crossword control's menus from the settings kept for one training type. Cross uses
    ''' slot 0, Search uses slot 1 and any other type falls back to slot 0, so every slot index
    ''' stays 0 or 1. The bounds passed to MinMaxSho match the loop ranges below (0-5, 0-3, 0-4),
    ''' which is one entry per menu.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As uctCrossword, ByVal veintTrainType As genuTT)
        '-------------------------------------------------------------------
        'History: 2003 06 25

        Dim intType As Short
        Dim shoSize As Short
        Dim shoPos As Short
        Dim shoEntry As Short
        Dim shoVertSize As Short
        Dim shoShowMistakes As Short

        ' TrainType is set before the menus so the control knows its mode whatever the stored
        ' values hold.
        frm.TrainType = veintTrainType

        'Calculate intType
        Select Case veintTrainType

            Case genuTT.Cross : intType = 0
            Case genuTT.Search : intType = 1
            Case Else : intType = 0
                'default is crossword

        End Select

        shoShowMistakes = mshoCrwdType_OLD(intType)
        shoShowMistakes = MinMaxSho(shoShowMistakes, 0, 2)
        ' Show-mistakes is kept per type as a Boolean array, so the crossword and search settings
        ' do not overwrite each other.
        frm.mmuShowMistakes.Checked = mblnCrwdShowMistakes(intType)

        shoPos = MinMaxSho(mshoCrwdTextPos(intType), 0, 3)
        shoVertSize = MinMaxSho(mshoCrwdTextSize(intType), 0, 4)

        shoSize = MinMaxSho(mshoCrwdFontSize(intType), 0, 5)
        ' Each loop checks the one matching entry and clears all others.
        For shoEntry = 0 To 5
            ' If shoSize lies outside 0 to 5, no comparison is true and every font-size entry ends
            ' up unchecked.
            frm.mmuFontSize(shoEntry).Checked = (shoEntry = shoSize)
        Next shoEntry
        For shoEntry = 0 To 3
            frm.mmuTextPos(shoEntry).Checked = (shoEntry = shoPos)
        Next shoEntry
        For shoEntry = 0 To 4
            frm.mmuTextSize(shoEntry).Checked = (shoEntry = shoVertSize)
        Next shoEntry

    End Sub

    ''' <summary>
    ''' Reads the crossword menus back into the slot for the given type, the reverse of SetToFrm.
    ''' There is no Case Else, so any type other than Cross or Search keeps intType at its default 0
    ''' and writes into the crossword slot. Within each loop a later checked entry overwrites an
    ''' earlier one, so the highest checked index wins: with font entries 1 and 4 both checked,
    ''' shoSize becomes 4. Any exception is caught and dropped, and fields assigned before it stay
    ''' updated.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As uctCrossword, ByVal veintTrainType As genuTT)
        '----------------------------------------------------------------------------
        'History: 2003 06 25

        Dim intType As Short
        Dim shoEntry As Short
        ' These starting values are what gets stored when no entry in a menu is checked: position
        ' 3, vertical size 1, font size 1.
        Dim shoPos As Short = 3
        Dim shoCrwdVertSize As Short = 1
        Dim shoSize As Short = 1

        Try

            'Calculate intType
            Select Case veintTrainType

                Case genuTT.Cross : intType = 0
                Case genuTT.Search : intType = 1

            End Select

            ' Written before the loops, so this value is already stored even if a later step
            ' throws.
            mblnCrwdShowMistakes(intType) = frm.mmuShowMistakes.Checked

            For shoEntry = 0 To 5
                If frm.mmuFontSize(shoEntry).Checked Then shoSize = shoEntry
            Next shoEntry
            For shoEntry = 0 To 3
                If frm.mmuTextPos(shoEntry).Checked Then shoPos = shoEntry
            Next shoEntry
            For shoEntry = 0 To 4
                If frm.mmuTextSize(shoEntry).Checked Then shoCrwdVertSize = shoEntry
            Next shoEntry

            ' The three sizes are stored only after all three loops have run, so a throw inside a
            ' loop leaves all three stored values untouched.
            mshoCrwdTextPos(intType) = shoPos
            mshoCrwdTextSize(intType) = shoCrwdVertSize
            mshoCrwdFontSize(intType) = shoSize

        Catch exc As Exception

        End Try

    End Sub


    Friend Sub SetToFrm(ByVal frm As frmCrosswordCreate)

        'not yet needed - all controls' settings are fixed - except for the font

    End Sub


    Friend Sub GetFromFrm(ByVal frm As frmCrosswordCreate)

        'not yet needed - all controls' settings are fixed - except for the font

    End Sub


    ''' <summary>
    ''' Fills the database edit options dialog. When vblnOnlyChkForLoad is True, only the two
    ''' numeric text boxes for ExpMin and ExpMax are skipped; every check box and combo is still
    ''' set.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As frmDBEditOpt, ByVal vblnOnlyChkForLoad As Boolean)
        '----------------------------------------------------------------------------
        'History: 2003 09 17

        SetChk(frm.chkTransferCatEntries, mblnEditTransferCatEntries)
        SetChk(frm.chkPlayBackRecording, mblnEditPlayBackRecording)
        SetChk(frm.chkNoOverwriteCheck, mblnEditNoOverWriteCheck)
        SetChk(frm.chkShowImmediately, mblnEditShowImmediately)
        ' SetCbo receives the same index that GetFromFrm stored from SelectedIndex, so the
        ' selection comes back at the same position.
        SetCbo(frm.cboLayoutWrd, mshoEditLayoutWrd)
        SetCbo(frm.cboLayoutPhr, mshoEditLayoutPhr)
        SetChk(frm.chkCorrectSGreek, mblnEditCorrectSGreek)
        SetChk(frm.chkCorrectSHebrew, mblnEditCorrectSHebrew)
        SetChk(frm.chkCompressSave, mblnEditCompressSave)
        SetChk(frm.chkDelEmptyEntries, mblnEditDelEmptyEntries)

        SetChk(frm.chkViewWithInf, mblnEditViewWithInf)
        SetChk(frm.chkViewWithRigWro, mblnEditViewWithRigWro)
        SetChk(frm.chkViewWithPuz, mblnEditViewWithPuz)
        SetChk(frm.chkViewWithAutoTextRigPuz, mblnEditViewWithAutoTextRigPuz)
        SetChk(frm.chkViewWithMed, mblnEditViewWithMed)
        SetChk(frm.chkViewWithIPA, mblnEditViewWithIPA)
        SetChk(frm.chkViewRefreshPerm, mblnEditViewRefreshPerm)

        SetChk(frm.chkAdjustPhrYPos, mblnEditAdjustPhrYPos)

        If Not vblnOnlyChkForLoad Then
            frm.mTxtExpMin.FromSng(msngEditExpMin, True)
            frm.mTxtExpMax.FromSng(msngEditExpMax, True)
        End If

        SetCbo(frm.cboDbgFontSize, mshoEditDbgFontSize)
        SetCbo(frm.cboPasteImageName, mintEditPasteImageName)

    End Sub

    ''' <summary>
    ''' Reads every control, including ExpMin and ExpMax. There is no load-only flag here, so
    ''' whatever those text boxes hold is always taken back.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As frmDBEditOpt)
        '--------------------------------------------
        'History: 2003 09 17

        mblnEditTransferCatEntries = BlnOfChk(frm.chkTransferCatEntries)
        mblnEditPlayBackRecording = BlnOfChk(frm.chkPlayBackRecording)
        mblnEditNoOverWriteCheck = BlnOfChk(frm.chkNoOverwriteCheck)
        mblnEditShowImmediately = BlnOfChk(frm.chkShowImmediately)
        mshoEditLayoutWrd = frm.cboLayoutWrd.SelectedIndex
        mshoEditLayoutPhr = frm.cboLayoutPhr.SelectedIndex
        mblnEditCorrectSGreek = BlnOfChk(frm.chkCorrectSGreek)
        mblnEditCorrectSHebrew = BlnOfChk(frm.chkCorrectSHebrew)
        mblnEditCompressSave = BlnOfChk(frm.chkCompressSave)
        mblnEditDelEmptyEntries = BlnOfChk(frm.chkDelEmptyEntries)

        mblnEditViewWithInf = BlnOfChk(frm.chkViewWithInf)
        mblnEditViewWithRigWro = BlnOfChk(frm.chkViewWithRigWro)
        mblnEditViewWithPuz = BlnOfChk(frm.chkViewWithPuz)
        mblnEditViewWithAutoTextRigPuz = BlnOfChk(frm.chkViewWithAutoTextRigPuz)
        mblnEditViewWithMed = BlnOfChk(frm.chkViewWithMed)
        mblnEditViewWithIPA = BlnOfChk(frm.chkViewWithIPA)
        mblnEditViewRefreshPerm = BlnOfChk(frm.chkViewRefreshPerm)

        mblnEditAdjustPhrYPos = BlnOfChk(frm.chkAdjustPhrYPos)

        ' ToSng converts the text box content to the Single stored for the range.
        msngEditExpMin = frm.mTxtExpMin.ToSng
        msngEditExpMax = frm.mTxtExpMax.ToSng

        mshoEditDbgFontSize = frm.cboDbgFontSize.SelectedIndex
        mintEditPasteImageName = frm.cboPasteImageName.SelectedIndex

    End Sub

    ''' <summary>
    ''' Copies only the edit layout and view fields from another option object; every other field of
    ''' this instance keeps its value. The _OLD fields are copied as well, so they survive the copy.
    ''' vSource must not be Nothing, or the first member access throws.
    ''' </summary>
    Friend Sub CopyFrom(ByVal vSource As clsVFUserOpt)
        '---------------------------------------------
        'History: 2003 11 29

        mblnEditApplyFilter = vSource.mblnEditApplyFilter
        mblnEditEmpty = vSource.mblnEditEmpty
        mblnEditWrd1 = vSource.mblnEditWrd1
        mblnEditVok2_OLD = vSource.mblnEditVok2_OLD
        mblnEditPhr1 = vSource.mblnEditPhr1
        mblnEditAdd1 = vSource.mblnEditAdd1
        mblnEditAdd2_OLD = vSource.mblnEditAdd2_OLD
        mblnEditView1 = vSource.mblnEditView1
        mblnEditView2_OLD = vSource.mblnEditView2_OLD
        mblnEditMed1 = vSource.mblnEditMed1
        mblnEditMed2_OLD = vSource.mblnEditMed2_OLD
        mblnEditStudio = vSource.mblnEditStudio
        mblnEditTab = vSource.mblnEditTab
        mblnEditSearch = vSource.mblnEditSearch
        mblnEditAutoComma = vSource.mblnEditAutoComma
        mshoEditWrdLines = vSource.mshoEditWrdLines
        mshoEditPhrLines = vSource.mshoEditPhrLines
        mshoEditAddLines = vSource.mshoEditAddLines
        mshoEditTabLines = vSource.mshoEditTabLines
        msngEditDisplaySizeFac = vSource.msngEditDisplaySizeFac
        msngEditRtfHeightFac = vSource.msngEditRtfHeightFac
        mblnEditShowSep = vSource.mblnEditShowSep

    End Sub


    ''' <summary>
    ''' Works through the form's own mOpt object instead of its controls, copying compressor and
    ''' normalizer settings field by field. GetFromFrm for this form copies the same nine values
    ''' back the other way.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As frmAudioConvert)
        '--------------------------------------------
        'History: 2004 05 17 introduced

        frm.mOpt.mblnUseCompressor = mblnAuCOUseCompressor
        frm.mOpt.mintCompIntervalMin_ms = mintAuCOCompIntervalMin_ms
        frm.mOpt.mintCompIntervalMax_ms = mintAuCOCompIntervalMax_ms
        frm.mOpt.msngCompThreshold = msngAuCOCompThreshold
        frm.mOpt.msngCompRatio = msngAuCOCompRatio

        frm.mOpt.mblnUseNormalizer = mblnAuCOUseNormalizer
        frm.mOpt.msngNormNewRMS = msngAuCONormNewRMS
        frm.mOpt.msngNormLimitTolerance = msngAuCONormLimitTolerance
        frm.mOpt.msngNormLimitMin = msngAuCONormLimitMin

    End Sub

    Friend Sub GetFromFrm(ByVal frm As frmAudioConvert)
        '----------------------------------------------
        'History: 2004 05 17 introduced

        mblnAuCOUseCompressor = frm.mOpt.mblnUseCompressor
        mintAuCOCompIntervalMin_ms = frm.mOpt.mintCompIntervalMin_ms
        mintAuCOCompIntervalMax_ms = frm.mOpt.mintCompIntervalMax_ms
        msngAuCOCompThreshold = frm.mOpt.msngCompThreshold
        msngAuCOCompRatio = frm.mOpt.msngCompRatio

        mblnAuCOUseNormalizer = frm.mOpt.mblnUseNormalizer
        msngAuCONormNewRMS = frm.mOpt.msngNormNewRMS
        msngAuCONormLimitTolerance = frm.mOpt.msngNormLimitTolerance
        msngAuCONormLimitMin = frm.mOpt.msngNormLimitMin

    End Sub


    ''' <summary>
    ''' Restores the view menu check marks and the gate open and close parameters. Heights are
    ''' Singles and the _ms values are integers in milliseconds, copied without conversion.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As frmAudioCut)
        '----------------------------------------
        'History: 2004 12 19

        frm.mmuViewWavBitsInfo.Checked = mblnAuCuViewWavBitsInfo
        frm.mmuViewShortcuts.Checked = mblnAuCuViewShortcuts
        frm.mmuViewPeak.Checked = mblnAuCuViewPeak
        frm.mmuViewOscillation.Checked = mblnAuCuViewOscillation
        frm.mmuViewWavBitsOverview.Checked = mblnAuCuViewWavBitsOverview

        frm.mOpt.msngGateOpenHeight = msngAuCuGateOpenHeight
        frm.mOpt.mintGateOpenWidth_ms = mintAuCuGateOpenWidth_ms
        frm.mOpt.mintGateOpenBegin_ms = mintAuCuGateOpenBegin_ms
        frm.mOpt.mintGateOpenEnd_ms = mintAuCuGateOpenEnd_ms

        frm.mOpt.msngGateCloseHeight = msngAuCuGateCloseHeight
        frm.mOpt.mintGateCloseWidth_ms = mintAuCuGateCloseWidth_ms
        frm.mOpt.mintGateCloseBegin_ms = mintAuCuGateCloseBegin_ms
        frm.mOpt.mintGateCloseEnd_ms = mintAuCuGateCloseEnd_ms

    End Sub

    ''' <summary>
    ''' The exact reverse of SetToFrm for this form, field by field.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As frmAudioCut)
        '----------------------------------------
        'History: 2004 12 19

        mblnAuCuViewWavBitsInfo = frm.mmuViewWavBitsInfo.Checked
        mblnAuCuViewShortcuts = frm.mmuViewShortcuts.Checked
        mblnAuCuViewPeak = frm.mmuViewPeak.Checked
        mblnAuCuViewOscillation = frm.mmuViewOscillation.Checked
        mblnAuCuViewWavBitsOverview = frm.mmuViewWavBitsOverview.Checked

        msngAuCuGateOpenHeight = frm.mOpt.msngGateOpenHeight
        mintAuCuGateOpenWidth_ms = frm.mOpt.mintGateOpenWidth_ms
        mintAuCuGateOpenBegin_ms = frm.mOpt.mintGateOpenBegin_ms
        mintAuCuGateOpenEnd_ms = frm.mOpt.mintGateOpenEnd_ms

        msngAuCuGateCloseHeight = frm.mOpt.msngGateCloseHeight
        mintAuCuGateCloseWidth_ms = frm.mOpt.mintGateCloseWidth_ms
        mintAuCuGateCloseBegin_ms = frm.mOpt.mintGateCloseBegin_ms
        mintAuCuGateCloseEnd_ms = frm.mOpt.mintGateCloseEnd_ms

    End Sub


    Friend Sub SetToFrm(ByVal frm As frmAudioCutInfo)
        '--------------------------------------------
        'History: 2004 12 23

        If Not String.IsNullOrEmpty(mstrAuCIDestFile) Then SetCbo(frm.cboDestFile, mstrAuCIDestFile, True)

        frm.txtArtist.Text = mstrAuCIArtist
        frm.txtComment.Text = mstrAuCIComment
        If Not String.IsNullOrEmpty(mstrAuCICopyright) Then frm.txtCopyright.Text = mstrAuCICopyright
        If Not String.IsNullOrEmpty(mstrAuCISoftware) Then frm.txtSoftware.Text = mstrAuCISoftware
        SetChk(frm.chkSetFileDate, mblnAuCISetFileDate)
        frm.txtDateTime.Text = mstrAuCIDateTime

    End Sub

    Friend Sub GetFromFrm(ByVal frm As frmAudioCutInfo)
        '--------------------------------------------
        'History: 2004 12 23

        mstrAuCIDestFile = StrOfCbo(frm.cboDestFile)

        mstrAuCIArtist = frm.txtArtist.Text
        mstrAuCIComment = frm.txtComment.Text
        mstrAuCICopyright = frm.txtCopyright.Text
        mstrAuCISoftware = frm.txtSoftware.Text
        mblnAuCISetFileDate = BlnOfChk(frm.chkSetFileDate)
        mstrAuCIDateTime = frm.txtDateTime.Text

    End Sub


    ''' <summary>
    ''' Speaker, sex and the three extra fields are restored only when the form's current language
    ''' code equals the stored one, so values saved for one language are not shown for another. The
    ''' save-old-folder check box is set in every case.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As frmAudioDatabase)
        '---------------------------------------------
        'History: 2004 05 26

        If frm.CurISOLangCode = mstrAuDaISOLang Then
            frm.cboSpeaker.Text = mstrAuDaSpeaker
            SetCbo(frm.cboSex, mstrAuDaSex, True)
            frm.cboAdd1.Text = mstrAuDaAdd1
            frm.txtAdd2.Text = mstrAuDaAdd2
            frm.txtAdd3.Text = mstrAuDaAdd3
        End If

        SetChk(frm.chkSaveOldFolderFile, mblnAuDaSaveOldFolderFile)

    End Sub

    Friend Sub GetFromFrm(ByVal frm As frmAudioDatabase)
        '---------------------------------------------
        'History: 2004 05 26

        mstrAuDaISOLang = frm.CurISOLangCode
        mstrAuDaYear = frm.txtYear.Text
        mstrAuDaSpeaker = frm.cboSpeaker.Text
        mstrAuDaSex = frm.cboSex.Text
        mstrAuDaCopyright = frm.txtCopyright.Text
        mstrAuDaAdd1 = frm.cboAdd1.Text
        mstrAuDaAdd2 = frm.txtAdd2.Text
        mstrAuDaAdd3 = frm.txtAdd3.Text

        mblnAuDaSaveOldFolderFile = BlnOfChk(frm.chkSaveOldFolderFile)

    End Sub


    ''' <summary>
    ''' Restores the language combo, the selected file in the list, the word and phrase line
    ''' options, the split options, the per-list counts and the audio sources.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As frmAudioList)
        '----------------------------------------
        'History: 2004 06 15 introduced

        SetCbo(frm.cboLang, mstrAuLiLang, True)
        SetLst(frm.lstVFile, mstrAuLiVFile)

        SetChk(frm.chkWrdLinNormal, mblnAuLiWrdLinNormal)
        SetChk(frm.chkWrdGap, mblnAuLiWrdGap)
        SetChk(frm.chkWrdLinForm, mblnAuLiWrdLinForm)
        SetChk(frm.chkWrdLinComment, mblnAuLiWrdLinComment)
        SetChk(frm.chkWrdAddInfo, mblnAuLiWrdAddInfo)

        SetChk(frm.chkPhrLinNormal, mblnAuLiPhrLinNormal)
        SetChk(frm.chkPhrGap, mblnAuLiPhrGap)
        SetChk(frm.chkPhrLinForm, mblnAuLiPhrLinForm)
        SetChk(frm.chkPhrLinComment, mblnAuLiPhrLinComment)
        SetChk(frm.chkPhrAddInfo, mblnAuLiPhrAddInfo)

        SetChk(frm.chkSeparateWrdAndPhr, mblnAuLiSeparateWrdAndPhr)
        SetChk(frm.chkSeparateMaleAndFemale, mblnAuLiSeparateMaleAndFemale)

        ' FromInt and ToInt in GetFromFrm carry the per-list counts as integers through the
        ' numeric text boxes.
        frm.mTxtWrdsPerList.FromInt(mintAuLiWrdsPerList, True)
        frm.mTxtPhrsPerList.FromInt(mintAuLiPhrsPerList, True)

        SetChk(frm.chkUseAudioLists, mblnAuLiUseAudioLists)
        SetChk(frm.chkUseAudioPCM, mblnAuLiUseAudioPCM)
        SetChk(frm.chkUseMedCollInstalled, mblnAuLiUseMedCollInstalled)
        SetChk(frm.chkUseMedCollCommon, mblnAuLiUseMedCollCommon)
        SetChk(frm.chkUseMedCollPrivate, mblnAuLiUseMedCollPrivate)
        SetChk(frm.chkUseDatabase, mblnAuLiUseDatabase)

    End Sub

    Friend Sub GetFromFrm(ByVal frm As frmAudioList)
        '----------------------------------------
        'History: 2004 06 15 introduced

        mstrAuLiLang = StrOfCbo(frm.cboLang)
        ' Unlike the combo read above it, this list read also passes the currently stored file
        ' value to StrOfLst.
        mstrAuLiVFile = StrOfLst(frm.lstVFile, mstrAuLiVFile)

        mblnAuLiWrdLinNormal = BlnOfChk(frm.chkWrdLinNormal)
        mblnAuLiWrdGap = BlnOfChk(frm.chkWrdGap)
        mblnAuLiWrdLinForm = BlnOfChk(frm.chkWrdLinForm)
        mblnAuLiWrdLinComment = BlnOfChk(frm.chkWrdLinComment)
        mblnAuLiWrdAddInfo = BlnOfChk(frm.chkWrdAddInfo)

        mblnAuLiPhrLinNormal = BlnOfChk(frm.chkPhrLinNormal)
        mblnAuLiPhrGap = BlnOfChk(frm.chkPhrGap)
        mblnAuLiPhrLinForm = BlnOfChk(frm.chkPhrLinForm)
        mblnAuLiPhrLinComment = BlnOfChk(frm.chkPhrLinComment)
        mblnAuLiPhrAddInfo = BlnOfChk(frm.chkPhrAddInfo)

        mblnAuLiSeparateWrdAndPhr = BlnOfChk(frm.chkSeparateWrdAndPhr)
        mblnAuLiSeparateMaleAndFemale = BlnOfChk(frm.chkSeparateMaleAndFemale)

        mintAuLiWrdsPerList = frm.mTxtWrdsPerList.ToInt
        mintAuLiPhrsPerList = frm.mTxtPhrsPerList.ToInt

        mblnAuLiUseAudioLists = BlnOfChk(frm.chkUseAudioLists)
        mblnAuLiUseAudioPCM = BlnOfChk(frm.chkUseAudioPCM)
        mblnAuLiUseMedCollInstalled = BlnOfChk(frm.chkUseMedCollInstalled)
        mblnAuLiUseMedCollCommon = BlnOfChk(frm.chkUseMedCollCommon)
        mblnAuLiUseMedCollPrivate = BlnOfChk(frm.chkUseMedCollPrivate)
        mblnAuLiUseDatabase = BlnOfChk(frm.chkUseDatabase)

    End Sub


    ''' <summary>
    ''' Exactly one of the two option buttons is set, depending on the stored flag. GetFromFrm reads
    ''' only optPublic back, so private is implied whenever public is not selected.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As frmAudioMain)
        '----------------------------------------
        'History: 2003 10 31

        If mblnAuMaPublic Then
            SetOpt(frm.optPublic, True)
        Else
            SetOpt(frm.optPrivate, True)
        End If

        ' The string overload of SetCbo selects by text, while the call below passes a stored
        ' index, matching how each combo is read back: by text for the language and by
        ' SelectedIndex for the filter.
        SetCbo(frm.cboLang, mstrAuMaLang, True)

        SetCbo(frm.cboFilter, mintAuMaFilter)

        ' An empty stored path leaves the form's own path text in place; GetFromFrm then stores
        ' that text.
        If Not String.IsNullOrEmpty(mstrAuMaServerPath) Then frm.txtDatabasePath.Text = mstrAuMaServerPath

    End Sub

    Friend Sub GetFromFrm(ByVal frm As frmAudioMain)
        '-------------------------------------------- 
        'History: 2003 10 31

        mblnAuMaPublic = BlnOfOpt(frm.optPublic)
        mstrAuMaLang = StrOfCbo(frm.cboLang)
        mintAuMaFilter = frm.cboFilter.SelectedIndex()
        mstrAuMaServerPath = frm.txtDatabasePath.Text

    End Sub


    ''' <summary>
    ''' Print orientation follows the same two-button pattern as the public/private choice:
    ''' landscape is stored as a flag and portrait is implied when it is False.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As frmAudioPrint)
        '------------------------------------------
        'History: 2006 07 15

        If mblnAuPrLandscape Then
            SetOpt(frm.optLandscape, True)
        Else
            SetOpt(frm.optPortrait, True)
        End If

        ' Column count is an integer, while the title font size, text font size and paragraph
        ' spacing are Singles, each passed through the matching numeric text box.
        frm.mTxtColumns.FromInt(mintAuPrNColumns, True)

        frm.mTxtFontSizeTitle.FromSng(msngAuPrFontSizeTitle, True)
        frm.mTxtFontSizeText.FromSng(msngAuPrFontSizeText, True)
        frm.mTxtParAddText.FromSng(msngAuPrParAddText, True)
        SetChk(frm.chkDrawMarks, mblnAuPrDrawMarks)

    End Sub

    Friend Sub GetFromFrm(ByVal frm As frmAudioPrint)
        '-------------------------------------------- 
        'History: 2006 07 15

        mblnAuPrLandscape = BlnOfOpt(frm.optLandscape)

        mintAuPrNColumns = frm.mTxtColumns.ToInt

        msngAuPrFontSizeTitle = frm.mTxtFontSizeTitle.ToSng
        msngAuPrFontSizeText = frm.mTxtFontSizeText.ToSng
        msngAuPrParAddText = frm.mTxtParAddText.ToSng

        mblnAuPrDrawMarks = BlnOfChk(frm.chkDrawMarks)

    End Sub


    ''' <summary>
    ''' Sets which result columns the view shows, one check box per stored flag; GetFromFrm reads
    ''' the same seven back in the same order.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As frmDBView)

        SetChk(frm.chkResultsValue, mblnViewResultsValue)
        SetChk(frm.chkResultsFirstLearned, mblnViewResultsFirstLearned)
        SetChk(frm.chkResultsLastLearned, mblnViewResultsLastLearned)
        SetChk(frm.chkResultsAge, mblnViewResultsAge)
        SetChk(frm.chkResultsUnits, mblnViewResultsUnits)
        SetChk(frm.chkResultsTutBox, mblnViewResultsTutBox)
        SetChk(frm.chkResultsBook, mblnViewResultsBook)

    End Sub

    Friend Sub GetFromFrm(ByVal frm As frmDBView)

        mblnViewResultsValue = BlnOfChk(frm.chkResultsValue)
        mblnViewResultsFirstLearned = BlnOfChk(frm.chkResultsFirstLearned)
        mblnViewResultsLastLearned = BlnOfChk(frm.chkResultsLastLearned)
        mblnViewResultsAge = BlnOfChk(frm.chkResultsAge)
        mblnViewResultsUnits = BlnOfChk(frm.chkResultsUnits)
        mblnViewResultsTutBox = BlnOfChk(frm.chkResultsTutBox)
        mblnViewResultsBook = BlnOfChk(frm.chkResultsBook)

    End Sub


    ''' <summary>
    ''' Only two check boxes are set for this form, from the stored text-source and
    ''' show-enter-to-vocabulary flags.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As frmDict)
        '-----------------------------------------------
        'History: 2005 12 12
        '2007 12 30 new: mblnDictShowEnterToVoc

        SetChk(frm.chkTextSource, mblnDictTextSource)
        SetChk(frm.chkShowEnterToVoc, mblnDictShowEnterToVoc)

    End Sub

End Class
