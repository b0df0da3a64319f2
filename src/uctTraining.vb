' A user control that runs one training unit: it shows question, answer, translation and choice
' texts in picture boxes, moves through the unit's entries, and keeps progress statistics and
' either an exam state or a box-graph state. The constructor builds fixed lookup tables that link
' each content type to its picture box, scrollbar, view object, fill-in focus and side of the
' control panel. CallShow must run before FormShown: it binds the act, unit options and entries,
' resets or keeps counters depending on whether the unit continues, and then shows the control in
' the frame. FormShown then asks for the first entry.
Partial Friend Class uctTraining
    Inherits System.Windows.Forms.UserControl
    Implements IMediaForm
#Region "Fälle PICTEXT"
    Public Sub New()

        ' Dieser Aufruf ist für Designer erforderlich.
        InitializeComponent()
        ' Runs right after the designer setup and before any of the control arrays below are
        ' filled.
        clsMonoProblem.InitializeComponent2(Me)

        ' These values index picText, vsbText and meintCTOfPic, so the same slot number always
        ' refers to the same pane; vsbText has only the first four slots, as the two HAPI panes
        ' get no scrollbar here.
        mshoPicQU = 0
        mshoPicAN = 1
        mshoPicTR = 2
        mshoPicMC = 3

        mshoPicHAPIGiven = 4
        mshoPicHAPIUser = 5

        mmuStyle(0) = mmuStyle_0

        picText(mshoPicQU) = picTextQU
        picText(mshoPicAN) = picTextAN
        picText(mshoPicTR) = picTextTR
        picText(mshoPicMC) = picTextMC

        picText(mshoPicHAPIGiven) = picHAPIGiven
        picText(mshoPicHAPIUser) = picHAPIUser

        vsbText(mshoPicQU) = vsbTextQU
        vsbText(mshoPicAN) = vsbTextAN
        vsbText(mshoPicTR) = vsbTextTR
        vsbText(mshoPicMC) = vsbTextMC


        mSpecialChar = New clsSpecialChar(picSpecialChar) '1110


        ' Stays False while the designer sets Size and ClientSize unless early start-up has
        ' finished; the property overrides below pass this flag on to the auto-scale helpers.
        mblnInitializeDone = modMain.EarlyInitializeDone

        'Add any initialization after the InitializeComponent() call.
        mGraphData = New clsGraphData(gColors.Item(clsColors.menuType.SystemControl))
        mUnitStat = New clsUnitStat(pnlInfo)

        mVPLayoutArgs(modMain.genuCT.QU) = New clsVPLayoutArgs(modMain.genuCT.QU)
        mVPLayoutArgs(modMain.genuCT.AN) = New clsVPLayoutArgs(modMain.genuCT.AN)
        mVPLayoutArgs(modMain.genuCT.TR) = New clsVPLayoutArgs(modMain.genuCT.TR)
        mVPLayoutArgs(modMain.genuCT.MC) = New clsVPLayoutArgs(modMain.genuCT.MC)

        mVP(modMain.genuCT.QU) = New clsVP
        mVP(modMain.genuCT.AN) = New clsVP
        mVP(modMain.genuCT.TR) = New clsVP
        mVP(modMain.genuCT.MC) = New clsVP

        With mControlBlock
            .Init0(ToolTip1, pnlControls)
            .Init1(cmdSolve, cmdRight, cmdWrong, cmdLearned, mmuControlSolve, mmuControlRight, mmuControlWrong, mmuControlLearned)
            .Init2(cmdSolve2, cmdRight2, cmdWrong2, cmdLearned2, mmuSepControl2, mmuControlSolve2, mmuControlRight2, mmuControlWrong2, mmuControlLearned2)
            .InitSuper(cmdSuperPauseResume, cmdSuperRight, cmdSuperWrong, cmdSuperLearned, mmuSepControlSuper, mmuControlSuperPauseResume, mmuControlSuperRight, mmuControlSuperWrong, mmuControlSuperLearned)
            .InitRecord(cmdRecordLarge, cmdReplayLarge, cmdRecordSmall, cmdReplaySmall, mmuSepControlRecord, mmuControlRecord, mmuControlReplay, clsControlBlock.menuRecordSize.Small)
            .InitAddInfo(cmdAddInfoQ1, cmdAddInfoQ2, cmdAddInfoA1, cmdAddInfoA2, mmuSepControlAddQ, mmuControlAddInfoQ1, mmuControlAddInfoQ2, mmuControlAddInfoA1, mmuControlAddInfoA2)
            .InitAddSent(cmdAddSentQ1, cmdAddSentQ2, cmdAddSentA1, cmdAddSentA2, mmuSepControlAddA, mmuControlAddSentQ1, mmuControlAddSentQ2, mmuControlAddSentA1, mmuControlAddSentA2)
            .InitAudio(cmdAudioQ1, cmdAudioQ2, cmdAudioA1, cmdAudioA2, mmuSepControlAddA, mmuControlAudioQ1, mmuControlAudioQ2, mmuControlAudioA1, mmuControlAudioA2)
        End With
        mAbfForm = New clsAbfForm(picBox, pnlControls, pnlInfo, cmdExamEval)
        mFader = New clsTrainingFader

        With mUnitStat
            .InitAddLabels(lblInfo_0, lblImgInfoCapt_0, lblInfoCapt_0, lblLinInfoHor_0, lblLinInfoVert_0)
            .InitAddLabels(lblInfo_1, lblImgInfoCapt_1, lblInfoCapt_1, lblLinInfoHor_1, lblLinInfoVert_1)
            .InitAddLabels(lblInfo_2, lblImgInfoCapt_2, lblInfoCapt_2, lblLinInfoHor_2, lblLinInfoVert_2)
            .InitAddLabels(lblInfo_3, lblImgInfoCapt_3, lblInfoCapt_3, lblLinInfoHor_3, lblLinInfoVert_3)
            .InitAddLabels(lblInfo_4, lblImgInfoCapt_4, lblInfoCapt_4, lblLinInfoHor_4, lblLinInfoVert_4)
            .InitAddLabels(lblInfo_5, lblImgInfoCapt_5, lblInfoCapt_5, lblLinInfoHor_5, lblLinInfoVert_5)
        End With

        mstrKEY_CHOICE = modMain.Ty("1234567890abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ§03517§")

        mUctInfo = New clsUctInfo(Me, modForms.genuForm.Training, clsUctInfo.menuParentForm.Frame, "", mnsMain)

        modMain.Ty(Me, ToolTip1, modForms.genuForm.Training, clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, modForms.genuForm.Training, clsColors.menuResolveMode.FirstTime)
        mUnitStat.InitializeLinColor(gColors.Item(clsColors.menuType.TrainStatLine))

        ' mshoPicOfCT and meintCTOfPic are inverse maps, content type to pane and pane to content
        ' type; adding a content type needs entries in both, or lookups in one direction miss.
        mshoPicOfCT(modMain.genuCT.QU) = mshoPicQU
        mshoPicOfCT(modMain.genuCT.AN) = mshoPicAN
        mshoPicOfCT(modMain.genuCT.MC) = mshoPicMC
        mshoPicOfCT(modMain.genuCT.TR) = mshoPicTR

        mshoPicOfCT(modMain.genuCT.HAPIGiven) = mshoPicHAPIGiven
        mshoPicOfCT(modMain.genuCT.HAPIUser) = mshoPicHAPIUser

        meintCTOfPic(mshoPicQU) = modMain.genuCT.QU
        meintCTOfPic(mshoPicAN) = modMain.genuCT.AN
        meintCTOfPic(mshoPicTR) = modMain.genuCT.TR
        meintCTOfPic(mshoPicMC) = modMain.genuCT.MC

        meintCTOfPic(mshoPicHAPIGiven) = modMain.genuCT.HAPIGiven
        meintCTOfPic(mshoPicHAPIUser) = modMain.genuCT.HAPIUser

        ' Picks the side of the control panel used for each content type; MC gets no entry, and
        ' the AN entry is overwritten in every CallShow depending on whether a translation may be
        ' shown.
        meintControlsOfCT(modMain.genuCT.QU) = menuControls.Left
        meintControlsOfCT(modMain.genuCT.AN) = menuControls.Right
        meintControlsOfCT(modMain.genuCT.TR) = menuControls.Right

        mFillInFocusOfCT(modMain.genuCT.QU) = New clsFillInFocus(modMain.genuCT.QU, picTextQU, vsbTextQU)
        mFillInFocusOfCT(modMain.genuCT.AN) = New clsFillInFocus(modMain.genuCT.AN, picTextAN, vsbTextAN)
        mFillInFocusOfCT(modMain.genuCT.TR) = New clsFillInFocus(modMain.genuCT.TR, picTextTR, vsbTextTR)
        mFillInFocusOfCT(modMain.genuCT.MC) = New clsFillInFocus(modMain.genuCT.MC, picTextMC, vsbTextMC)

        mintMMmuStyle = 0

        ' Remembers the designer position and size of the input box so it can be laid out again
        ' from these pixel values later.
        mintRtfTransL_Px = rtfInput.Left
        mintRtfTransT_Px = rtfInput.Top
        mintRtfTransW_Px = rtfInput.Width
        mintRtfTransH_Px = rtfInput.Height

        picTextQU.Cursor = System.Windows.Forms.Cursors.Default
        picTextAN.Cursor = System.Windows.Forms.Cursors.Default

        ' Only set once every table above is filled, so size changes before this point are treated
        ' as happening during start-up.
        mblnInitializeDone = True
    End Sub
#End Region
#Region "Fall graphtype"
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vUnitOpt As clsUnitOpt, ByVal vblnContinueUnit As Boolean)
        Dim vintIn As Integer
        Dim vAbf As clsAbf
        Dim vshoSolveSum As Short
        Dim mmu As System.Windows.Forms.ToolStripMenuItem
        Dim vintJ As Integer
        Dim strT As String
        Dim vFile As clsFile
        Me.mAct = vAct
        Me.mVF = vAct.mVF
        Me.mUnitOpt = vUnitOpt
        Me.mAbfs = vUnitOpt.mAbfs
        mblnTranslationVisible = False

        mblnGameRunning = False
        '6501062525
        If mUnitOpt.IsTraz Then
            ' The game object is created on the first Traz run only and reused afterwards; each
            ' call reloads it from the user's personal Traz file with the stored highscore.
            vFile = New clsFile(gInstallInfo, clsFile.menuLocation.Personal, clsFile.menuType.Traz, gUser, True)
            If mGame Is Nothing Then
                mGame = New Vokabeltrainer.BreakOut.clsGame(Vokabeltrainer.BreakOut.clsGame.menuClient.Training, pnlGame, picScreen, picInfo, ToolTip1, gUser.mstrName)
            End If
            mintLastAnswerPercentage = 100
            mGame.CallShow(vFile.PathFile, True, gUser.mTrazHighscore)
        End If
        Try

            Select Case mUnitOpt.meintTrainType
                Case genuTT.Super : mUctInfo.Title = Ty("Superlearning§06512§") '6512Superlernen
                Case genuTT.Train : mUctInfo.Title = Ty("Trainieren§06513§") '6513Trainieren
                Case genuTT.Dictation : mUctInfo.Title = Ty("Diktat§06514§") '6514Diktat
                Case genuTT.Speak : mUctInfo.Title = Ty("Hören & Sprechen§08537§")
                Case Else : UnexpectedCase("")
            End Select
            ' Or in VB always evaluates both sides, so HasCont is called even for dictation or
            ' speaking; a True result moves the answer controls to the left side below.
            mblnMayShowTranslation = (mAbfs.HasCont(clsAbf.menuCont.FormOrGap) Or (mUnitOpt.meintTrainType = genuTT.Dictation) Or (mUnitOpt.meintTrainType = genuTT.Speak))
            If mblnMayShowTranslation Then
                meintControlsOfCT(modMain.genuCT.AN) = menuControls.Left
            Else
                meintControlsOfCT(modMain.genuCT.AN) = menuControls.Right

            End If

            mblnTranslationVisible = False
            OptionsSet()
            gfrmFrame.HelpOnFileRefresh()

            picTextQU.Cursor = System.Windows.Forms.Cursors.Default
            picTextAN.Cursor = System.Windows.Forms.Cursors.Default

            mControlBlock.DisableInfo()
            mControlBlock.DisableSent()
            mControlBlock.DisableAudio(gOptionsOpt)

            clsMedia.ClearReplayStacks()

            mmuSettings.Visible = gShow.Options
            mmuOptions.Visible = gShow.Options

            mmuSelStyle.Visible = gShow.Training_SelStyle
            mmuTut.Visible = gShow.Training_TutRemove

            ' Grows mmuStyle on demand and reuses old items, so menu items are never removed, only
            ' hidden. Example: mmuStyle holds only index 0 and the file has 3 styles, so index 0
            ' is reused, items 1 and 2 are created and mintMMmuStyle becomes 2; a later file with
            ' 1 style relabels item 0 and hides items 1 and 2.
            If gShow.Training_SelStyle Then
                With mVF.Stys
                    For vintIn = 0 To (.mintStyAdd1 - 1)
                        If vintIn <= mintMMmuStyle Then
                            mmu = mmuStyle(vintIn)
                        Else
                            mintMMmuStyle = vintIn
                            ' Preserve keeps the items already in the drop-down and their Click
                            ' handlers; without it, earlier items would be lost from the array but
                            ' stay in the menu.
                            ReDim Preserve mmuStyle(mintMMmuStyle)
                            mmuStyle(vintIn) = New System.Windows.Forms.ToolStripMenuItem()
                            mmu = mmuStyle(vintIn)
                            mmu.Name = "mmuStyle_" & DataStr(vintIn)
                            mmuSelStyle.DropDownItems.Add(mmu)
                            AddHandler mmu.Click, AddressOf mmuStyle_Click
                        End If
                        strT = "&" & .mSty(vintIn).mstrShortcut & " = " & gUserInterface.Translate(.mSty(vintIn).mstrStyleName, clsUserInterface.menuTranslationType.clsSty_mstrStyleName)
                        mmu.Text = strT
                        mmu.Visible = True '11010434344
                    Next vintIn
                    mintNMmuStyle = .mintStyAdd1
                    If mintMMmuStyle >= .mintStyAdd1 Then
                        For vintIn = .mintStyAdd1 To mintMMmuStyle
                            mmuStyle(vintIn).Visible = False
                        Next
                    End If
                End With
            End If
            ' Only a fresh non-exam run drops the learning graph state and takes a new box system
            ' from the global notify object; a continued unit keeps both.
            If Not vblnContinueUnit And Not mUnitOpt.IsExam Then
                mGraphStateLearn.Clear()
                mSysGroup = gNotify.Train_mSysGroup

            End If
            ' Views and text panes are cleared on every call, even when continuing, so no text
            ' from the previous entry stays on screen.
            mVP(modMain.genuCT.QU).Clear()
            mVP(modMain.genuCT.AN).Clear()
            mVP(modMain.genuCT.TR).Clear()
            mVP(modMain.genuCT.MC).Clear()
            ClearText(modMain.genuCT.QU)
            ClearText(modMain.genuCT.AN)
            ClearText(modMain.genuCT.TR)
            ClearText(modMain.genuCT.MC)
            ClearText(modMain.genuCT.HAPIGiven)
            ClearText(modMain.genuCT.HAPIUser)

            mGraphStateLearn.mblnVisible = False
            rtfInput.Visible = False
            mHAPINet = Nothing
            picAvi.Visible = False
            picBitmap.Visible = False
            rtfDisplay.Visible = False

            ' Resets the four next-due superlearning dates to the minimum date value, slots 0 to
            ' 3.
            For vshoSolveSum = 0 To 3
                mdtmNextSuperDate(vshoSolveSum) = modCommonVar.DtmMinValue
            Next
            mblnPerCentActive = False

            ShowPercent()  'AskNext

            mIndex = Nothing
            mstrIndexPathFile = ""
            '5300110906
            Positions()
            ' A continued unit keeps its counters but restarts the last-asked tracking, and
            ' ValidIndex brings the stored next index back into the valid range of the current
            ' entry list.
            If vblnContinueUnit Then
                mUnitOpt.mshoActive_OLD = 0
                mUnitOpt.mintLastAsked = 0 '5108311459
                mUnitOpt.mintAskNext = mAbfs.ValidIndex(mUnitOpt.mintAskNext) '6601142243
            Else
                If mUnitOpt.IsExam Then
                    ' Sized Count + 1 so entries can be addressed by their 1-based number; slot 0
                    ' is not used by the loop.
                    ReDim mFillInsOfAbf(mAbfs.Count)
                    For vintJ = 1 To mAbfs.Count
                        mFillInsOfAbf(vintJ) = Nothing
                    Next
                End If
                mUnitOpt.mintAsked = 0
                mUnitOpt.mintLearned = 0
                mUnitOpt.mintPoints = 0


                mUnitOpt.mintTimeSum = 0
                '54103251635
                mUnitOpt.mintLastAsked = 0
                mUnitOpt.mintNPostPoned = 0
                mUnitOpt.mstrPostPone = ""
                mUnitOpt.msngProgress = 0 '540151204

                mToAsk.Clear()
                '5005171823
                If mUnitOpt.IsExam Then
                    ' Exams always start again at the first entry, while a fresh training run
                    ' leaves mintAskNext as it was.
                    mUnitOpt.mintAskNext = 1 '5003192356
                End If

            End If

            If mUnitOpt.IsExam Then
                mExam.Initialize(mAbfs.Count, mUnitOpt.meintTrainType, mUnitOpt.IsRunningExam)
                mExam.CurTask = 0
            Else
                mGraphStateLearn.mblnVisible = False
                ' Rebuilds the box graph for the current box count at the picBox client size; the
                ' graph is hidden while this runs and only made visible again after the highlight
                ' is reset and the jump is disposed.
                mGraphData.Calc(gGraphStyleLearn, mSysGroup.BoxCount, False, False, picBox.ClientRectangle.Width, picBox.ClientRectangle.Height, picBox.BackColor, 3) '5301292231
                With mGraphStateLearn
                    .mintHighlightBox = -1 '5302041503
                    .DisposeJump() '5301292241
                    .mblnVisible = True '5302140025
                End With
            End If
            cmdExamEval.Visible = mUnitOpt.IsRunningExam

            ' The exam offset time and the break time both start now, so a time limit or a break
            ' counts from when the unit is shown.
            mUnitOpt.mdtmExamOffsetDateTime = Now
            tmrExam.Interval = 100
            ' And binds tighter than Or, so the timer runs when time use and a running exam are
            ' both on, or whenever the exact train type is Super, whatever the exam flags are.
            tmrExam.Enabled = mUnitOpt.mblnTimeUse And mUnitOpt.mblnExamRunning Or (meintExactTrainType = menuExactTrainType.Super)
            mdtmLastBreakDate = Now
            mdtmTmrExamPausedByTraz = Now '7400101200
            mblnShowSpChEngaged = False '7508470910
            ' Fills the whole unit with random results without asking anything: about 80 % of
            ' entries go to the learned box with random mistake, try and time values, and the rest
            ' go back to box 1.
            If gNotify.Training_mblnCheat Then
                mUnitOpt.mintAsked = mAbfs.Count
                Dim vintMaxTry As Integer '7304021046

                Dim vintMaxTime As Integer
                vintMaxTry = 2 + modCommonVar.RndInt(0, 10)
                vintMaxTime = 120 + modCommonVar.RndInt(0, 400)
                For vintJ = 1 To mUnitOpt.mintAsked
                    vAbf = mAbfs.mAbf(vintJ)
                    If modCommonVar.RndBool(0.8) Then
                        mUnitOpt.mintLearned += 1
                        With vAbf
                            .mintBox = mSysGroup.BoxLearned
                            .mintMis = 75 * modCommonVar.RndInt(0, vintMaxTry)
                            ' Example: mintMis = 75 * 2 = 150 and RndInt returns 1, so 150 / 100 +
                            ' 3 = 4.5; CInt rounds halves to the even number, giving 4 tries.
                            .mintTry = CInt(vAbf.mintMis / 100.0 + 3 * modCommonVar.RndInt(0, vintMaxTry))
                            .mintTime = vAbf.mintTry * modCommonVar.RndInt(0, vintMaxTime) '25300230709
                        End With
                        mUnitOpt.mintTimeSum += vAbf.mintTime
                    Else
                        vAbf.mintBox = 1
                    End If
                Next
                ' Points here are simply seven per learned entry, not the result of any real
                ' answers.
                mUnitOpt.mintPoints = mUnitOpt.mintLearned * 7
            End If
            mblnUnitCancelled = False
            mintSuperIndex = -1 '5200020238
        Catch ex As Exception
            ' An error inside the setup is reported, but the code below still runs, so the control
            ' is shown even if it is only partly set up.
            ErrorMsg(genuErrorLevel.High, ex, "", "")
        End Try

        gfrmFrame.ShowWithCmdGen(Me, modForms.genuForm.Training)
    End Sub
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' The auto-scale mode is adjusted before the base size changes, so the new size is
            ' judged under the right scaling mode; ClientSize below follows the same order.
            modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, modForms.genuForm.Training)
            MyBase.Size = Value
        End Set
    End Property
    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, modForms.genuForm.Training)
            MyBase.ClientSize = Value
        End Set
    End Property

    Friend Sub FormShown()
        modForms.BTFShown(Me, modForms.genuForm.Training)
        If gNotify.Training_mblnCheat Then
            ' In cheat mode the unit filled by CallShow is cancelled at once through the menu
            ' handler, so no entry is ever asked.
            Me.mmuCancel_Click(mmuCancel, New System.EventArgs) '7308171136
            Exit Sub
        End If
        ' The frame is redrawn and the wait cursor is reset before the first entry is asked.
        gfrmFrame.Refresh() '5306091611
        modCommonControl.MousePointerDefault()
        AskNextVoc(False) '30103294
    End Sub
    Private Sub InitializeVP() '7503141944
        Dim vintI As Integer
        ' Sets up all four views with the same file, unit options and global settings; it relies
        ' on the QU, AN, TR and MC content types being the numbers 1 to 4 used as indexes into
        ' mVP.
        For vintI = 1 To 4
            mVP(vintI).Initialize(mVF, mUnitOpt, gOptionsOpt, gColors, gSpellWrong, gUser, clsPicStyle.menuType.Training) '7504042019
        Next
    End Sub
#End Region
#Region "Eigenschaften Fehler Loslassen"
#End Region
End Class
