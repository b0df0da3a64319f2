Partial Friend Class uctConnect
    Inherits UserControl
    Implements IMediaForm



    'neu für Connect:


    Private Sub cmdLearned_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLearned.Click
        Dim lintInto As Integer
        Dim i As Integer
        Dim lAbf As clsAbf
        Dim lSys As clsSys
        Dim lintHalfQUIndex As Integer
        Dim lHalf As clsHalf

        ' Clicks are ignored while mblnGameRunning is set.
        If mblnGameRunning = True Then
            Exit Sub
        End If

        ' In exam or view mode the button only steps back one screen, and does nothing on the
        ' first screen.
        If mUnitOpt.IsExamOrView Then
            If mintIScreen > 1 Then
                mScreens.mintNextScreen = mintIScreen - 1
                ToDoExam(False)
            End If
            Exit Sub
        End If


        For i = 1 To mintThisConQu
            lHalf = mHalfOfPic(i)
            lintHalfQUIndex = HalfQUIndex(lHalf)


            ' Only halves with queue index 1..mintThisConQuR are graded; the branch for higher
            ' indices does nothing.
            If lintHalfQUIndex > mintThisConQuR Then
                If mintLinkLR(i) > 0 Then

                End If
            Else

                lAbf = mAbfs.mAbf(lHalf.mintAbfNum)
                lSys = mSysGroup.Sys(lAbf)
                ' The box may be stored negative, so Abs gives the real box used for the graph and
                ' the delay lookup.
                lAbf.mintBox = System.Math.Abs(lAbf.mintBox)
                lintInto = lAbf.mintBox


                'an Ablauf anpassen wie PutIntoBox:
                mGraphStateLearn.mintVocCount(mSysGroup.BoxLearned) = mUnitOpt.mintLearned
                ' The learned slot was synced with mintLearned just above, the source box then
                ' loses one, and the slot is rewritten after the increment so it always equals
                ' mintLearned.
                GraphJumpCall(lintInto, mSysGroup.BoxLearned)
                mGraphStateLearn.mintVocCount(lintInto) -= 1

                mUnitOpt.mintLearned += 1

                mGraphStateLearn.mintVocCount(mSysGroup.BoxLearned) = mUnitOpt.mintLearned


                picBox.Invalidate()

                lAbf.mintBox = mSysGroup.BoxLearned

                ' A learned entry gets no re-ask delay.
                mintDelayHalf(lintHalfQUIndex) = 0


                lAbf.mintTry += 1

                ' The bonus is the old box's PassiveRDelay divided by 5 and clamped to 0..5. A
                ' delay of 12 gives CInt(2.4) = 2, so 12 points. Any delay of 25 or more gives the
                ' cap of 15.
                mUnitOpt.mintPoints += 10 + MinMaxInt(CInt(lSys.PassiveRDelay(lintInto) / 5), 0, 5)
            End If
        Next i

        ToDo(False)

    End Sub

    ''' <summary>
    ''' Called with False after grading, or with True right after a break. Every path ends in
    ''' exactly one AskNextVoc.
    ''' </summary>
    Private Sub ToDo(ByVal vblnAfterBreak As Boolean)
        mControlBlock.DisableInfo()
        mControlBlock.DisableSent()
        mControlBlock.DisableAudio(gOptionsOpt)
        ClearRecording()
        clsMedia.ClearReplayStacks()

        ' The after-break call skips bookkeeping, because the call that opened the break already
        ' did it.
        If vblnAfterBreak Then

        Else
            TimeAdd()

            ToDoShared()

            mControlBlock.EnableLearned(gOptionsOpt.mblnSolveOmit)
            If mUnitStat.HasPoints Then
                mUnitStat.ShowPoints(mUnitOpt.mintPoints)
            End If

            ' lNetAsk is the number of entries not yet asked.
            Dim lNetAsk As Integer = mAbfs.Count - mUnitOpt.mintAsked
            Dim i As Integer
            For i = 1 To mintThisConQu
                ' The first argument is i - mintThisConQuR, capped at 0. With mintThisConQuR = 3,
                ' i = 1 gives -2, and i = 3 or 5 gives 0.
                mToAsk.DelayEntry(MinInt(i - mintThisConQuR, 0), mintDelayHalf(i), _
                    mHalfQU(i).mintAbfNum, mUnitOpt.meintTrainType, mUnitOpt.mshoNConQuR)
            Next i

            ' A break is only offered while work remains: unasked entries, or more than five
            ' queued in mToAsk.
            If (lNetAsk > 0 Or mToAsk.CountWithoutGaps > 5) Then
                ' msngBreakMin is in minutes, so 20 means more than 1200 seconds since
                ' mdtmLastBreakDate.
                If gOptionsOpt.mblnBreakOn And _
                    Now.Subtract(mdtmLastBreakDate).TotalSeconds > gOptionsOpt.msngBreakMin * 60 _
                    And Not mUnitOpt.IsTraz() Then
                    PauseBegin()
                    frmBreak.CallShow(mUnitOpt)
                    PauseEnd()
                    picBox.Invalidate()
                    mdtmLastBreakDate = Now()
                    ' The recursive call goes straight to AskNextVoc, and Exit Sub stops a second
                    ' AskNextVoc here.
                    ToDo(True)
                    Exit Sub
                End If
            End If
        End If

        AskNextVoc(False)
    End Sub


    ''' <summary>
    ''' Moves every graded half into vintIntoBox. A value above the system's box count means
    ''' learned.
    ''' </summary>
    Private Sub PutIntoBox(ByVal vintIntoBox As Integer)
        Dim lblnCheckForMis As Boolean
        Dim lintBoxOld As Integer
        Dim lintNPoint As Integer
        Dim i As Integer
        Dim lAbf As clsAbf
        Dim lSngPoint As Single
        Dim lintHalfQUIndex As Integer
        Dim lintIntolocal As Integer
        Dim lHalf As clsHalf
        Dim lSys As clsSys

        If vintIntoBox = 0 Then
            Exit Sub
        End If

        For i = 1 To mintThisConQu
            lHalf = HalfOfPic(i)
            lintHalfQUIndex = HalfQUIndex(lHalf)

            If lintHalfQUIndex > mintThisConQuR Then
                If mintLinkLR(i) > 0 Then

                End If
            Else

                lAbf = mAbfs.mAbf(lHalf.mintAbfNum)
                lSys = mSysGroup.Sys(lAbf)
                lintBoxOld = System.Math.Abs(lAbf.mintBox)
                lintIntolocal = vintIntoBox

                ' Targets beyond the last box are redirected to the learned box.
                If lintIntolocal > lSys.mintNBox Then
                    lintIntolocal = mSysGroup.BoxLearned
                End If

                ' A move to the same box changes no points, but it still updates the graph and the
                ' delay.
                If lintIntolocal > 0 And lintIntolocal <= lSys.mintNBox Then
                    ' Moving up earns 7 plus the same clamped delay bonus as learning.
                    If lintIntolocal > lintBoxOld Then
                        'erstes Richtig
                        mUnitOpt.mintPoints += 7 + MinMaxInt(CInt(lSys.PassiveRDelay(lintBoxOld) / 5), 0, 5)

                    ElseIf lintIntolocal < lintBoxOld Then

                        ' A negative stored box raises lblnCheckForMis, which mshoMisCountFirst
                        ' then weighs.
                        lblnCheckForMis = lAbf.mintBox < 0

                        If lSys.RBoxAndWBoxLeadToLearned(lintBoxOld, gOptionsOpt.mblnMisThrowBack) Then
                            lblnCheckForMis = False
                        End If

                        ' mshoMisCountFirst 0 skips the penalty for flagged entries, 1 applies it
                        ' fully, and 2 halves it.
                        If Not lblnCheckForMis Or gOptionsOpt.mshoMisCountFirst > 0 Then
                            lSngPoint = 5
                            If lblnCheckForMis And gOptionsOpt.mshoMisCountFirst = 2 Then
                                ' CInt rounds 2.5 to even, so a halved penalty removes 2 points.
                                lSngPoint /= 2
                            End If

                            mUnitOpt.mintPoints -= CInt(lSngPoint)

                            ' With throw-back on, the mistake weight is 100 per box dropped. For
                            ' example, box 4 to 1 gives 300, MisExtra adds 100 for 400, and
                            ' halving gives 200.
                            lintNPoint = 100
                            If gOptionsOpt.mblnMisThrowBack And System.Math.Abs(lintBoxOld) > lintIntolocal Then
                                lintNPoint = 100 * (System.Math.Abs(lintBoxOld) - lintIntolocal)
                            End If
                            If gOptionsOpt.mblnMisExtra And System.Math.Abs(lintBoxOld) > 1 Then
                                lintNPoint += 100
                            End If
                            If lblnCheckForMis And gOptionsOpt.mshoMisCountFirst = 2 Then
                                lintNPoint \= 2
                            End If

                            lAbf.mintMis += lintNPoint
                        End If
                    End If

                    'An Ablauf anpassen wie ReturnBoxUpdate
                    mGraphStateLearn.mintVocCount(mSysGroup.BoxLearned) = mUnitOpt.mintLearned
                    ' Same graph bookkeeping as the learned branch, but the target box gains one
                    ' instead of the learned count.
                    GraphJumpCall(lintBoxOld, lintIntolocal)
                    mGraphStateLearn.mintVocCount(lintBoxOld) -= 1
                    mGraphStateLearn.mintVocCount(lintIntolocal) += 1

                    picBox.Invalidate()

                    lAbf.mintBox = lintIntolocal

                    ' An equal or lower box counts as wrong and uses PassiveWDelay, while a higher
                    ' box uses PassiveRDelay.
                    If lintIntolocal <= lintBoxOld Then
                        ' Int truncates the product. A delay of 1.5 with mshoNConQuR 3 gives
                        ' Int(4.5) = 4.
                        mintDelayHalf(lintHalfQUIndex) = Int(lSys.PassiveWDelay(lintIntolocal) * mUnitOpt.mshoNConQuR)
                    Else
                        mintDelayHalf(lintHalfQUIndex) = Int(lSys.PassiveRDelay(lintIntolocal) * mUnitOpt.mshoNConQuR)
                    End If
                ElseIf lintIntolocal = mSysGroup.BoxLearned Then
                    'learned

                    mUnitOpt.mintPoints += 10 + MinMaxInt(CInt(lSys.PassiveRDelay(lintBoxOld) / 5), 0, 5)

                    'an Ablauf anpassen wie ReturnBoxUpdate
                    mGraphStateLearn.mintVocCount(mSysGroup.BoxLearned) = mUnitOpt.mintLearned
                    GraphJumpCall(lintBoxOld, mSysGroup.BoxLearned)
                    mGraphStateLearn.mintVocCount(lintBoxOld) -= 1

                    mUnitOpt.mintLearned += 1

                    mGraphStateLearn.mintVocCount(mSysGroup.BoxLearned) = mUnitOpt.mintLearned


                    picBox.Invalidate()

                    lAbf.mintBox = mSysGroup.BoxLearned

                    mintDelayHalf(lintHalfQUIndex) = 0
                Else
                    ' Reached for targets that are neither a valid box nor the learned box, such
                    ' as negative values.
                    UnexpectedCase("")
                End If

                ' Try count, points display and progress are updated for every graded half,
                ' whichever branch ran.
                lAbf.mintTry += 1

                If mUnitStat.HasPoints Then
                    mUnitStat.ShowPoints(mUnitOpt.mintPoints)
                End If

                If mUnitStat.HasProgress Then
                    ShowProgress(mGraphStateLearn, mUnitStat.lblProgress)
                End If
            End If

        Next i
        picBox.Invalidate()
        ToDo(False)

    End Sub

    ''' <summary>
    ''' Builds the display of one half. vblnFirstTime decides whether answer fill-ins are created or
    ''' reused and whether the media signature is recorded.
    ''' </summary>
    Private Sub CallPPP(ByVal vHalf As clsHalf, ByVal vblnFirstTime As Boolean, _
                        ByVal vblnSetControlBlockSentAndInfo As Boolean)
        Dim lstrVocMx As String = ""
        Dim lstrSentMx As String = ""
        Dim lgapMode As clsVP.menuGapWizard
        Dim i As Integer
        Dim j As Integer
        Dim lFormat As clsVPComposeFormat
        Dim lintNFillRight As Integer
        Dim lblnShowMedSymbolTemp As Boolean

        ' lintNFillRight receives the count of enabled sentences from EnableSent and is passed to
        ' Compose.
        EnableSent(vHalf, vblnSetControlBlockSentAndInfo, lintNFillRight, lstrVocMx, lstrSentMx)

        lFormat = New clsVPComposeFormat()

        ' The hide-text flag of the half's own side also switches on the media symbol in
        ' SetLinMediaForTrain.
        lblnShowMedSymbolTemp = IIfBln(vHalf.meintCT = genuCT.QU, mUnitOpt.mblnHideTextQU, mUnitOpt.mblnHideTextAN)

        lFormat.Clear()
        lFormat.SetLinMainForTrain(vHalf.mVP.VEntry, lstrVocMx, lstrSentMx)
        lFormat.SetLinAddForTrain(mVF.Stys)
        lFormat.SetLinMediaForTrain(mUnitOpt.mblnHapiUse, IIfBln(vHalf.meintCT = genuCT.QU, _
            mUnitOpt.mblnShowIPAQU, mUnitOpt.mblnShowIPAAN), gOptionsOpt.mblnHideIPAPhr, _
            gOptionsOpt.mblnShowMedSymbolAud Or lblnShowMedSymbolTemp, _
            mVF.Stys)

        lFormat.SetMedStyle( _
                                True, False, _
                                clsVP.menuMedStyle.SmallSymbol, _
                                clsVP.menuIPAStyle.Text, _
                                True, clsVP.menuSortStyle.Delete, "")


        ' Translation halves show the solution in gaps whatever the side. Other halves show the
        ' current content on the question side.
        If vHalf.meintCont = clsAbf.menuCont.Translation Then
            lFormat.SetGapStyle(False, True, _
                clsVP.menuGapCont.Solution, _
                clsVP.menuGapStyle.Block, "", "")

            ' Answer halves reload fill-ins from their pack. Only the first call creates new ones,
            ' and later calls keep them with UseFillIns.
            lgapMode = clsVP.menuGapWizard.CreateFillIns
            If vHalf.meintCT = genuCT.AN Then
                vHalf.mVP.FillIns.FromFillRightPack(vHalf.mshoLang, vHalf.mstrFillInPack)
                If Not vblnFirstTime Then
                    lgapMode = clsVP.menuGapWizard.UseFillIns
                End If
            End If
            vHalf.mVP.Compose(vHalf.meintCT, lFormat, _
                lgapMode, lintNFillRight, vHalf.meintCont, lblnShowMedSymbolTemp)

            ' TransMatrix is built from the half's stored matrices, not from the copies EnableSent
            ' may have altered.
            vHalf.mstrTransMx = vHalf.mVP.VEntry.TransMatrix(vHalf.mstrVocMx, vHalf.mstrSentMx)
        Else 'not translation
            If vHalf.meintCT = genuCT.QU Then
                lFormat.SetGapStyle(True, True, _
                    clsVP.menuGapCont.Current, _
                    clsVP.menuGapStyle.Block, "", "")
            Else
                lFormat.SetGapStyle(True, True, _
                    clsVP.menuGapCont.Solution, _
                    clsVP.menuGapStyle.Block, "", "")
            End If

            lgapMode = clsVP.menuGapWizard.CreateFillIns
            If vHalf.meintCT = genuCT.AN Then
                vHalf.mVP.FillIns.FromFillRightPack(vHalf.mshoLang, vHalf.mstrFillInPack)
                If Not vblnFirstTime Then
                    lgapMode = clsVP.menuGapWizard.UseFillIns
                End If
            End If
            vHalf.mVP.Compose(vHalf.meintCT, lFormat, _
                lgapMode, lintNFillRight, vHalf.meintCont, lblnShowMedSymbolTemp)

            vHalf.mstrTransMx = vHalf.mVP.VEntry.TransMatrix(vHalf.mstrVocMx, vHalf.mstrSentMx)
        End If

        EnableInfo(vHalf, vblnSetControlBlockSentAndInfo)
        ControlVis()

        ' mstrSumStr joins the text of the visible pre-print items in order, with no separator.
        Dim lsbSum As New System.Text.StringBuilder

        For i = 1 To vHalf.mVP.mintNPrePrin
            If vHalf.mVP.mPrePrin(i).mblnVisible Then
                lsbSum.Append(vHalf.mVP.mPrePrin(i).mstrText)
            End If
        Next

        vHalf.mstrSumStr = lsbSum.ToString

        If vblnFirstTime Then
            Dim lsbSig As New System.Text.StringBuilder
            If vHalf.mVP.FillIns.mintNFillRight > 0 Then
                For j = 1 To vHalf.mVP.FillIns.mintNFillRight
                    ' Each fill-right signature ends with Chr(0), so the sum is a
                    ' separator-terminated list.
                    lsbSig.Append(vHalf.mVP.FillIns.mFillRight(j).mVMedsSignature.ToStringV + "" & Chr(0))
                Next
            End If
            vHalf.mstrVMedsSignatureSum = lsbSig.ToString
        End If
    End Sub

    ''' <summary>
    ''' Copies the half's vocabulary and sentence matrices to the ByRef outputs and counts the
    ''' sentences that can be revealed. When vblnSetControlBlock is set, it also passes the result
    ''' to mControlBlock.
    ''' </summary>
    Private Sub EnableSent(ByVal vHalf As clsHalf, _
                ByVal vblnSetControlBlock As Boolean, _
                Optional ByRef rintEnableSentCount As Integer = 0, _
                Optional ByRef rstrVocMx As String = "", _
                Optional ByRef rstrSentMx As String = "")
        Dim i As Integer
        Dim lintHideTillSent As Integer

        rstrVocMx = vHalf.mstrVocMx
        rstrSentMx = vHalf.mstrSentMx

        If vblnSetControlBlock Then
            If vHalf.meintCT = genuCT.QU Then
                ' Integer.MaxValue marks that no next sentence has been found yet.
                mControlBlock.mintNextSentQ = Integer.MaxValue
            ElseIf vHalf.meintCT = genuCT.AN Then
                mControlBlock.mintNextSentA = Integer.MaxValue
            End If

            ' The count is reset only when the control block is set. Otherwise it adds to the
            ' caller's value.
            rintEnableSentCount = 0
        End If

        ' Only word blocks reveal sentences. Other blocks keep the matrix unchanged, and their
        ' count stays as it came in.
        If vHalf.meintBlock = clsAbf.menuBlock.Wrd Then

            ' Positions after mintShowTillSent are scanned. A negative value or one at or past the
            ' matrix length scans nothing.
            If vHalf.mintShowTillSent >= 0 And vHalf.mintShowTillSent < Len(rstrSentMx) Then
                For i = vHalf.mintShowTillSent + 1 To Len(rstrSentMx)


                    ' Positions where StrContainsAt finds "0" are skipped.
                    If StrContainsAt(rstrSentMx, i, "0", True) Then
                        GoTo Continue_For
                    End If

                    ' The first revealable position after the shown part becomes the next sentence
                    ' for the half's side.
                    If vHalf.meintCT = genuCT.QU And mControlBlock.mintNextSentQ = Integer.MaxValue Then
                        mControlBlock.mintNextSentQ = i
                    End If

                    If vHalf.meintCT = genuCT.AN And mControlBlock.mintNextSentA = Integer.MaxValue Then
                        mControlBlock.mintNextSentA = i
                    End If

                    rintEnableSentCount = rintEnableSentCount + 1

                    If gOptionsOpt.mshoDispSentCon = 2 Then
                        ' Mode 2 marks each revealable position with "4" in place.
                        Mid(rstrSentMx, i, 1) = "4"
                    End If
Continue_For:
                Next
            End If
            ' Mode 0 blanks the whole matrix to "0", mode 1 blanks after mintShowTillSent, mode 2
            ' keeps the "4" marks, and mode 3 keeps the matrix but reports zero sentences.
            Select Case gOptionsOpt.mshoDispSentCon
                Case 0
                    If Len(rstrSentMx) > 0 Then
                        rstrSentMx = New String("0"c, Len(rstrSentMx))
                    Else
                        rstrSentMx = ""
                    End If

                Case 1
                    lintHideTillSent = vHalf.mintShowTillSent
                    ' For example, "1234" with mintShowTillSent 1 becomes "1000".
                    If lintHideTillSent >= 0 And lintHideTillSent < Len(rstrSentMx) Then
                        rstrSentMx = Strings.Left(rstrSentMx, lintHideTillSent) & _
                            New String("0"c, Len(rstrSentMx) - lintHideTillSent)
                    End If

                Case 2

                Case 3
                    rintEnableSentCount = 0
            End Select
        End If

        ' The answer side also passes mblnAnswerVisible to the control block.
        If vblnSetControlBlock Then
            If vHalf.meintCT = genuCT.QU Then
                mControlBlock.EnableSentQ(rintEnableSentCount)
            ElseIf vHalf.meintCT = genuCT.AN Then
                mControlBlock.EnableSentA(rintEnableSentCount, mblnAnswerVisible)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Counts the pre-print items marked SymbolInf and enables that many info entries on the half's
    ''' side.
    ''' </summary>
    Private Sub EnableInfo(ByVal vHalf As clsHalf, _
        ByVal vblnSetControlBlock As Boolean, _
        Optional ByRef rintEnableInfoCount As Integer = 0)
        Dim i As Integer
        ' Without vblnSetControlBlock nothing is counted or changed.
        If Not vblnSetControlBlock Then
            Return
        End If

        Dim lintEnableInfoCount As Integer = 0

        ' mPrePrin is read 1-based up to mintNPrePrin, as filled by Compose.
        For i = 1 To vHalf.mVP.mintNPrePrin
            If vHalf.mVP.mPrePrin(i).meintCont = clsVP.menuCont.SymbolInf Then
                lintEnableInfoCount = lintEnableInfoCount + 1
            End If
        Next

        If vHalf.meintCT = genuCT.QU Then
            mControlBlock.EnableInfoQ(lintEnableInfoCount)

        ElseIf vHalf.meintCT = genuCT.AN Then
            mControlBlock.EnableInfoA(lintEnableInfoCount, mblnAnswerVisible)
        End If
    End Sub


End Class
