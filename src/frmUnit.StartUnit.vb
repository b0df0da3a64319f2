' Turns the unit dialog's settings into a ready-to-run training unit by filling mUnitOpt, the
' mAbfs entry list and several gNotify fields. StartUnit first stores the chosen options in mAct
' and, when allowed, in gUser, and saves the user. It then builds the selection, sorts it, and
' calls StartCMakeMatrix for every selected entry, block and direction. Next it derives time
' limits, mixing or sorting, music, HAPI and puzzle settings. Finally it sets the per-train-type
' counts and gap percentages, and returns True only when the unit can start.
Imports Microsoft.DirectX
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmUnit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when mAbfs holds at least one entry and mUnitOpt is complete for the current
    ''' train type. It returns False when nothing was selected, no entries resulted, a Memo unit
    ''' would exceed 1000 entries, or an exception was caught. The early exits that show a message
    ''' reset the hourglass pointer themselves.
    ''' </summary>
    Private Function StartUnit() As Boolean

        Dim intCurBlock As menuContBlock
        ' Captured once so that the block filter inside the entry loop and the empty-result
        ' message both use the same content block.
        intCurBlock = SelectedContBlock
        Dim eDirecSel As menuDirecSel

        modCommonControl.MousePointerHourglass()

        Try

            'Optionen erfassen

            If mAct.mOpt.mUnitOptCommon.IsActive = False Then mAct.mOpt.mUnitOptCommon.CopyFrom(mCurUnitOptCommon)
            ' The common options are seeded from mCurUnitOptCommon only while inactive, so an
            ' already active set keeps its values before the form overwrites them with the current
            ' train type and content.
            mAct.mOpt.mUnitOptCommon.GetFromFrm(Me, meintCurTrainType, meintCurCont)
            ' Specific options are stored per train type and content pair, so each combination
            ' keeps its own form state.
            mAct.mOpt.mUnitOptSpecific(meintCurTrainType, meintCurCont).GetFromFrm(Me, meintCurLearnMode, mblnTutUnit)
            mAct.mOpt.meintCurTrainType = meintCurTrainType

            If mVF.AllowTranslation Then
                ' Mirrors the mAct updates into gUser so the same choices persist with the user,
                ' which is saved at the SaveUser call below.
                If gUser.mUnitOptCommon.IsActive = False Then gUser.mUnitOptCommon.CopyFrom(mCurUnitOptCommon)
                gUser.mUnitOptCommon.GetFromFrm(Me, meintCurTrainType, meintCurCont)
                gUser.mUnitOptSpecific(meintCurTrainType, meintCurCont).GetFromFrm(Me, meintCurLearnMode, mblnTutUnit)
                gUser.meintCurTrainType = meintCurTrainType
            End If

            Dim intI As Integer
            Dim intK As Integer
            Dim blnTranslation As Boolean
            Dim blnSelSysIsTutSys As Boolean
            Dim eSel As Integer

            modMain.SaveUser(gUser)

            ' Cleared before any field is set, so nothing from a previous unit survives in
            ' mUnitOpt.
            mUnitOpt.Clear()

            mUnitOpt.mblnThisIsTutUnit = mblnTutUnit

            ' Memo, Search and Cross never use a time limit, whatever the checkbox for the current
            ' learn mode says.
            Select Case meintCurTrainType
                Case genuTT.Memo, genuTT.Search, genuTT.Cross
                    mUnitOpt.mblnTimeUse = False
                Case Else
                    mUnitOpt.mblnTimeUse = BlnOfChk(chkTimeUse(meintCurLearnMode))
            End Select

            mUnitOpt.LearnMode = meintCurLearnMode
            Select Case meintCurLearnMode
                Case genuLearnMode.Learn, genuLearnMode.Traz
                    ' In Learn and Traz modes an exam counts as running only when timing is on,
                    ' whereas Exam mode always sets it.
                    mUnitOpt.mblnExamRunning = mUnitOpt.mblnTimeUse
                    ' Uses Is, so the tutorial system applies only when the selected combo item is
                    ' the very mTutSysGroup object and the unit is a tutorial unit.
                    blnSelSysIsTutSys = mblnTutUnit And (cboLearnSys.SelectedItem Is mTutSysGroup)
                    If blnSelSysIsTutSys Then
                        gNotify.Train_mSysGroup = mTutSysGroup
                        mUnitOpt.mshoISysLearn_OLD = 0
                    Else
                        Dim curSysGroup As New clsSysGroup
                        ' Any other choice is wrapped in a new single-system group, and its index
                        ' in gLearnSystems is also kept as a Short in mshoISysLearn_OLD.
                        Dim sys As clsSys = gLearnSystems.CboSelectedSys(cboLearnSys, True, False)
                        Dim intISys As Integer = gLearnSystems.IndexOf(sys)
                        curSysGroup.FromSingleSys(sys, intISys)
                        gNotify.Train_mSysGroup = curSysGroup
                        mUnitOpt.mshoISysLearn_OLD = CShort(intISys)
                    End If
                Case genuLearnMode.Exam
                    mUnitOpt.mblnExamRunning = True
                Case Else
                    UnexpectedCase("")
            End Select

            ' These are read now but used only after the entry loop, when the time limit is
            ' computed.
            Dim blnTimeAllUsed As Boolean = BlnOfOpt(optTimeAllUse(meintCurLearnMode))
            Dim intSecsAll As Integer = mTxtTimeAll(meintCurLearnMode).ToInt
            Dim intSecsVoc As Integer = mTxtTimeVoc(meintCurLearnMode).ToInt
            Dim intSecsSent As Integer = mTxtTimeSent(meintCurLearnMode).ToInt

            mUnitOpt.meintTrainType = meintCurTrainType
            mUnitOpt.mstrTopic = gStatus.mstrTopic

            ' Dictation never counts as translation, even when the content is Translation. This
            ' flag later decides whether direction '3' is random per entry.
            blnTranslation = (meintCurCont = clsAbf.menuCont.Translation And Not (mUnitOpt.meintTrainType = genuTT.Dictation))

            mUnitOpt.mblnHasCont1 = meintCurCont = clsAbf.menuCont.FormOrGap

            gNotify.MedNotFound_mblnDisabled = False

            With mUnitOpt
                .mblnShowIPAQU = False
                .mblnShowIPAAN = False
                .mblnHideTextQU = False
                .mblnHideTextAN = False
            End With

            ' Entry 0 is cleared separately here, before the whole list is cleared further below.
            mAbfs.mAbf(0).Clear()

            Dim sel As New clsSelection
            sel.GetFromFilter(mVF, mAct, True)

            Dim blnMixAbfs As Boolean

            ' Exam and the learning modes each have their own mix checkbox.
            If meintCurLearnMode = genuLearnMode.Exam Then
                blnMixAbfs = BlnOfChk(chkMixAbfExam)
            Else
                blnMixAbfs = BlnOfChk(chkMixAbfLearn)
            End If

            ' An empty selection stops here before any entries are built, so mAbfs stays cleared.
            If sel.Count = 0 Then
                MsgBoxNormal(Ty("Es wurden keine V+einträge für die Lektion ausgewählt.§03952§"), MsgBoxStyle.Exclamation, Ty("V+training§03953§"))
                MousePointerDefault()
                StartUnit = False
                Exit Function
            Else
                ' Mixed units skip sorting the selection, because the finished entry list is
                ' shuffled as a whole with MixAll after the loop.
                If blnMixAbfs Then
                Else
                    If mblnTutUnit Then
                        ' Tutorial units are sorted only when a tutorial sort setting exists;
                        ' otherwise they keep the order GetFromFilter produced.
                        If mAct.mOpt IsNot Nothing AndAlso mAct.mOpt.mstrSetSortTut <> Nothing Then
                            sel.Sort(mVF, mAct, gUser.mTrainResults, mAct.mOpt.mstrSetSortTut, False)
                        End If
                    Else
                        ' Non-tutorial units follow the filter's sort choice, and any value other
                        ' than pseudo-random or user order falls back to sorting by voc ID.
                        Select Case mVF.meintFilterSort
                            Case clsVF.menuFilterSort.ByPseudoRandom
                                sel.SortByRandom(True)
                            Case clsVF.menuFilterSort.ByUserOrder
                                sel.SortByUserOrder(mAct, False)
                            Case Else
                                sel.SortByVocID(False)
                        End Select
                    End If
                End If

            End If

            Dim intSecs(1) As Integer
            Dim intNWrd As Integer
            Dim intNPhr As Integer
            intNWrd = mTxtLimitWrd.ToInt
            intNPhr = mTxtLimitPhr.ToInt

            ' Search and Cross force both form checkboxes on before any entries are built.
            Select Case mUnitOpt.meintTrainType
                Case genuTT.Search, genuTT.Cross
                    SetChk(chkAskSeply(0), True)
                    SetChk(chkAskSeply(1), True)
            End Select


            'damit bei den Abfragen bei der Auswahl .mblnUseEquVoc oder .mblnUseIllegal
            'keine Fehler auftreten:
            mAbfs.Clear()
            mAbfs.mlngWikiRevisionID = mVF.WikiRevisionID

            ' These totals are passed to StartCMakeMatrix on each call and feed the per-item time
            ' limit after the loop.
            Dim intNPhrTotal As Integer
            Dim intNWrdTotal As Integer

            intNPhrTotal = 0
            intNWrdTotal = 0

            ' The selection is walked 1-based; for each entry the inner loop visits the word block
            ' (intK = 0) and then the phrase block (intK = 1).
            For intI = 1 To sel.Count

                For intK = 0 To 1
                    Dim eBlock As clsAbf.menuBlock

                    If intK = 0 Then
                        eBlock = clsAbf.menuBlock.Wrd
                    Else
                        eBlock = clsAbf.menuBlock.Phr
                    End If

                    Dim blnTrain As Boolean

                    ' Decides whether the current block belongs to the chosen content. For
                    ' example, Form trains only the word block, Gap only the phrase block, and
                    ' WrdAndPhr or FormAndGap train both.
                    Select Case intCurBlock
                        Case menuContBlock.Wrd, menuContBlock.Form
                            blnTrain = eBlock = clsAbf.menuBlock.Wrd
                        Case menuContBlock.Phr, menuContBlock.Gap
                            blnTrain = eBlock = clsAbf.menuBlock.Phr
                        Case menuContBlock.WrdAndPhr, menuContBlock.FormAndGap
                            blnTrain = True
                        Case Else
                            UnexpectedCase("")
                            blnTrain = False
                    End Select


                    ' Skipping to the label leaves this block out for the current entry but still
                    ' moves on to the next block.
                    If Not blnTrain Then GoTo Continue3

                    eDirecSel = menuDirecSel.None
                    ' Memo with translation content always asks Lang1ToLang2 and ignores the
                    ' direction setting for the block.
                    If mUnitOpt.meintTrainType = genuTT.Memo And meintCurCont = clsAbf.menuCont.Translation Then
                        eDirecSel = menuDirecSel.Lang1ToLang2
                    Else
                        ' mchrDirecCur holds one direction character per block, indexed by intK. A
                        ' character other than '1' to '4' leaves the direction at None, so no
                        ' entry is built for that block.
                        Select Case mchrDirecCur(intK)
                            Case "1"c
                                eDirecSel = menuDirecSel.Lang1ToLang2
                            Case "2"c
                                eDirecSel = menuDirecSel.Lang2ToLang1
                            Case "3"c
                                ' With translation, '3' picks one direction at random for each
                                ' entry and block, so about half go each way. Without translation
                                ' it builds both directions, like '4'.
                                If blnTranslation Then
                                    If RndBool(0.5) Then
                                        eDirecSel = menuDirecSel.Lang1ToLang2
                                    Else
                                        eDirecSel = menuDirecSel.Lang2ToLang1
                                    End If
                                Else
                                    '16.04.2010: bei Nicht-Dictation ist gApp.Direc = vbDecType.DirecSf immer direktional
                                    'Wechsel also immer 50:50
                                    eDirecSel = menuDirecSel.Both
                                End If
                            Case "4"c
                                eDirecSel = menuDirecSel.Both
                        End Select
                    End If

                    If eDirecSel <> menuDirecSel.None Then

                        ' Both generates two entries for the same selection item and block, first
                        ' Lang1ToLang2 and then Lang2ToLang1.
                        If eDirecSel = menuDirecSel.Lang1ToLang2 Or eDirecSel = menuDirecSel.Both Then
                            StartCMakeMatrix(sel, intI, clsAbf.menuDirec.Lang1ToLang2, eBlock, intNWrd, intNPhr, intSecs, eSel, blnTranslation, intNPhrTotal, intNWrdTotal, blnSelSysIsTutSys)
                        End If

                        If eDirecSel = menuDirecSel.Lang2ToLang1 Or eDirecSel = menuDirecSel.Both Then
                            StartCMakeMatrix(sel, intI, clsAbf.menuDirec.Lang2ToLang1, eBlock, intNWrd, intNPhr, intSecs, eSel, blnTranslation, intNPhrTotal, intNWrdTotal, blnSelSysIsTutSys)
                        End If
                    End If
Continue3:
                Next intK

            Next intI

            ' Records how many entries the unit starts with, before any mixing or sorting; the
            ' split count starts at zero.
            mUnitOpt.mintNAbfStart = mAbfs.Count
            mUnitOpt.mintNAbfSplit = 0

            ' The whole-unit value is multiplied by 60, so an entry of 5 gives a limit of 300
            ' seconds.
            If blnTimeAllUsed Then
                mUnitOpt.mintTimeLimit_sec = 60 * intSecsAll
            Else
                ' Otherwise the limit is the sum of the per-item times multiplied by the running
                ' totals that were passed to StartCMakeMatrix during the loop.
                mUnitOpt.mintTimeLimit_sec = intSecsVoc * intNPhrTotal + intSecsSent * intNWrdTotal
            End If


            mUnitOpt.mblnShowRestVocF = BlnOfChk(chkShowRest(0))
            mUnitOpt.mblnShowRestSentF = BlnOfChk(chkShowRest(1))

            ' No entries can result even from a non-empty selection, for example when the entries
            ' lack forms or gaps for the chosen content block.
            If mAbfs.Count = 0 Then

                Dim strWrongAbfSen As String

                Select Case intCurBlock
                    Case menuContBlock.Wrd
                        strWrongAbfSen = Ty("Die für diese Lektion ausgewählten V+einträge enthalten keine V+n{{keywords}}.§07141§")
                    Case menuContBlock.Phr
                        strWrongAbfSen = Ty("Die für diese Lektion ausgewählten V+einträge enthalten keine Sätze.§07142§")
                    Case menuContBlock.WrdAndPhr
                        strWrongAbfSen = Ty("Die für diese Lektion ausgewählten V+einträge enthalten keine V+n{{keywords}} oder Sätze.§07143§")
                    Case menuContBlock.Form
                        strWrongAbfSen = Ty("Die für diese Lektion ausgewählten V+einträge enthalten keine Formen in den V+n{{keywords}} dieser Sprache.§03958§")
                    Case menuContBlock.Gap
                        strWrongAbfSen = Ty("Die für diese Lektion ausgewählten V+einträge enthalten keine Lücken in den Sätzen dieser Sprache.§03959§")
                    Case menuContBlock.FormAndGap
                        strWrongAbfSen = Ty("Die für diese Lektion ausgewählten V+einträge enthalten keine Formen oder Lücken in dieser Sprache.§03957§")
                    Case Else
                        UnexpectedCase("")
                        strWrongAbfSen = ""
                End Select
                ' The final text is a general heading, the block-specific reason, and a hint to
                ' change the content settings, separated by blank lines.
                strWrongAbfSen = Ty("Zu diesen Einstellungen konnte kein Lernstoff gefunden werden!§03961§") &
                    vbCrLf & vbCrLf &
                    strWrongAbfSen
                strWrongAbfSen = strWrongAbfSen & vbCrLf & vbCrLf &
                    Ty("Bitte ändern Sie die Einstellungen in der Registerkarte 'Lerninhalt'.§03962§")

                ' Switches to the content tab only when that page is present in the tab control.
                If tabUnit.TabPages.Contains(tpgContent) Then tabUnit.SelectedTab = tpgContent

                MsgBoxNormal(strWrongAbfSen, MsgBoxStyle.Exclamation, Ty("V+training§03963§"))
                MousePointerDefault()
                StartUnit = False
                Exit Function

            Else
                If blnMixAbfs Then
                    ' Mixing happens before the join or separate sort below, so that sort option
                    ' is applied to the shuffled list.
                    mAbfs.MixAll()
                End If

                ' Values 1 to 6 choose a sort kind and which block comes first; 0 and any other
                ' value keep the current order.
                Select Case gOptionsOpt.mintSortWrdAndPhr
                    Case 0 'nichts
                    Case 1
                        mAbfs.SortSeparateBlocks(clsAbf.menuBlock.Wrd)
                    Case 2
                        mAbfs.SortSeparateBlocks(clsAbf.menuBlock.Phr)
                    Case 3
                        mAbfs.SortJoinEntries(clsAbf.menuBlock.Wrd)
                    Case 4
                        mAbfs.SortJoinEntries(clsAbf.menuBlock.Phr)
                    Case 5
                        mAbfs.SortWrdAndPhr(clsAbf.menuBlock.Wrd)
                    Case 6
                        mAbfs.SortWrdAndPhr(clsAbf.menuBlock.Phr)
                End Select
            End If

            mblnCancel = False

            gMusic.Play(clsMusic.menuEvent.Train, gOptionsOpt, gUser, mUnitOpt.meintTrainType)


            ' HAPI starts only when its panel is visible and its checkbox is ticked; otherwise
            ' both HAPI fields are reset so no earlier setting carries over.
            If mblnPnlHAPIVis And BlnOfChk(chkHAPIUse) Then

                mUnitOpt.mstrHapiInitSum = mstrHAPIInitSum
                gHAPI.InitAndCalibrate(mUnitOpt, gOptionsOpt, gMusic, gUser, gfrmFrame.lblStatus, gUser.Path(clsFile.menuFolder.Data_Hapi))

            Else
                mUnitOpt.mblnHapiUse = False
                mUnitOpt.mstrHapiInitSum = ""
            End If

            ' Reserves a save file for this unit, keyed by the train file and whether it is a
            ' tutorial unit.
            gNotify.Train_mstrSaveUnitPathFile = gUser.SaveUnitFreeFile(mVF.mstrTrainFile, mblnTutUnit)
            ' The save date is set two days before now, so it is already older than the begin time
            ' set just after it.
            gNotify.Train_mdtmSaveUnitDate = Now.Subtract(New TimeSpan(2, 0, 0, 0))

            mUnitOpt.mdtmBeginDateTime = Now

            With mUnitOpt
                Select Case .meintTrainType
                    Case genuTT.Search, genuTT.Cross
                        ' The combo index maps 0, 1 and 2 to square, hexagon and octagon puzzle
                        ' fields.
                        Select Case cboPuzzleFieldForm.SelectedIndex
                            Case 0
                                .meintPuzzleFieldForm = clsCrossField.menuType.Square
                            Case 1
                                .meintPuzzleFieldForm = clsCrossField.menuType.Hexagon
                            Case 2
                                .meintPuzzleFieldForm = clsCrossField.menuType.Octagon
                            Case Else
                                UnexpectedCase("")
                        End Select
                        .mintPuzzleFieldSizeX = mTxtPuzzleFieldSizeX.ToInt
                        .mintPuzzleFieldSizeY = mTxtPuzzleFieldSizeY.ToInt

                        .mblnPuzzleUseAll = BlnOfChk(chkPuzzleUseAll)
                        .mblnPuzzleCapitals = BlnOfChk(chkPuzzleCapitals)
                        .mblnPuzzleReverse = BlnOfChk(chkPuzzleReverse)


                        .mblnPuzzleStyleSens = BlnOfChk(chkPuzzleStyleSens)
                        .mblnPuzzleAllowTwins = BlnOfChk(chkPuzzleAllowTwins)

                        .mblnPuzzleCutComma = BlnOfChk(chkPuzzleCutComma)
                End Select
            End With

            ' Search and Cross are complete at this point and return True without the count and
            ' gap settings below.
            Select Case mUnitOpt.meintTrainType
                Case genuTT.Search, genuTT.Cross
                    StartUnit = True
                Case Else
                    With mUnitOpt
                        ' Zeroed as a default for all remaining types; Connect, MChoice, Train,
                        ' Dictation and Super set their own values below.
                        .mshoGapPercKeyb = 0
                        .mshoGapPercSc = 0
                        .mshoGapPercLc = 0
                    End With

                    If mUnitOpt.meintTrainType = genuTT.Memo Then
                        ' Memo accepts at most 1000 entries. Above that, the function leaves
                        ' without setting StartUnit, so it returns False.
                        If mAbfs.Count > 1000 Then
                            MousePointerDefault()
                            MsgBoxWithProgramTitle(Tx(Ty("Sie können maximal ~1 V+einträge für das Memo-Spiel auswählen!§03964§"), CultStr(1000)), MsgBoxStyle.OkOnly)
                            Exit Function
                        End If
                        mblnCancel = False
                        StartUnit = True
                        Exit Function
                    End If

                    Select Case mUnitOpt.meintTrainType
                        Case genuTT.Connect
                            With mUnitOpt
                                .mshoNConQuR = mNudConPairs.ToSho
                                ' Connect uses the same number of right items on the question and
                                ' answer sides.
                                .mshoNConAnR = mUnitOpt.mshoNConQuR
                            End With

                            ' Right and wrong items together are capped at 20 per side. For
                            ' example, 6 pairs allow at most 14 wrong items, so the range is
                            ' narrowed before the wrong counts are read.
                            mTxtConWrongL.msngMaxValue = CShort(20 - mUnitOpt.mshoNConQuR)
                            mTxtConWrongR.msngMaxValue = CShort(20 - mUnitOpt.mshoNConAnR)

                            With mUnitOpt
                                .mshoNConQuW = mTxtConWrongL.ToSho
                                .mshoNConAnW = mTxtConWrongR.ToSho

                                .mshoGapPercKeyb = 0
                                .mshoGapPercSc = 100
                                .mshoGapPercLc = 0

                                .mstrCatMatch = ""
                            End With

                        Case genuTT.MChoice
                            With mUnitOpt
                                ' Multiple choice always shows one right question and one right
                                ' answer; the alternatives field sets only the wrong answers.
                                .mshoNConQuR = 1
                                .mshoNConAnR = 1

                                .mshoNConQuW = 0
                                .mshoNConAnW = mTxtMcnAlt.ToSho

                                .mshoGapPercKeyb = 0
                                .mshoGapPercSc = 100
                                .mshoGapPercLc = 0


                            End With

                            Dim strCatMatchOv As String
                            strCatMatchOv = ""
                            ' Joins the captions of every checked category and ends each with "/",
                            ' so checking two items gives "A/B/", and none gives an empty string.
                            If Me.lstCatMatch.Items.Count > 0 Then
                                For intI = 0 To Me.lstCatMatch.Items.Count - 1
                                    If lstCatMatch.GetItemChecked(intI) Then
                                        strCatMatchOv = strCatMatchOv & ObjStr(lstCatMatch.Items(intI), "", "") & "/"
                                    End If
                                Next intI
                            End If
                            mUnitOpt.mstrCatMatch = strCatMatchOv

                        Case genuTT.View
                            With mUnitOpt
                                .mshoNConQuR = mNudViewPairs.ToSho
                                .mshoNConAnR = .mshoNConQuR

                                .mshoNConQuW = 0
                                .mshoNConAnW = 0

                                .mstrCatMatch = ""

                            End With
                    End Select

                    Select Case mUnitOpt.meintTrainType
                        Case genuTT.View, genuTT.Connect, genuTT.MChoice
                            With mUnitOpt
                                ' The totals add right and wrong items per side. For example,
                                ' MChoice with 3 alternatives gives 1 question, 4 answers and 5
                                ' pictures in all.
                                .mshoNConQu = CShort(mUnitOpt.mshoNConQuR + mUnitOpt.mshoNConQuW)
                                .mshoNConAn = CShort(mUnitOpt.mshoNConAnR + mUnitOpt.mshoNConAnW)

                                .mshoNConPic = CShort(mUnitOpt.mshoNConQu + mUnitOpt.mshoNConAn)
                            End With

                    End Select

                    Select Case mUnitOpt.meintTrainType
                        Case genuTT.Train
                            Dim intLastPerc As Integer
                            'Geändert am 29.04.06
                            intLastPerc = 0
                            ' The three scrollbar values are weights, not percentages. If all are
                            ' zero, keyboard input gets 100 percent.
                            For intI = 0 To 2
                                intLastPerc = intLastPerc + CInt(Me.hsbGapPerc(intI).Value)
                            Next intI
                            If intLastPerc = 0 Then
                                mUnitOpt.mshoGapPercKeyb = 100
                                mUnitOpt.mshoGapPercSc = 0
                                mUnitOpt.mshoGapPercLc = 0
                            Else
                                ' Each weight is scaled to its share of the sum and rounded half
                                ' up. For example, 30, 30 and 0 give 50, 50 and 0, but 1, 1 and 1
                                ' give 33 each, which totals 99.
                                mUnitOpt.mshoGapPercKeyb = CShort(Int(Me.hsbGapPerc(0).Value / intLastPerc * 100 + 0.5))
                                mUnitOpt.mshoGapPercSc = CShort(Int(Me.hsbGapPerc(1).Value / intLastPerc * 100 + 0.5))
                                mUnitOpt.mshoGapPercLc = CShort(Int(Me.hsbGapPerc(2).Value / intLastPerc * 100 + 0.5))
                            End If

                        Case genuTT.Dictation
                            With mUnitOpt
                                .mshoGapPercKeyb = 100
                                .mshoGapPercSc = 0
                                .mshoGapPercLc = 0
                            End With
                        Case genuTT.Super
                            With mUnitOpt
                                .mshoGapPercKeyb = 100
                                .mshoGapPercSc = 0
                                .mshoGapPercLc = 0
                            End With

                            ' Super units also take their time settings and the keep-question
                            ' option from the form.
                            mUnitOpt.GetSuperTimeFromFrm(Me)
                            mUnitOpt.mblnSuperKeepQu = BlnOfChk(chkSuperKeepQu)

                    End Select

                    Select Case mUnitOpt.meintTrainType
                        Case genuTT.MChoice
                            With mUnitOpt
                                .mblnAltWrong = BlnOfChk(chkAltWrong)
                                .mblnAltMisGen = BlnOfOpt(optAltMisGen)
                                .mblnAltMisGenIfNec = BlnOfChk(chkAltIfNec)

                                ' MChoice uses a fixed number of alternatives unless "if
                                ' necessary" is ticked, and that number is the wrong answers plus
                                ' the right one, so 3 wrong give 4.
                                .mblnGapFixAltNumUse = Not BlnOfChk(chkAltIfNec)
                                .mshoGapFixAltNum = CShort(mUnitOpt.mshoNConAnW + 1)

                                .mblnGapAddWrongUse = False
                                .mshoGapAddWrong = 0
                            End With
                        Case genuTT.Connect
                            With mUnitOpt
                                .mblnAltWrong = BlnOfChk(chkAltWrong)
                                .mblnAltMisGen = BlnOfOpt(optAltMisGen)
                                ' Connect always generates alternatives when needed and always
                                ' fixes their number at the wrong count plus one.
                                .mblnAltMisGenIfNec = True

                                .mblnGapFixAltNumUse = True
                                .mshoGapFixAltNum = CShort(mUnitOpt.mshoNConAnW + 1)

                                .mblnGapAddWrongUse = False
                                .mshoGapAddWrong = 0
                            End With

                        Case genuTT.View

                            With mUnitOpt
                                .mblnAltWrong = False
                                .mblnAltMisGen = False
                                .mblnAltMisGenIfNec = True

                                .mblnGapFixAltNumUse = False
                                .mshoGapFixAltNum = 0

                                .mblnGapAddWrongUse = False
                                .mshoGapAddWrong = 0
                            End With
                        Case genuTT.Super, genuTT.Train, genuTT.Dictation
                            With mUnitOpt
                                ' Wrong alternatives are used unless mis-generation is on without
                                ' its "if necessary" option; in that case only generated ones are
                                ' used.
                                .mblnAltWrong = (Not BlnOfChk(chkGapMisGenUse)) Or BlnOfChk(chkGapMisGenIfNec)
                                .mblnAltMisGen = BlnOfChk(chkGapMisGenUse)
                                .mblnAltMisGenIfNec = BlnOfChk(chkGapMisGenIfNec)

                                .mblnGapFixAltNumUse = BlnOfChk(chkGapFixAltNumUse)
                                .mshoGapFixAltNum = mTxtGapFixAltNum.ToSho

                                .mblnGapAddWrongUse = BlnOfChk(chkGapAddWrongUse)
                                .mshoGapAddWrong = mTxtGapAddWrong.ToSho
                            End With
                    End Select

                    StartUnit = True
            End Select


        Catch ex As Exception
            ' Any exception is reported at medium level, and the function returns False unless
            ' StartUnit had already been set.
            ErrorMsg(genuErrorLevel.Medium, ex, "", Ty("Fehler{{error}} bei der Vorbereitung der Lektion§03965§"))

        End Try

    End Function

End Class
