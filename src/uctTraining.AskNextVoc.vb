Imports System.Threading.Thread
Imports Microsoft.DirectX.DirectSound

Partial Friend Class uctTraining
    Inherits System.Windows.Forms.UserControl
    Implements IMediaForm

    ''' <summary>
    ''' In a Traz unit a normal call only brings up the game and returns, and a later call with
    ''' vblnFromTraz = True goes on to the question. Outside Traz units the parameter is left False
    ''' and the question is prepared at once.
    ''' </summary>
    Friend Sub AskNextVoc(Optional ByVal vblnFromTraz As Boolean = False)
        Dim i As Integer, drwVocID As System.Data.DataRow, d As Double
        Dim tmrDateTime As DateTime

        If Me.Visible = False Then UnexpectedCase("")
        If vblnFromTraz Then
            mblnGameRunning = False

            If gOptionsOpt.mblnTrazMaximize Then mGame.SendToBack()
            If mUnitOpt.mblnTimeUse And mUnitOpt.mblnExamRunning Then
                ' The exam clock is credited with the whole seconds spent in the game, measured
                ' from the time stored when the game was brought up. For example, a pause of 90.6
                ' seconds adds CInt(90.6) = 91.
                mUnitOpt.ExamOffsetAdd(CInt(Now().Subtract(mdtmTmrExamPausedByTraz).TotalSeconds))
                tmrExam.Enabled = True
            End If
        ElseIf mUnitOpt.IsTraz Then
            mblnGameRunning = True
            mGame.BringToFront()
            mGame.StartTimer(mintLastAnswerPercentage)
            tmrExam.Enabled = False
            ' Read back when the call with vblnFromTraz arrives, to work out how long the exam
            ' timer was stopped.
            mdtmTmrExamPausedByTraz = Now()
            Exit Sub
        End If

        mblnMayRestorePictures = True

        Try
            ' Super mode is a timed state machine in mintSuperIndex. Step 0 shows the solution,
            ' step 1 applies the fate and loads the next entry, and step 2 finishes the display of
            ' that entry. Each step leaves through NextSuperDelay.
            If meintExactTrainType = menuExactTrainType.Super Then
                If mblnUnitCancelled Then Exit Sub
                Select Case mintSuperIndex
                    Case 0
                        cmdSolve2_Click(cmdSolve2, New System.EventArgs)
                        ' The index is advanced before NextSuperDelay, so the next timed call
                        ' takes the fate branch.
                        mintSuperIndex = 1
                        NextSuperDelay()
                        Exit Sub
                    Case 1
                        ' mshoSuperFate is reset to 1 when a question starts. Here 2 means learned
                        ' and -1 means wrong, and any other value counts as right. Afterwards
                        ' control drops into the loop below to load the next entry.
                        Select Case mshoSuperFate
                            Case 2
                                cmdLearned2_Click(cmdLearned2, New System.EventArgs)
                            Case -1
                                cmdWrong2_Click(cmdWrong2, New System.EventArgs)
                            Case Else   '...Falls aus Versehen 0 übrig geblieben
                                cmdRight2_Click(cmdRight2, New System.EventArgs)
                        End Select
                    Case 2
                        ' The end of the previous schedule becomes the base time, so the schedule
                        ' built further down can keep the same rhythm. The jump skips loading,
                        ' because the entry was already loaded in step 1.
                        mdtmNextSuperDate(0) = mdtmNextSuperDate(3)
                        GoTo NoNextVoc
                End Select
            End If
            Do
                clsMedia.StopAudio() : clsMedia.StopVideo()
                If mUnitOpt.IsExam Then
                    ' In an exam the task index comes from mintAskNext and is recorded as the last
                    ' asked index.
                    mExam.CurTask = mUnitOpt.mintAskNext
                    mExam.PaintOrInvalidateCurTask(picBox, mAbfs, ToolTip1)
                    mintAbfIndex = mUnitOpt.mintAskNext
                    mAbfCur = mAbfs.mAbf(mintAbfIndex)
                    mUnitOpt.mintLastAsked = mUnitOpt.mintAskNext
                Else
                    ' The empty branch keeps an entry that is already leading. Otherwise a new one
                    ' comes from the supply, or else the queue is tidied.
                    If mToAsk.HasLeadingEntry Then
                    ElseIf mUnitOpt.HasAbfsOnSupply Then
                        Dim intX As Integer
                        ' Supply entries are handed out first in index order up to mintNAbfStart,
                        ' then from the slash-separated list of postponed indexes.
                        If mUnitOpt.mintAsked < mUnitOpt.mintNAbfStart Then
                            mUnitOpt.mintAsked += 1
                            mToAsk.LeadingEntry = mUnitOpt.mintAsked
                            ' A box of -1 marks an entry fresh from the supply. The highlight code
                            ' further down uses Abs, so -1 highlights box 1.
                            mAbfs.mAbf(mUnitOpt.mintAsked).mintBox = -1
                        Else
                            intX = DataInt(NextStr(mUnitOpt.mstrPostPone, "/"), 0)
                            mToAsk.LeadingEntry = intX
                            mAbfs.mAbf(intX).mintBox = -1
                            mUnitOpt.mintNPostPoned -= 1
                            ' Once the postponed count falls below 1, the list string is emptied
                            ' so that no leftover numbers are read.
                            If mUnitOpt.mintNPostPoned < 1 Then mUnitOpt.mstrPostPone = ""
                        End If
                        ' The supply count is shown one higher for the Refresh, so the entry is
                        ' still drawn there. After GraphJumpCall the counts are set to their real
                        ' values: the supply one lower and box 1 one higher.
                        mGraphStateLearn.mintVocCount(mSysGroup.BoxSupply) = mUnitOpt.AbfsOnSupply(mAbfs) + 1

                        picBox.Refresh() 'Supply kurz anzeigen
                        GraphJumpCall(0, 1, False)
                        mGraphStateLearn.mintVocCount(mSysGroup.BoxSupply) = mUnitOpt.AbfsOnSupply(mAbfs)
                        mGraphStateLearn.mintVocCount(1) += 1
                    Else
                        ' With no queue entry and no supply left, the unit is ended through the
                        ' cancel menu handler.
                        If mToAsk.IsEmpty Then
                            mmuCancel_Click(mmuCancel, New System.EventArgs)
                            Exit Sub
                        End If
                        mToAsk.RemoveLeadingGaps()
                    End If
                    mToAsk.PreventTwin(mUnitOpt.mintLastAsked)

                    ' Resets the solve state for the new question, so the solve button shows its
                    ' normal text and the right, wrong and learned buttons follow the
                    ' mblnSolveOmit option.
                    mblnSolve2Clicked = False
                    mControlBlock.Button(clsControlBlock.menuButton.Solve).Text = mstrSolveText
                    mControlBlock.EnableRightWrongLearned(gOptionsOpt.mblnSolveOmit)
                    mControlBlock.EnableSolve(True)

                    picBox.Invalidate() 'mintLastAsked anzeigen
                    ShowPoints()
                    mintAbfIndex = mToAsk.LeadingEntry
                    mAbfCur = mAbfs.mAbf(mintAbfIndex)
                    mUnitOpt.mintLastAsked = mToAsk.LeadingEntry
                End If
                If mblnUnitCancelled Then Exit Sub 'bei Lern-Felder-voll überspringen

                ' Both frame IDs point to the current vocabulary, so book and correction actions
                ' act on it.
                gfrmFrame.BookVocID = mAbfCur.mintVocID
                gfrmFrame.CorrectVocID = mAbfCur.mintVocID

                With mVF.mdtabVoc
                    ' Rows.Find needs a primary key on mdtabVoc and gives Nothing when the ID is
                    ' absent.
                    drwVocID = .Rows.Find(mAbfCur.mintVocID)
                    ' An exam goes on even without a row. The texts then come from NoMatchText.
                    If drwVocID IsNot Nothing OrElse mUnitOpt.IsExam Then GoTo LoadNewVoc
                End With
                ClearText(genuCT.QU) : ClearText(genuCT.AN) : ClearText(genuCT.TR) 'Nicht mehr vorhandenen Eintrag löschen
                ToDo(mSysGroup.BoxLearned, True, False)
            Loop Until meintExactTrainType <> menuExactTrainType.Super

            Exit Sub

LoadNewVoc:
            If mAbfCur.meintCont = clsAbf.menuCont.Translation Then
                picTextMC.Visible = False : ClearText(genuCT.MC)
            End If
            If UsingHAPI Then
                picHAPIUser.Visible = True
                mHAPINet = Nothing
                '.....WavFileUser will be produced after sending mHAPINet to HAPI in PostSolveText -> OMG!
            Else
                picHAPIUser.Visible = (meintExactTrainType = menuExactTrainType.Speak)
                mblnPicTextClear(mshoPicHAPIUser) = False
                picHAPIUser.Invalidate()
            End If

            ' The three halves share the entry number and block. The translation half always uses
            ' Translation content, whatever the entry holds.
            With mHalfQU
                .Clear(genuCT.Irrelevant)
                .mintAbfNum = mUnitOpt.mintLastAsked
                .mintShowTillSent = mAbfCur.mintShowTillSent(i)
                .meintBlock = mAbfCur.meintBlock
                .meintCont = mAbfCur.meintCont
            End With
            With mHalfAN
                .Clear(genuCT.Irrelevant)
                .mintAbfNum = mUnitOpt.mintLastAsked
                .mintShowTillSent = mAbfCur.mintShowTillSent(i)
                .meintBlock = mAbfCur.meintBlock
                .meintCont = mAbfCur.meintCont
            End With
            With mHalfTR
                .Clear(genuCT.Irrelevant)
                .mintAbfNum = mUnitOpt.mintLastAsked
                .mintShowTillSent = mAbfCur.mintShowTillSent(i)
                .meintBlock = mAbfCur.meintBlock
                .meintCont = clsAbf.menuCont.Translation
            End With

            'Texte formatieren
            Dim blnAnswerIsQuestion As Boolean
            ' For Dictation and Speak, and for FormOrGap content, the answer is shown in the same
            ' language as the question.
            Select Case meintExactTrainType
                Case menuExactTrainType.Dictation : blnAnswerIsQuestion = True
                Case menuExactTrainType.Speak : blnAnswerIsQuestion = True
                Case Else : blnAnswerIsQuestion = (mAbfCur.meintCont = clsAbf.menuCont.FormOrGap)
            End Select
            ' And binds tighter than Or, so the random draw only matters for Random direction. For
            ' example, with Lang2ToLang1 and Translation content the question is language 2, the
            ' answer 1 and the translation 1. With FormOrGap content the answer is language 2.
            If mAbfCur.meintDirec = clsAbf.menuDirec.Lang2ToLang1 _
               Or mAbfCur.meintDirec = clsAbf.menuDirec.Random And RndBool(0.5F) Then
                mHalfQU.mshoLang = 2
                mHalfAN.mshoLang = IIfSho(blnAnswerIsQuestion, 2, 1)
                mHalfTR.mshoLang = 1
            Else
                mHalfQU.mshoLang = 1
                mHalfAN.mshoLang = IIfSho(blnAnswerIsQuestion, 1, 2)
                mHalfTR.mshoLang = 2
            End If
            If drwVocID Is Nothing Then
                mHalfQU.mstrText = NoMatchText()
                mHalfAN.mstrText = NoMatchText()
                mHalfTR.mstrText = NoMatchText()
            Else
                mHalfQU.mstrText = mVF.VEntry(mHalfQU.mshoLang, drwVocID)
                mHalfAN.mstrText = mVF.VEntry(mHalfAN.mshoLang, drwVocID)
                ' The translation text always uses the language that is not the question's, which
                ' matches mHalfTR.mshoLang.
                mHalfTR.mstrText = mVF.VEntry(IIfInt(mHalfQU.mshoLang = 1, 2, 1), drwVocID)
            End If
            mHalfQU.mstrVocMx = mAbfCur.mstrQVocMx
            mHalfQU.mstrSentMx = mAbfCur.mstrQSentMx
            If blnAnswerIsQuestion Then
                mHalfAN.mstrVocMx = mHalfQU.mstrVocMx
                mHalfAN.mstrSentMx = mHalfQU.mstrSentMx
                ' When the question mask contains a 2 or 3, the translation gets a vocabulary mask
                ' of 100 "2" characters. Its sentence mask is the question's with every 3 turned
                ' into 2.
                If InStr(mHalfQU.mstrVocMx, "2") > 0 Or InStr(mHalfQU.mstrVocMx, "3") > 0 Then
                    mHalfTR.mstrVocMx = New String("2"c, 100)
                Else
                    mHalfTR.mstrVocMx = ""
                End If
                mHalfTR.mstrSentMx = SReplace(mHalfQU.mstrSentMx, "3", "2", False)
            Else
                ' When the answer is not the question, the entry's own answer masks are used and
                ' the translation gets no masks.
                mHalfAN.mstrVocMx = mAbfCur.mstrAVocMx
                mHalfAN.mstrSentMx = mAbfCur.mstrASentMx
                mHalfTR.mstrVocMx = ""
                mHalfTR.mstrSentMx = ""
            End If

            'Anzahl der Antwortzeilen darstellen
            Select Case meintExactTrainType
                Case menuExactTrainType.Oral, menuExactTrainType.Written
                    If mAbfCur.meintCont = clsAbf.menuCont.Translation Then
                        ' The label shows the count of "3" marks in both answer masks. For
                        ' example, masks "33" and "3" give "(3)".
                        lblAnswerLines.Text = "(" & CultStr(InstrCount(mAbfCur.mstrAVocMx, "3", 0, 0, False) + InstrCount(mAbfCur.mstrASentMx, "3", 0, 0, False)) & ")"
                        lblAnswerLines.Refresh()
                    End If
                Case menuExactTrainType.Super, menuExactTrainType.Dictation, menuExactTrainType.Speak 'not implemented
                ' Every type not listed above is reported as an unexpected case.
                Case Else : UnexpectedCase("")
            End Select

            With mVP
                Dim shoDispInfo As Short
                ' Gap units take the gap display option and all other units take the Abf one.
                shoDispInfo = IIfSho(mUnitOpt.mblnHasCont1, gOptionsOpt.mshoDispInfoGap, gOptionsOpt.mshoDispInfoAbf)
                ' All three text pictures are flagged for clearing before their entries are
                ' replaced.
                mblnPicTextClear(mshoPicQU) = True
                mblnPicTextClear(mshoPicAN) = True
                mblnPicTextClear(mshoPicTR) = True

                mVP(1).VEntry = New clsVEntry(mHalfQU.mshoLang, mHalfQU.mstrText, True, True, True, True, mVF, shoDispInfo, False, mUnitOpt.mstrHapiInitSum)
                mVP(2).VEntry = New clsVEntry(mHalfAN.mshoLang, mHalfAN.mstrText, True, True, True, True, mVF, shoDispInfo, False, mUnitOpt.mstrHapiInitSum)
                ' Without permission to show the translation, mVP(3) keeps its previous entry.
                If mblnMayShowTranslation Then mVP(3).VEntry = New clsVEntry(mHalfTR.mshoLang, mHalfTR.mstrText, True, True, True, True, mVF, shoDispInfo, False, mUnitOpt.mstrHapiInitSum)
                If meintExactTrainType = menuExactTrainType.Super Then
                    ' When a schedule already exists, the display is finished in step 2 at the
                    ' next timed call rather than now.
                    If mdtmNextSuperDate(0) > DtmMinValue() Then
                        mintSuperIndex = 2
                        NextSuperDelay()
                        Exit Sub
                    End If
                End If
            End With
' Reached directly, or from Super step 2. Fill-in focus from the previous question is dropped
' here.
NoNextVoc:  mActiveFillIn = Nothing
            mLastActiveFillIn = Nothing

            With mVP
                If mUnitOpt.IsExam And mAbfCur.mintTry > 0 Then 'Retuschen, wenn zur zweiten Frage gewechselt wurde
                    RestoreData()
                Else
                    mVP(1).CreateNewFillIns()
                    ' Question and answer views share one fill-in collection, while the
                    ' translation gets its own.
                    mVP(2).FillIns = mVP(1).FillIns
                    mVP(3).CreateNewFillIns()

                    ' Sentences start fully hidden (-1). With sentence display option 1 or 2, word
                    ' blocks show sentence 0 at once.
                    mHalfQU.mintShowTillSent = -1
                    mHalfAN.mintShowTillSent = -1
                    mHalfTR.mintShowTillSent = -1

                    Dim shoDispSent As Short
                    shoDispSent = IIfSho(mUnitOpt.mblnHasCont1, gOptionsOpt.mshoDispSentGap, gOptionsOpt.mshoDispSentAbf)
                    If shoDispSent = 1 Or shoDispSent = 2 Then 'OA
                        If mHalfQU.meintBlock = clsAbf.menuBlock.Wrd Then
                            mHalfQU.mintShowTillSent = 0 : mHalfTR.mintShowTillSent = 0
                        End If
                        If mHalfAN.meintBlock = clsAbf.menuBlock.Wrd Then
                            mHalfAN.mintShowTillSent = 0
                        End If
                    End If

                    'Phr nacheinander: richtigen Eintrag
                    mblnAnswerVisible = False
                    mblnTransTask = False
                    ' The translation half is only processed when it may show, matching the entry
                    ' assignment above.
                    CallPPP(mHalfQU, meintControlsOfCT(1), genuCT.QU, True)
                    CallPPP(mHalfAN, meintControlsOfCT(2), genuCT.AN, True)
                    If mblnMayShowTranslation Then CallPPP(mHalfTR, meintControlsOfCT(3), genuCT.TR, True)

                    'gleicher Zoom
                    EqualizeScale()

                    ' Layout runs after EqualizeScale, so all views use the same scale.
                    CallLayout(genuCT.QU)
                    CallLayout(genuCT.AN)
                    If TranslationActive() Then CallLayout(genuCT.TR)
                    ' The translation is shown at once only in an exam, in Speak, or when the
                    ' option to show it only after solving is off.
                    mblnTranslationVisible = (TranslationActive() And (mUnitOpt.IsExam _
                                             Or meintExactTrainType = menuExactTrainType.Speak Or gOptionsOpt.mblnTranslationIfSolved = False))

                    'Locations anpassen...
                    AdjustPhrYPos()

                    If mUnitOpt.IsFinishedExam Then mVP(1).FillIns.SetSolved(True)

                    ' The counter is raised only while the scrollbar is reset to 0, which marks
                    ' this change as coming from code.
                    mintChangingVsb += 1 : vsbTextQU.Value = 0 : mintChangingVsb -= 1
                    mVP(1).MakeVsbText(vsbTextQU, 0)
                    PrintVoc(genuCT.QU, False, False)
                    ' The answer is printed now only for a finished exam. Otherwise it stays
                    ' hidden until solving.
                    If mUnitOpt.IsFinishedExam Then
                        mVP(2).MakeVsbText(vsbTextAN, 0)
                        PrintVoc(genuCT.AN, False, False)
                    End If
                    If mblnTranslationVisible Then
                        mVP(3).MakeVsbText(vsbTextTR, 0)
                        PrintVoc(genuCT.TR, False, False)
                    End If

                    CountUnSolved()

                    Dim blnFillInFocused As Boolean
                    ' Focus goes to the first fill-in that is not a view type. If there is none,
                    ' the question picture gets the focus.
                    With mVP(1).FillIns
                        If .Count > 0 Then
                            For i = 1 To .Count
                                If .FillIn(i).IsTypeView = False Then
                                    FillInFocus(.FillIn(i))
                                    blnFillInFocused = True
                                    Exit For
                                End If
                            Next
                        End If
                    End With
                    If blnFillInFocused = False Then SecureSetFocus(picText(0))
                    SetCmdFocus(IsNothing(mActiveFillIn) Or meintExactTrainType = menuExactTrainType.Oral)
                End If
            End With 'mVP
            ShowProgress(mGraphStateLearn, mUnitStat.lblProgress)
            mVF.ShowChapter(mAct, mAbfCur.mintVocID, mUnitOpt, gOptionsOpt, gUser)
            mblnTrainingRunning = True : mControlBlock.EnableRecord(True)
            mControlBlock.EnableReplay(False) 'never before Recording or Solve
            If mUnitOpt.mblnThisIsTutUnit Then
                mmuTut.Visible = gShow.Training_TutRemove
                mmuTutRemove.Visible = True
                ' The Tut result is looked up by vocabulary ID.
                Dim x As clsTutResult = mAct.mTutResults.ItemOfVocID(mAbfCur.mintVocID, False)
                If x Is Nothing Then 'Eintrag wird zwar sofort in ToDo hinzugefügt, Vokabel muss aber gekannt sein
                    mmuTutRemove.Enabled = False
                Else
                    ' Removal is offered only for a known entry that is neither new nor out.
                    If x.IsNew Or x.IsOut Then mmuTutRemove.Enabled = False Else mmuTutRemove.Enabled = True
                End If
            Else
                mmuTut.Visible = False
            End If
            ' Dictation starts no media here. Speak gets a speech object for the question
            ' language, and every other type clears it.
            If meintExactTrainType <> menuExactTrainType.Dictation Then
                If meintExactTrainType = menuExactTrainType.Speak Then
                    mSpeech = New clsSpeech(mVF.Lang(mHalfQU.mshoLang).ISOLang, mVF.meintHAPILang(mHalfQU.mshoLang))
                Else
                    mSpeech = Nothing
                End If

                clsMedia.PlayFirstMx3(mAct, mVF, mVP(1), mHalfQU.mshoLang, genuCT.QU, mHalfQU.mstrVocMx, mHalfQU.mstrSentMx, False, False, True, mHalfQU.meintCont, True, mUnitOpt, gOptionsOpt, genuCT.QU, mControlBlock, TriState.UseDefault, False, mSpeech)
            End If

            ' When no display element is visible, the box is shown as the option says and brought
            ' to the front.
            If Not picBox.Visible And Not picAvi.Visible And Not picBitmap.Visible And Not rtfDisplay.Visible Then
                picBox.Visible = gOptionsOpt.mblnShowBox
                BringControlToFront(picBox, True)
            End If
            If mUnitOpt.IsExam = False Then
                ' For example, an entry with box -1, fresh from the supply, highlights box 1.
                mGraphStateLearn.mintHighlightBox = System.Math.Abs(mAbfCur.mintBox)
                picBox.Invalidate() 'Highlight positonieren
            End If
            ' The stopwatches and key timing restart for each new question.
            mStopWatchQ.SWSet(0)
            mStopWatchQA.SWSet(0)
            mdblKeyTimeSub = 0
            mdtmLastKeyDate = DtmMinValue()
            If meintExactTrainType = menuExactTrainType.Speak Then
                If UsingHAPI Then
                    Me.Refresh() 'Paint herausgeben
                    ' CalcHAPIResult runs only after the control has painted, and only with HAPI
                    ' in use.
                    mSpeech.CalcHAPIResult(mVF, gOptionsOpt, gMusic, gUser, mUnitOpt)
                End If
                picHAPIGiven.Invalidate()
                picHAPIUser.Invalidate()
            End If
            ' Each question starts with fate 1 and enabled buttons, and a timeline of four moments
            ' is built.
            If meintExactTrainType = menuExactTrainType.Super Then
                mshoSuperFate = 1 : SuperEnableCmd(True)

                tmrDateTime = mdtmNextSuperDate(0)
                ' A pending base time is kept only if it lies within SuperTimeQU seconds of now.
                ' Otherwise the base is now plus SuperTimeQU.
                If tmrDateTime <> DtmMinValue() AndAlso Math.Abs(Now().Subtract(tmrDateTime).TotalSeconds) <= mUnitOpt.SuperTimeQU Then
                Else
                    tmrDateTime = Now().AddSeconds(mUnitOpt.SuperTimeQU)
                End If

                ' Each slot adds its length to the previous one. For example, with base now+5,
                ' extra question time 0, answer time 4 plus extra 1, and pause 2, plus a question
                ' time of 5, the slots are now+5, now+10, now+12 and now+17.
                For i = 0 To 3
                    Select Case i
                        Case 0 : d = mUnitOpt.SuperTimeExtraQU(mAbfCur)
                        Case 1 : d = mUnitOpt.SuperTimeAN + mUnitOpt.SuperTimeExtraAN(mAbfCur)
                        Case 2 : d = mUnitOpt.SuperTimePause
                        Case 3 : d = mUnitOpt.SuperTimeQU
                    End Select
                    tmrDateTime = tmrDateTime.AddSeconds(d)
                    mdtmNextSuperDate(i) = tmrDateTime
                Next

                AutoSaveCheck()
                ' Starting at step 0 means the next timed call shows the solution.
                mintSuperIndex = 0
                NextSuperDelay()
            Else
                mblnSolveHAPI = False
                AutoSaveCheck()
            End If
        Catch exc As Exception
            ErrorMsg(genuErrorLevel.High, exc, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Lays out the control by the position options. mAbfForm places the card graph, the control
    ''' panel and the statistics and leaves the element area. In it, from the top: the two HAPI
    ''' pictures (Speak), the input row above (PosRtf 0) or below (1) question and answer or between
    ''' them (2, only one above the other), the choice picture above (PosMc 0, 2) or below (1, 3),
    ''' and question, answer and, when the translation may show, translation, one above the other
    ''' (PosQa 0, 1) or side by side (2, 3), the question second for 1 and 3. A Vocatraz game
    ''' covers all below the menu when maximized, else the right or lower half of the element area.
    ''' </summary>
    Private Sub Positions()
        Dim intBrd_Px As Integer = Pix(8)
        Dim intGap_Px As Integer = Pix(8)
        Dim intTop_Px As Integer
        Dim intX_Px, intY_Px, intW_Px, intH_Px As Integer
        Dim intRowH_Px As Integer
        Dim intPicW_Px, intPicH_Px As Integer
        Dim blnBeside As Boolean
        Dim blnRtfBetween As Boolean
        Dim blnHasCont0 As Boolean
        Dim shoPic(2) As Short
        Dim intNPic As Integer
        Dim i As Integer

        ' Nothing is laid out before initialization, or when the client area is smaller than
        ' Pix(33) on either side.
        If Not mblnInitializeDone Or mUnitOpt Is Nothing Then Exit Sub
        If ClientRectangle.Width < Pix(33) Or ClientRectangle.Height < Pix(33) Then Exit Sub

        ' Content starts below the menu strip while it is visible.
        intTop_Px = IIfInt(mnsMain.Visible, mnsMain.Bottom, 0)
        ' mAbfForm places graph, controls and statistics and returns the remaining element area
        ' through the last four arguments.
        mAbfForm.SetBounds(gOptionsOpt, mUnitStat, True, gOptionsOpt.mshoPosControlAbf, _
                           ClientRectangle.Width, ClientRectangle.Height, _
                           Pix(gOptionsOpt.mshoDeskSizeXAbf), Pix(gOptionsOpt.mshoDeskSizeYAbf), _
                           intBrd_Px, intBrd_Px, intTop_Px + intBrd_Px, intBrd_Px, intGap_Px, Pix(160), Pix(120), _
                           gOptionsOpt.mshoPosBoxAbf, gOptionsOpt.mshoPosStatAbf, intX_Px, intY_Px, intW_Px, intH_Px)
        ' An empty element area leaves all other controls where they are.
        If intW_Px <= 0 Or intH_Px <= 0 Then Exit Sub

        If mUnitOpt.IsTraz And Not mGame Is Nothing Then
            If gOptionsOpt.mblnTrazMaximize Then
                pnlGame.SetBounds(0, intTop_Px, ClientRectangle.Width, ClientRectangle.Height - intTop_Px)
            ElseIf intW_Px >= intH_Px Then
                ' The area is split along its longer side. For example, a width of 810 and a gap
                ' of 8 give (810-8)\2 = 401 for each half, and the game starts 409 further right.
                intW_Px = (intW_Px - intGap_Px) \ 2
                pnlGame.SetBounds(intX_Px + intW_Px + intGap_Px, intY_Px, intW_Px, intH_Px)
                pnlGame.Visible = True
            Else
                intH_Px = (intH_Px - intGap_Px) \ 2
                pnlGame.SetBounds(intX_Px, intY_Px + intH_Px + intGap_Px, intW_Px, intH_Px)
                pnlGame.Visible = True
            End If
            If pnlGame.Visible Then pnlGame.BringToFront()
            mGame.Layout()
        Else
            pnlGame.Visible = False
        End If

        ' The two HAPI rows keep their own height. For example, a height of 40 and a gap of 8 take
        ' 96 from the top.
        If meintExactTrainType = menuExactTrainType.Speak Then
            intRowH_Px = picHAPIGiven.Height
            picHAPIGiven.SetBounds(intX_Px, intY_Px, intW_Px, intRowH_Px)
            picHAPIUser.SetBounds(intX_Px, intY_Px + intRowH_Px + intGap_Px, intW_Px, intRowH_Px)
            intY_Px += 2 * (intRowH_Px + intGap_Px)
            intH_Px -= 2 * (intRowH_Px + intGap_Px)
        End If
        picHAPIGiven.Visible = (meintExactTrainType = menuExactTrainType.Speak)

        blnBeside = (gOptionsOpt.mshoPosQa = 2 Or gOptionsOpt.mshoPosQa = 3)
        ' The input row can sit between question and answer only when they are stacked. Otherwise
        ' PosRtf 2 puts it at the bottom.
        blnRtfBetween = (gOptionsOpt.mshoPosRtf = 2 And Not blnBeside)
        blnHasCont0 = mAbfs.HasCont(clsAbf.menuCont.Translation)
        ' mintRtfTransH_Px serves as the row height. PositionsWriteSpecialChar sets it back to the
        ' value it is passed, so it stays stable across layouts.
        intRowH_Px = mintRtfTransH_Px
        If gOptionsOpt.mshoPosRtf = 0 Then
            PositionsWriteSpecialChar(intX_Px, intY_Px, intW_Px, 0, intRowH_Px, blnHasCont0, intGap_Px)
            intY_Px += intRowH_Px + intGap_Px
            intH_Px -= intRowH_Px + intGap_Px
        ElseIf Not blnRtfBetween Then
            PositionsWriteSpecialChar(intX_Px, intY_Px + intH_Px - intRowH_Px, intW_Px, 0, intRowH_Px, blnHasCont0, intGap_Px)
            intH_Px -= intRowH_Px + intGap_Px
        End If

        intRowH_Px = picTextMC.Height
        ' The choice picture's height is subtracted whether it sits at the top or the bottom, but
        ' only the top position shifts the start.
        If gOptionsOpt.mshoPosMc = 0 Or gOptionsOpt.mshoPosMc = 2 Then
            picTextMC.SetBounds(intX_Px, intY_Px, intW_Px, intRowH_Px)
            intY_Px += intRowH_Px + intGap_Px
        Else
            picTextMC.SetBounds(intX_Px, intY_Px + intH_Px - intRowH_Px, intW_Px, intRowH_Px)
        End If
        intH_Px -= intRowH_Px + intGap_Px
        vsbTextMC.SetBounds(picTextMC.Right - vsbTextMC.Width, picTextMC.Top, vsbTextMC.Width, picTextMC.Height)
        ' Space for an input row between question and answer is reserved here, and the row itself
        ' is placed inside the loop.
        If blnRtfBetween Then intH_Px -= mintRtfTransH_Px + intGap_Px
        ' Below Pix(16) of remaining height the text pictures keep their old bounds.
        If intH_Px < Pix(16) Then Exit Sub

        ' PosQa 1 and 3 put the answer first. The translation, when active, always comes last.
        If gOptionsOpt.mshoPosQa = 1 Or gOptionsOpt.mshoPosQa = 3 Then
            shoPic(0) = mshoPicAN : shoPic(1) = mshoPicQU
        Else
            shoPic(0) = mshoPicQU : shoPic(1) = mshoPicAN
        End If
        shoPic(2) = mshoPicTR
        intNPic = IIfInt(TranslationActive, 3, 2)
        picTextTR.Visible = TranslationActive
        If blnBeside Then
            ' For example, a width of 800 with three pictures and a gap of 8 gives (800-16)\3 =
            ' 261 per picture.
            intPicW_Px = (intW_Px - (intNPic - 1) * intGap_Px) \ intNPic
            intPicH_Px = intH_Px
        Else
            intPicW_Px = intW_Px
            intPicH_Px = (intH_Px - (intNPic - 1) * intGap_Px) \ intNPic
        End If
        For i = 0 To intNPic - 1
            picText(shoPic(i)).SetBounds(intX_Px, intY_Px, intPicW_Px, intPicH_Px)
            ' Each scrollbar overlays the right edge of its picture and is brought to the front so
            ' it stays clickable.
            vsbText(shoPic(i)).SetBounds(intX_Px + intPicW_Px - vsbText(shoPic(i)).Width, intY_Px, vsbText(shoPic(i)).Width, intPicH_Px)
            vsbText(shoPic(i)).BringToFront()
            If blnBeside Then
                intX_Px += intPicW_Px + intGap_Px
            Else
                intY_Px += intPicH_Px + intGap_Px
                ' The input row between question and answer.
                If i = 0 And blnRtfBetween Then
                    PositionsWriteSpecialChar(intX_Px, intY_Px, intW_Px, 0, mintRtfTransH_Px, blnHasCont0, intGap_Px)
                    intY_Px += mintRtfTransH_Px + intGap_Px
                End If
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Places the special character picture and the input box in one row, and stores the input
    ''' rectangle in the mintRtfTrans fields.
    ''' </summary>
    Private Sub PositionsWriteSpecialChar(ByVal vintElemX_Px As Integer, ByVal vintElemY_Px As Integer, ByVal vintElemW_Px As Integer, ByVal vintIY_Px As Integer, ByVal vintRtfInputHeight_Px As Integer, ByVal vblnHasCont0 As Boolean, ByVal vintPicGapX_Px As Integer)
        Dim blnSpecialChar As Boolean, intPicWidth_Px As Integer, strSpecialChar As String

        ' The special characters of both languages are offered together.
        strSpecialChar = mVF.mstrSpecialChar(1) & mVF.mstrSpecialChar(2)
        Select Case meintExactTrainType
            Case menuExactTrainType.Super, menuExactTrainType.Oral, menuExactTrainType.Speak 'kein SpecialChar bei Super
                blnSpecialChar = False
            Case Else 'Written, Dictation
                ' Only Written and Dictation can show the picture, and only when the option is on
                ' and there are characters.
                blnSpecialChar = (gOptionsOpt.mblnShowSpecialChar And Not String.IsNullOrEmpty(strSpecialChar))
        End Select

        If Not blnSpecialChar Then
            If Not Me.mSpecialChar Is Nothing Then Me.mSpecialChar.Clear()
            picSpecialChar.Visible = False
            mintRtfTransL_Px = vintElemX_Px
            mintRtfTransT_Px = vintElemY_Px + vintIY_Px
            mintRtfTransW_Px = vintElemW_Px
            mintRtfTransH_Px = vintRtfInputHeight_Px
        Else
            ' Without a special char object the width stays 0 and is later raised to Pix(12).
            If Not Me.mSpecialChar Is Nothing Then intPicWidth_Px = Me.mSpecialChar.RequiredWidth(mVF) + Pix(4)
            ' With Translation content the picture is capped so at least Pix(80) is left for
            ' input, and it is right aligned. Otherwise it is centred and may take the whole
            ' width.
            If vblnHasCont0 Then
                intPicWidth_Px = MinInt(intPicWidth_Px, vintElemW_Px - Pix(80))
            Else
                intPicWidth_Px = MinInt(intPicWidth_Px, vintElemW_Px)
            End If
            intPicWidth_Px = MaxInt(intPicWidth_Px, Pix(12))
            If vblnHasCont0 Then
                picSpecialChar.SetBounds(vintElemX_Px + vintElemW_Px - intPicWidth_Px, vintElemY_Px + vintIY_Px, intPicWidth_Px, picSpecialChar.Height)
            Else
                picSpecialChar.SetBounds(vintElemX_Px + (vintElemW_Px - intPicWidth_Px) \ 2, vintElemY_Px + vintIY_Px, intPicWidth_Px, picSpecialChar.Height)
            End If

            mintRtfTransL_Px = vintElemX_Px
            mintRtfTransT_Px = vintElemY_Px + vintIY_Px
            ' The input box takes what is left of the row after the picture and one gap.
            mintRtfTransW_Px = vintElemW_Px - intPicWidth_Px - vintPicGapX_Px
            mintRtfTransH_Px = vintRtfInputHeight_Px
            If Not Me.mSpecialChar Is Nothing Then Me.mSpecialChar.Initialize(mVF)
            picSpecialChar.Visible = True
            picSpecialChar.Invalidate()
        End If

        If gOptionsOpt.mblnAnswerLinesShow Then
            ' The label is centred vertically on the row and pushes the input box right by its
            ' width. The box keeps at least Pix(8).
            SetBoundsLocation(lblAnswerLines, mintRtfTransL_Px, mintRtfTransT_Px + (mintRtfTransH_Px - lblAnswerLines.Height) \ 2)
            mintRtfTransL_Px += lblAnswerLines.Width
            mintRtfTransW_Px = MaxInt(mintRtfTransW_Px - lblAnswerLines.Width, Pix(8))
        End If
        lblAnswerLines.Visible = gOptionsOpt.mblnAnswerLinesShow

        rtfInput.SetBounds(mintRtfTransL_Px, mintRtfTransT_Px, mintRtfTransW_Px, mintRtfTransH_Px)
    End Sub

    ''' <summary>
    ''' The Q buttons stand for the left side and all others for the right. Each view whose side in
    ''' meintControlsOfCT matches gets its extra info, so one click can reach several views.
    ''' </summary>
    Private Sub cmdAddInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddInfoA2.Click, cmdAddInfoA1.Click, cmdAddInfoQ1.Click, cmdAddInfoQ2.Click
        Dim blnInfo2 As Boolean, intControl As menuControls

        '---wird nicht ausgewertet, wenn mblnGameRunning = True!!
        If mblnGameRunning Then Exit Sub
        SuperPause()

        If mControlBlock.IsInfoQ(CType(eventSender, System.Windows.Forms.Button)) Then intControl = menuControls.Left Else intControl = menuControls.Right
        blnInfo2 = mControlBlock.IsInfo2(CType(eventSender, System.Windows.Forms.Button))
        If intControl = meintControlsOfCT(1) Then DisplayInfo(genuCT.QU, blnInfo2)
        If intControl = meintControlsOfCT(2) And mblnAnswerVisible Then
            ' The empty branch keeps answer info hidden in Super mode for a FormOrGap question.
            If meintExactTrainType = menuExactTrainType.Super And mHalfQU.meintCont = clsAbf.menuCont.FormOrGap Then
            Else
                DisplayInfo(genuCT.AN, blnInfo2)
            End If
        End If
        If intControl = meintControlsOfCT(3) And mblnTranslationVisible Then DisplayInfo(genuCT.TR, blnInfo2)
        NewSolveCaption()
        ' Focus goes back to the active fill-in, which the button click took away.
        If Not IsNothing(mActiveFillIn) Then FillInFocus(mActiveFillIn)
    End Sub

    Private Sub DisplayInfo(ByVal veintCT As genuCT, ByVal vblnDisplayAll As Boolean)
        With mVP(veintCT)
            ' Info is shown only up to the sentence the half currently shows, and CalcVP then
            ' redoes the view.
            .VEntry.DisplayInfo(vblnDisplayAll, HalfOfCT(veintCT).mintShowTillSent)
            CalcVP(veintCT, True, 1, True)
        End With
    End Sub

    Private Sub cmdAddSent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddSentA2.Click, cmdAddSentA1.Click, cmdAddSentQ1.Click, cmdAddSentQ2.Click
        Dim intControl As menuControls, blnSent2 As Boolean, intCT As genuCT = genuCT.Irrelevant
        Dim intMayBeSameAsPrev As Integer
        Dim blnShowQ As Boolean, blnShowA As Boolean, blnShowT As Boolean

        '---wird nicht ausgewertet, wenn mblnGameRunning = True!!
        If mblnGameRunning Then Exit Sub
        SuperPause()

        blnShowQ = False : blnShowA = False : blnShowT = False
        ' As with info, the side of the button is matched against meintControlsOfCT to find the
        ' views that get another sentence.
        If mControlBlock.IsSentQ(CType(eventSender, System.Windows.Forms.Button)) Then intControl = menuControls.Left Else intControl = menuControls.Right
        blnSent2 = mControlBlock.IsSent2(CType(eventSender, System.Windows.Forms.Button))
        blnShowQ = (intControl = meintControlsOfCT(1))
        blnShowA = (intControl = meintControlsOfCT(2)) And mblnAnswerVisible
        blnShowT = (intControl = meintControlsOfCT(3)) And mblnTranslationVisible
        If meintExactTrainType = menuExactTrainType.Super And mHalfQU.meintCont = clsAbf.menuCont.FormOrGap Then
            blnShowA = False
        End If
        ' One view is picked for playback: the question on the left side. On the right it is the
        ' translation when it may show and is visible, else the answer when visible. If the
        ' translation may show but is hidden, intCT stays Irrelevant and nothing plays.
        If intControl = menuControls.Left Then
            intCT = genuCT.QU
        ElseIf mblnMayShowTranslation Then
            If mblnTranslationVisible Then intCT = genuCT.TR
        ElseIf mblnAnswerVisible Then
            intCT = genuCT.AN
        End If
        With HalfOfCT(intCT)
            ' This is read before AddSent changes it, so playback starts at the first new
            ' sentence. For example, a value of 0 before the click plays from sentence 1.
            intMayBeSameAsPrev = .mintShowTillSent + 1
        End With
        If blnShowQ Then AddSent(genuCT.QU, blnSent2)
        If blnShowA Then AddSent(genuCT.AN, blnSent2)
        If blnShowT Then AddSent(genuCT.TR, blnSent2)
        NewSolveCaption()
        If Not IsNothing(mActiveFillIn) Then FillInFocus(mActiveFillIn)

        If intCT <> genuCT.Irrelevant Then
            clsMedia.PlayMxPos(mAct, mVF, mVP(intCT), HalfOfCT(intCT).mshoLang, intCT, False, True, intMayBeSameAsPrev, HalfOfCT(intCT).mintShowTillSent, False, False, True, True, mUnitOpt, gOptionsOpt, intCT, mControlBlock, False, Nothing)
        End If
    End Sub

    Private Sub AddSent(ByVal veintCT As genuCT, ByVal vblnDisplayAll As Boolean)
        ' The half extends its mask by a sentence, and CalcVP then rebuilds the view from it.
        HalfOfCT(veintCT).AddSentInMx(vblnDisplayAll)
        CalcVP(veintCT, True, 1, True)
    End Sub

    Private Sub cmdExamEval_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExamEval.Click

        ' A running exam asks for confirmation first. An exam that is no longer running is
        ' evaluated at once.
        If mUnitOpt.IsExam = False Then Exit Sub
        '---wird nicht ausgewertet, wenn mblnGameRunning = True!!
        If mblnGameRunning Then Exit Sub

        If mUnitOpt.IsRunningExam Then
            If MsgBoxNormal(Ty("Sind Sie sicher, dass Sie mit dem Ausfüllen des Tests fertig sind und den Test auswerten lassen möchten?§03518§"), CType(MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "") <> MsgBoxResult.Yes Then Exit Sub
        End If

        ToDoExam(mUnitOpt.mintLastAsked, True)
    End Sub

    Private Sub cmdLearned_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLearned.Click

        If mblnGameRunning Then Exit Sub

        If mUnitOpt.IsExam Then
            ToDoExam(mUnitOpt.mintLastAsked - 1, False)
        Else
            ' After the second solve with edge option 1, the button acts like cmdLearned2.
            If mblnSolve2Clicked And gOptionsOpt.mshoControlVisEdgesFormGap = 1 Then
                cmdLearned2_Click(Nothing, Nothing)
            Else
                ' The question stopwatch is paused only while the answer is still hidden.
                If Not mblnAnswerVisible Then PauseStopWatchQ()
                If IsNothing(mActiveFillIn) Then
                    ' Without an active fill-in the fate goes to the last active one.
                    MakeFate(2, False, mLastActiveFillIn)
                Else
                    MakeFate(2, False, mActiveFillIn)
                End If
                ' The next question follows once no fill-in is left without a fate, if no fill-in
                ' is active or the option to jump immediately is on. Otherwise focus stays in the
                ' question.
                If mintUnFated = 0 And (IsNothing(mActiveFillIn) Or gOptionsOpt.mblnJumpImmediately) Then
                    ToDo(-1, False, False)
                Else
                    SetTheFocus(True)
                End If
            End If
        End If
    End Sub

    Private Sub cmdLearned2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLearned2.Click

        If mblnGameRunning Then Exit Sub

        If mUnitOpt.IsExam Then
            ToDoExam(1, False)
        Else
            If Not mblnAnswerVisible Then PauseStopWatchQ()
            MakeFate(2, True, Nothing)
            ToDo(-1, False, False)
        End If
    End Sub

    ''' <summary>
    ''' A recording still running is stopped and handed to HAPI before the object is disposed.
    ''' </summary>
    Friend Sub ClearRecording()
        If mWavRecording Is Nothing Then Exit Sub
        If mWavRecording.Status = clsWavRecording.menuStatus.Recording Then
            mWavRecording.StopRecording()
            gHAPI.PostRecording(gMusic)
        End If
        mControlBlock.SetHighlight(clsControlBlock.menuType.Record, False)
        mWavRecording.Dispose()
    End Sub

    ''' <summary>
    ''' Under HAPI the user file is produced later when solving, so it is not touched here. Setting
    ''' the field to Nothing makes repeated calls do nothing.
    ''' </summary>
    Friend Sub ClearWavFileUser()
        If UsingHAPI Then Exit Sub
        If mWavFileUser Is Nothing Then Exit Sub
        mWavFileUser.Dispose(True) : mWavFileUser = Nothing
    End Sub

    ''' <summary>
    ''' Also called directly by Super step 1. In an exam it moves to the last incomplete task.
    ''' Otherwise it records fate 1 and moves on.
    ''' </summary>
    Private Sub cmdRight2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRight2.Click

        '---wird nicht ausgewertet, wenn mblnGameRunning = True!!
        If mblnGameRunning Then Exit Sub

        If mUnitOpt.IsExam Then
            ToDoExam(mAbfs.IndexOfLastIncomplete(mUnitOpt.IsRunningExam), False)
        Else
            If Not mblnAnswerVisible Then PauseStopWatchQ()
            MakeFate(1, True, Nothing)
            ToDo(-1, False, False)
        End If
    End Sub

End Class
