' Manages which gap of the current question has focus, and how that gap is scored and judged.
' MakeFate marks gaps solved and sets their fate. It refreshes the counters through CountUnSolved
' and then hands the next gap, or Nothing, to FillInFocus. FillInFocus first writes any text typed
' into rtfInput back to the gap that had focus, then scrolls the question, answer and choice
' panels to the new gap and loads that gap into the editor or the choice list (ShowChoice).
' ShowSpellCheck and FillInFate both score typed text with mSpelling.Check and map a negative
' score to 101, which never passes. Shared state such as mActiveFillIn, mintActiveMChoice,
' mFillInFocusOfCT and the mintChangingVsb counter ties these routines together, so their order
' matters.
Option Strict Off
Option Explicit On

Partial Friend Class uctTraining
	Inherits System.Windows.Forms.UserControl
    Implements IMediaForm

#Region "Member variables"

#End Region

#Region "Event handlers"
    ''' <summary>
    ''' Moves on to the next item once the scheduled time for the current index has passed, or once
    ''' 120 seconds have gone by since mdtmSuperStartDate. If the options ask for a delay while
    ''' audio plays, it only calls NextSuperDelay and the timer keeps ticking.
    ''' </summary>
    Private Sub tmrSuper_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrSuper.Tick
        Dim lts As TimeSpan
        Dim ldtm As Date

        ldtm = Now()
        ' lts is positive only when now is later than the scheduled date for mintSuperIndex.
        lts = ldtm.Subtract(mdtmNextSuperDate(mintSuperIndex))
        ' The 120-second cap fires whatever the schedule says: an item still due in 5 s is asked
        ' anyway if the start was 121 s ago. Or evaluates both sides.
        If lts.TotalSeconds > 0 Or Now.Subtract(mdtmSuperStartDate).TotalSeconds > 120 Then
            If gOptionsOpt.mblnSuperDelayWhilePlaying AndAlso clsMedia.AudioPlaying Then
                NextSuperDelay()
            Else
                ' The timer is stopped before AskNextVoc, so this path does not run again from a
                ' later tick of the same timer.
                tmrSuper.Enabled = False
                AskNextVoc(False)
            End If
        End If
    End Sub
#End Region

#Region "Sub and Functions"
    ''' <summary>
    ''' Redraws one text panel, either at once through Invalidate or as a fade through mFader.
    ''' Fading happens only in Super training, and only when the caller allows it. The fade branch
    ''' returns without calling Invalidate.
    ''' </summary>
    Private Sub PrintVoc(ByVal veintCT As genuCT, ByVal vblnDisallowFade As Boolean, Optional ByVal vblnFadeOut As Boolean = False)
        Dim lshoPic As Short
        Dim lsngFadeTime As Single

        Try

            ' Clamping keeps any out-of-range mapping inside the four picText panels 0..3.
            lshoPic = MinMaxSho(mshoPicOfCT(veintCT), 0, 3)
            mblnPicTextClear(lshoPic) = False

            If vblnDisallowFade Or Not (meintExactTrainType = menuExactTrainType.Super) Then
                lsngFadeTime = 0
            Else
                lsngFadeTime = mUnitOpt.SuperTimeFade()
                ' A fade-out in a translation task that keeps the question is half as long: a
                ' SuperTimeFade of 2 s becomes 1 s.
                If vblnFadeOut And mblnTransTask And mUnitOpt.mblnSuperKeepQu Then
                    lsngFadeTime = lsngFadeTime / 2
                End If
            End If

            If lsngFadeTime > 0 Then
                mFader.AddFade(picText(lshoPic), lsngFadeTime, vblnFadeOut)
                Exit Sub
            End If
            picText(lshoPic).Invalidate()

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Moves input focus to vIFillIn, or to no gap when it is Nothing. Typed text is committed
    ''' first, then scroll targets are computed, the panels are scrolled with easing, and finally
    ''' the editor, the percent display, the menus and (in dictation) the media are updated for the
    ''' new gap.
    ''' </summary>
    Private Sub FillInFocus(ByVal vIFillIn As clsFillIn)
        Dim lintVsb As Integer
        Dim lblnRtfTrans As Boolean
        Dim lintI As Integer
        Dim lintOldLang As Integer
        Dim lshoPic As Short
        Dim lsngPercChanging As Single
        Dim lstrToVocFormat As String
        Dim lblnMoveMC As Boolean
        Dim ldtmStart As Date
        Dim lOldActiveFillIn As clsFillIn
        Dim lstrInActiveMChoiceMarker As String

        Try

            ' Edits in the visible editor are saved into the gap that had focus. The question view
            ' is recalculated only when the text really changed, which spares a relayout on a mere
            ' focus move.
            If rtfInput.Visible And Not IsNothing(mActiveFillIn) Then
                mRTF.FromControl(rtfInput, mVF.Stys)
                lstrToVocFormat = mRTF.ToVocFormat(mVF.Stys, False, False, False)
                If mActiveFillIn.mstrCurrent <> lstrToVocFormat Then
                    mActiveFillIn.mstrCurrent = lstrToVocFormat
                    CalcVP(genuCT.QU, False, -1, False)
                End If
            End If

            ' All four focus helpers are reset, so a panel not given a new range below keeps no
            ' old scroll target.
            For lintI = 1 To 4
                mFillInFocusOfCT(lintI).Initialize()
            Next lintI

            lblnRtfTrans = False
            ' The previous gap is kept for the dictation check at the end, because mActiveFillIn
            ' is cleared here and set again only by the branches below.
            lOldActiveFillIn = mActiveFillIn

            mActiveFillIn = Nothing
            ' While the drag panel is shown, the selected choice and the choice list are left
            ' alone.
            If Not picDrag.Visible Then
                mintActiveMChoice = 0

                If IsNothing(vIFillIn) OrElse (Not (vIFillIn.meintType = clsFillIn.menuType.MultipleChoice) _
                            And Not (vIFillIn.meintType = clsFillIn.menuType.LargeChoice)) Then
                    If picTextMC.Visible Then ClearText(genuCT.MC)
                End If
            End If

            ' With no gap, the editor stays visible only if it sits exactly at the stored
            ' translation rectangle. If it was moved over a gap, or no rectangle is stored (both
            ' coordinates -1), it is hidden.
            If IsNothing(vIFillIn) Then
                'print normal question:
                If (rtfInput.Left <> mintRtfTransL_Px) Or (rtfInput.Top <> mintRtfTransT_Px) _
                                Or ((mintRtfTransL_Px = -1) And (mintRtfTransT_Px = -1)) Then
                    rtfInput.Visible = False
                    lblnRtfTrans = False
                Else
                    lblnRtfTrans = rtfInput.Visible
                End If
                mActiveFillIn = Nothing
            ElseIf vIFillIn.meintType = clsFillIn.menuType.Translation Then
                If (rtfInput.Left <> mintRtfTransL_Px) Or (rtfInput.Top <> mintRtfTransT_Px) Then
                    rtfInput.Visible = False
                    rtfInput.SetBounds(mintRtfTransL_Px, mintRtfTransT_Px, mintRtfTransW_Px, mintRtfTransH_Px)
                    SetRtfBackColor()
                End If
                lblnRtfTrans = True
                mActiveFillIn = vIFillIn
                mLastActiveFillIn = mActiveFillIn
            Else
                'print winput box for question
                rtfInput.Visible = False
                ' Computes the scroll range that brings the gap into view in the question panel,
                ' and in the answer panel when that is shown. mintActiveMChoice is still 0 here
                ' unless the drag panel is visible.
                mFillInFocusOfCT(genuCT.QU).CalcRange(mVP(genuCT.QU), vIFillIn, _
                                                       mVPLayoutArgs(genuCT.QU), mintActiveMChoice)
                If mblnAnswerVisible Then mFillInFocusOfCT(genuCT.AN).CalcRange(mVP(genuCT.AN), _
                                                        vIFillIn, mVPLayoutArgs(genuCT.AN), mintActiveMChoice)
                Select Case vIFillIn.meintType
                    ' An input gap is edited in place: the editor is laid over the gap in the
                    ' question layout and takes the current-gap colour.
                    Case clsFillIn.menuType.Input
                        'print rtfInput box for question
                        mFillInFocusOfCT(1).SetRtfBounds(rtfInput, mVPLayoutArgs(genuCT.QU))
                        rtfInput.BackColor = gColors(clsColors.menuType.GapCurRTF)
                        lblnRtfTrans = True
                        mActiveFillIn = vIFillIn
                        mLastActiveFillIn = mActiveFillIn
                    Case clsFillIn.menuType.MultipleChoice, clsFillIn.menuType.LargeChoice
                        mActiveFillIn = vIFillIn
                        mLastActiveFillIn = mActiveFillIn
                        ' Choice gaps get no editor. The panels are redrawn without fade so the
                        ' focus marking changes at once.
                        PrintVoc(genuCT.QU, True)
                        If mblnAnswerVisible Then PrintVoc(genuCT.AN, True)
                End Select

                If (vIFillIn.meintType = clsFillIn.menuType.MultipleChoice _
                          Or vIFillIn.meintType = clsFillIn.menuType.LargeChoice) _
                                                        And Not picDrag.Visible Then
                    ' ShowChoice rebuilds the list for this gap, and the gap's stored choice then
                    ' becomes the active one.
                    ShowChoice(mVP(genuCT.QU).FillIns, vIFillIn)
                    picTextMC.Visible = True
                    mintActiveMChoice = vIFillIn.mintCurChoice
                    mFillInFocusOfCT(genuCT.MC).ResetCurVsbIfMaxChanged()
                End If

                ' The choice panel gets a scroll target only when a choice is selected.
                If mintActiveMChoice > 0 And Not picDrag.Visible Then
                    mFillInFocusOfCT(genuCT.MC).CalcRange(mVP(genuCT.MC), vIFillIn, _
                                                       mVPLayoutArgs(genuCT.MC), mintActiveMChoice)
                End If
            End If

            ' The choice panel takes part in the scroll animation only for choice-type gaps.
            lblnMoveMC = Not vIFillIn Is Nothing _
                                      AndAlso (vIFillIn.meintType = clsFillIn.menuType.MultipleChoice _
                                      Or vIFillIn.meintType = clsFillIn.menuType.LargeChoice)

            'scroll to postion vis to invis
            ldtmStart = Now()
            ' Eased scrolling: progress is elapsed time divided by msngSlowScrollTime, clamped to
            ' 0..1. A scroll time of 0, or no panel needing to move, makes progress 1 at once, so
            ' the loop runs exactly one pass.
            Do
                If gOptionsOpt.msngSlowScrollTime > 0 Then
                    lsngPercChanging = MinMaxSng((Now.Subtract(ldtmStart).TotalSeconds) _
                                                / gOptionsOpt.msngSlowScrollTime, 0, 1)
                Else
                    lsngPercChanging = 1
                End If

                If Not mFillInFocusOfCT(genuCT.QU).MoveVsb Then
                    If Not (mFillInFocusOfCT(genuCT.AN).MoveVsb And mblnAnswerVisible And picTextAN.Visible) Then
                        If Not (mFillInFocusOfCT(genuCT.MC).MoveVsb _
                                And lblnMoveMC And Not picDrag.Visible) Then
                            lsngPercChanging = 1
                        End If
                    End If
                End If

                ' Cosine easing: raw progress 0.25 gives 0.5 - 0.707/2 ≈ 0.146, 0.5 gives 0.5, and
                ' 1 gives 1, so scrolling starts and ends slowly.
                lsngPercChanging = 0.5 - Math.Cos(Math.PI * lsngPercChanging) / 2
                ' The loop ends only on exact equality with 1. Snapping values above 0.999 guards
                ' against a Single cosine result that falls just short of 1.
                If lsngPercChanging > 0.999 Then lsngPercChanging = 1

                ' Index 1 always scrolls, 2 only with the answer shown and visible, 3 never, and 4
                ' only for a choice gap while no drag panel is shown.
                For lintI = 1 To 4
                    lshoPic = mshoPicOfCT(lintI)
                    Select Case lintI
                        Case 1
                        Case 2
                            If Not mblnAnswerVisible Then GoTo NextLoopI
                            If Not picTextAN.Visible Then GoTo NextLoopI
                        Case 3
                            GoTo NextLoopI
                        Case 4
                            If Not lblnMoveMC Then GoTo NextLoopI
                            If picDrag.Visible Then GoTo NextLoopI
                    End Select

                    ' The counter is raised while the scrollbar value is set from code, so code
                    ' that reads mintChangingVsb can tell this change apart from one made by the
                    ' user.
                    mintChangingVsb = mintChangingVsb + 1
                    lintVsb = mFillInFocusOfCT(lintI).VsbMoveValue(lsngPercChanging)
                    If vsbText(lshoPic).Value <> lintVsb Then
                        vsbText(lshoPic).Value = lintVsb
                        ' Each changed panel is redrawn without fade and refreshed at once,
                        ' because the loop blocks until the animation ends.
                        PrintVoc(lintI, True)
                        picText(lshoPic).Refresh()
                    End If
                    mintChangingVsb = mintChangingVsb - 1
NextLoopI:
                Next lintI

                WaitFor(0.01)
            Loop Until lsngPercChanging = 1

            ' When the editor is in use (except in oral training), the gap's text and style are
            ' loaded into it.
            If lblnRtfTrans And meintExactTrainType <> menuExactTrainType.Oral Then
                'Place marks in rtf-text:
                Dim lstrSty1 As String
                Dim lintI1 As Integer
                Dim lintScaleAdd As Integer

                If IsNothing(vIFillIn) Then
                    lstrSty1 = ""
                Else
                    lstrSty1 = vIFillIn.mstrCurrent
                End If
                ' A text that is only a style tag plus one trailing space loses the space, so
                ' "[sty 1] " becomes "[sty 1]". A lone space becomes empty, so the editor opens
                ' blank.
                If StrBeginsWith(lstrSty1, "[sty ", True) Then
                    lintI1 = InStr(lstrSty1, "]")
                    If lintI1 > 0 Then
                        If Mid(lstrSty1, lintI1 + 1) = " " Then lstrSty1 = Strings.Left(lstrSty1, lintI1)
                    End If
                End If
                If lstrSty1 = " " Then lstrSty1 = ""

                ' With no gap, scale addition and language fall back to 0. That language 0 also
                ' picks the default style applied by FromVocFormat.
                If IsNothing(vIFillIn) Then
                    lintScaleAdd = 0
                    lintOldLang = 0
                Else
                    lintScaleAdd = vIFillIn.mintScaleAddOfCT(genuCT.QU)
                    lintOldLang = vIFillIn.mintLang
                End If

                'set stylesheet:
                mRTF.FromVocFormat(lstrSty1, mVF.DefSty(lintOldLang, DefStyContext, True), True, False, mVF.Stys)

                ' Outside an exam, the gap's spell-check marker and its language's character set
                ' are passed to the editor. In an exam both are blanked.
                If Not mUnitOpt.IsRunningExam And Not (mActiveFillIn Is Nothing) Then
                    lstrInActiveMChoiceMarker = mActiveFillIn.mstrSpChMark
                    mRTF.ToControl(rtfInput, -1, lintScaleAdd, lstrInActiveMChoiceMarker, _
                                   mVF.Stys, mVF.MainCS(mActiveFillIn.mintLang), gColors, False)
                Else
                    lstrInActiveMChoiceMarker = ""
                    mRTF.ToControl(rtfInput, -1, lintScaleAdd, lstrInActiveMChoiceMarker, _
                                   mVF.Stys, 0, gColors, False)
                End If
                ' A solved gap is checked again, which also shows its percent. An unsolved one
                ' hides the percent.
                If Not IsNothing(mActiveFillIn) _
                                   AndAlso mActiveFillIn.mblnSolved Then
                    ShowSpellCheck()
                Else
                    mblnPerCentActive = False
                    ShowPercent()
                End If

                ' In Super and Speak training the editor is filled but not shown or focused.
                If meintExactTrainType <> menuExactTrainType.Super And meintExactTrainType <> menuExactTrainType.Speak Then
                    rtfInput.Visible = True
                    rtfInput.Enabled = True
                    SecureSetFocus(rtfInput)
                End If

                ' When the editor lies over an input gap rather than at the translation rectangle,
                ' the question is redrawn around it.
                If Not ((rtfInput.Left = mintRtfTransL_Px) And (rtfInput.Top = mintRtfTransT_Px)) Then
                    PrintVoc(genuCT.QU, True)
                End If
            Else
                ' Without the editor, the percent is shown for a solved gap. In oral training it
                ' needs a fate as well.
                If Not IsNothing(mActiveFillIn) AndAlso (mActiveFillIn.mblnSolved _
                                    And (meintExactTrainType <> menuExactTrainType.Oral _
                                    Or mActiveFillIn.mshoFate <> 0)) Then
                    mblnPerCentActive = True
                    ShowPercent()
                Else
                    mblnPerCentActive = False
                    ShowPercent()
                End If
                SecureSetFocus(picText(0))
            End If
            ' The style menu and special-character panel follow editor use, but are always hidden
            ' in Super, Oral and Speak. The special-character panel also needs characters to
            ' offer.
            Select Case meintExactTrainType
                Case menuExactTrainType.Super, menuExactTrainType.Oral, menuExactTrainType.Speak
                    mmuSelStyle.Visible = False
                    picSpecialChar.Visible = False
                Case Else
                    mmuSelStyle.Visible = lblnRtfTrans
                    picSpecialChar.Visible = lblnRtfTrans And Not mSpecialChar.Empty()
            End Select

            ' In dictation with the answer hidden, the media for the newly focused gap is played
            ' only when focus moved to a different gap, so refocusing the same gap stays silent.
            If meintExactTrainType = menuExactTrainType.Dictation _
                                                And Not mblnAnswerVisible _
                                                AndAlso Not Object.Equals(mActiveFillIn, lOldActiveFillIn) _
                                                AndAlso Not mActiveFillIn Is Nothing Then
                clsMedia.PlayCall(mAct, mVF, mVP(genuCT.QU), mHalfQU.mshoLang, genuCT.QU, _
                                  genuMTView.Unknown, mVP(genuCT.QU).VEntry.VMedsOfSignature(mActiveFillIn.mVMedsSignature), _
                                  True, False, False, mUnitOpt, gOptionsOpt, genuCT.QU, mControlBlock, Nothing)
            End If

            ' Drops the local reference to the previous gap.
            lOldActiveFillIn = Nothing

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the choice list for vIFillIn from choices mintChoiceMin..mintChoiceMax of vFillIns as
    ''' entry markup. It composes and lays it out in the choice panel and shows it without fade.
    ''' </summary>
    Private Sub ShowChoice(ByVal vFillIns As clsFillIns, ByVal vIFillIn As clsFillIn)
        Dim lintI As Integer
        Dim lintJ As Integer
        Dim lintScaleAdd As Integer
        Dim lVPComposeFormat As New clsVPComposeFormat
        Dim lshoPic As Short
        Dim lsb As System.Text.StringBuilder

        Try

            lshoPic = mshoPicMC

            ' A range that is unset (0 or below) or that runs past the number of available choices
            ' leaves the panel with an empty entry and cleared text.
            If vIFillIn.mintChoiceMin <= 0 Or vIFillIn.mintChoiceMax <= 0 _
                                    Or vFillIns.mintNFillChoice < vIFillIn.mintChoiceMax Then
                mVP(genuCT.MC).VEntry = New clsVEntry(vIFillIn.mintLang, "", False, False, False, False, Nothing, -1, False, "")
                mVP(genuCT.MC).mintNPrin = 0
                ClearText(genuCT.MC)
                Exit Sub
            End If

            lsb = New Text.StringBuilder
            lintJ = 0
            With lsb
                .Append(vbNewLine & "[ent]")
                .Append(vbNewLine & " [wrd]")
                ' Each choice is one line, labelled by the next character of mstrKEY_CHOICE, so
                ' range 3..5 yields labels from its first three characters. Past the key's end Mid
                ' returns an empty label.
                For lintI = vIFillIn.mintChoiceMin To vIFillIn.mintChoiceMax
                    lintJ = lintJ + 1
                    .Append(vbNewLine & "  [lin.f]")
                    .Append("[sep]")
                    ' The non-breaking space keeps the label on the same line as its choice text.
                    .Append(Mid(mstrKEY_CHOICE, lintJ, 1) & "." & ChrW(160))
                    .Append("[/sep]")
                    .Append("[gap]" & vFillIns.mFillChoice(lintI).mstrText & "[/gap]")
                    .Append("[/lin]")
                Next lintI
                .Append(vbNewLine & " [/wrd]")
                .Append(vbNewLine & "[/ent]")
            End With

            mVP(genuCT.MC).VEntry = New clsVEntry(vIFillIn.mintLang, lsb.ToString, _
                              False, False, False, False, Nothing, -1, False, "")
            mVP(genuCT.MC).FillIns = vFillIns

            Dim lstrLinSep As String
            ' A panel taller than wide lists choices one per line. A wide one separates them by
            ' three spaces.
            lstrLinSep = IIfStr(picTextMC.Width < picTextMC.Height, vbNewLine, "   ")
            lVPComposeFormat.Clear()
            lVPComposeFormat.mLinMain.SetValues(False, "", "", "")
            lVPComposeFormat.mLinMain.AddType(False, False, True, clsVPComposeFormat.ExistingSep, _
                                              lstrLinSep & clsVPComposeFormat.ExistingSep, "", 1, 1000000)
            lVPComposeFormat.SetGapStyle(True, False, clsVP.menuGapCont.Solution, _
                                         clsVP.menuGapStyle.Block, "", "")
            lVPComposeFormat.SetMedStyle(False, False, clsVP.menuMedStyle.SmallSymbol, _
                                         clsVP.menuIPAStyle.Text, _
                                         True, clsVP.menuSortStyle.Delete, "")
            mVP(genuCT.MC).Compose(genuCT.MC, lVPComposeFormat, clsVP.menuGapWizard.DontUse, 0, _
                                                    clsAbf.menuCont.Translation, False)

            lintScaleAdd = vIFillIn.mintScaleAddOfCT(genuCT.QU)
            CallLayout(genuCT.MC)
            ' The stored choice is clamped to 0..number of lines, so a stale index cannot point
            ' past the list.
            mintActiveMChoice = MinMaxInt(vIFillIn.mintCurChoice, 0, mVP(genuCT.MC).VEntry.mintNVLin)

            mVP(genuCT.MC).MakeVsbText(vsbTextMC, 0)
            PrintVoc(genuCT.MC, False)

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Rescores the typed text of an input or translation gap, redraws the editor with spelling
    ''' marks and shows the percent. The flag stops nested calls, and it is reset on every exit
    ''' path, including errors.
    ''' </summary>
    Private Sub ShowSpellCheck()
        Dim lintI As Integer
        Dim lintOldStart As Integer
        Dim lintOldLen As Integer
        Dim lstrToVocFormat As String
        Dim lsngPerc As Single

        Try

            If mblnShowSpChEngaged Then Exit Sub
            mblnShowSpChEngaged = True

            If Not IsNothing(mActiveFillIn) Then
                Select Case mActiveFillIn.meintType
                    Case clsFillIn.menuType.Input, clsFillIn.menuType.Translation
                    Case Else
                        GoTo ExitSub
                End Select

                ' The caret and selection are saved because ToControl below rewrites the editor's
                ' content.
                lintOldStart = rtfInput.SelectionStart
                lintOldLen = rtfInput.SelectionLength

                mRTF.FromControl(rtfInput, mVF.Stys)
                lstrToVocFormat = mRTF.mstrText

                lsngPerc = mSpelling.Check(lstrToVocFormat, mVP(genuCT.QU).FillIns, _
                                          mActiveFillIn, mVF.Lang(mActiveFillIn.mintLang).ISOLang, _
                                          mVF.mshoMainCS(mActiveFillIn.mintLang), mVF.Stys, gOptionsOpt, "")
                ' Only the first score is kept (mshoPerc below 0 means not yet scored). 79.5
                ' rounds to 80 and a negative result becomes 101. A gap with no fate is judged
                ' right away.
                If mActiveFillIn.mshoPerc < 0 Then
                    mActiveFillIn.mshoPerc = IIfSho(lsngPerc < 0, 101, Int(lsngPerc + 0.5))
                    mActiveFillIn.mblnPercByHAPI = False
                    If mActiveFillIn.mshoFate = 0 Then
                        FillInFate(mVP(genuCT.QU).FillIns, mActiveFillIn, False)
                    End If
                End If

                mRTF.ToControl(rtfInput, 0, mActiveFillIn.mintScaleAddOfCT(genuCT.QU), _
                               mActiveFillIn.mstrSpChMark, mVF.Stys, mVF.MainCS(mActiveFillIn.mintLang), gColors, False)
                ' A visible editor gets its selection and focus back. A hidden one selects the
                ' character at the first "x" in the marker (InStr is 1-based, the selection is
                ' 0-based).
                If rtfInput.Visible Then
                    rtfInput.SelectionStart = lintOldStart
                    rtfInput.SelectionLength = MaxInt(lintOldLen, 0)
                    rtfInput.Refresh()
                    SecureSetFocus(rtfInput)
                Else
                    lintI = InStr(mActiveFillIn.mstrSpChMark, "x")
                    If lintI > 0 Then
                        rtfInput.SelectionStart = lintI - 1
                        rtfInput.SelectionLength = 1
                    Else
                        rtfInput.SelectionStart = lintOldStart
                        rtfInput.SelectionLength = MaxInt(lintOldLen, 0)
                    End If
                    rtfInput.Refresh()
                End If
                mblnPerCentActive = True
                ShowPercent()
            End If
ExitSub:
            mblnShowSpChEngaged = False

        Catch ex As Exception
            mblnShowSpChEngaged = False
            ErrorMsg(genuErrorLevel.High, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Scores a gap and sets its fate: 1 for passed, -1 for failed. Input and translation gaps are
    ''' scored by spell check only if not yet scored. Choice gaps compare the choice with the
    ''' solution. Any other type is left unchanged.
    ''' </summary>
    Private Sub FillInFate(ByVal vFillIns As clsFillIns, ByVal vIFillIn As clsFillIn, ByVal vblnPercCanBeNegative As Boolean)
        Dim lsngRes As Single

        Try

            Select Case vIFillIn.meintType
                Case clsFillIn.menuType.Input, clsFillIn.menuType.Translation
                    If vIFillIn.mshoPerc < 0 Then
                        lsngRes = mSpelling.Check(vIFillIn.mstrCurrent, vFillIns, vIFillIn, _
                                                  mVF.Lang(vIFillIn.mintLang).ISOLang, mVF.mshoMainCS(vIFillIn.mintLang), _
                                                  mVF.Stys, gOptionsOpt, "")
                        ' When negative results are allowed, the raw score is stored through
                        ' CShort. Otherwise it is rounded half-up, and negatives map to 101.
                        If vblnPercCanBeNegative Then
                            vIFillIn.mshoPerc = CShort(lsngRes)
                        Else
                            vIFillIn.mshoPerc = IIfSho(lsngRes < 0, 101, Int(lsngRes + 0.5))
                        End If
                        vIFillIn.mblnPercByHAPI = False
                    End If
                    ' A gap passes at the configured rate limit when that is enabled, or at 80
                    ' otherwise, and 101 never passes: with the limit off, 85 passes and 101
                    ' fails.
                    If ((gOptionsOpt.mblnRateLimitUse And vIFillIn.mshoPerc >= gOptionsOpt.mshoRateLimit) _
                                    Or (Not gOptionsOpt.mblnRateLimitUse And vIFillIn.mshoPerc >= 80)) _
                                        And vIFillIn.mshoPerc <> 101 Then
                        vIFillIn.mshoFate = 1
                    Else
                        vIFillIn.mshoFate = -1
                    End If
                    Exit Sub

                Case clsFillIn.menuType.MultipleChoice, clsFillIn.menuType.LargeChoice
                    ' No choice made gives -1 or 101. Otherwise trimmed text equal to the solution
                    ' scores 100 and anything else 0.
                    If vIFillIn.mintCurChoice <= 0 Then
                        vIFillIn.mshoPerc = IIfSho(vblnPercCanBeNegative, -1, 101)
                    Else
                        vIFillIn.mshoPerc = IIfSho(Trim(vIFillIn.mstrCurrent) = Trim(vIFillIn.mstrSolve), 100, 0)
                    End If
                    vIFillIn.mblnPercByHAPI = False
                    ' A fate is set only for solved choice gaps. Scores of 0 or below, or 101,
                    ' fail.
                    If vIFillIn.mblnSolved Then
                        vIFillIn.mshoFate = IIfSho(vIFillIn.mshoPerc = 101 Or vIFillIn.mshoPerc <= 0, -1, 1)
                    End If
                    Exit Sub
            End Select

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the counts of unsolved and unfated gaps that MakeFate uses to decide whether
    ''' another gap should take focus.
    ''' </summary>
    Private Sub CountUnSolved()

        Try

            mintUnSolved = mVP(genuCT.QU).FillIns.CountNotSolved
            mintUnFated = mVP(genuCT.QU).FillIns.CountNotFated

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Turns a mouse position inside panel vshoPicInd into form coordinates and into question-panel
    ''' coordinates. It then records for panels 0, 1 and 3 whether the point lies in their client
    ''' area. Panel 2 is skipped and keeps its old flag.
    ''' </summary>
    Private Sub CalcMousePos(ByVal vshoPicInd As Short, ByVal vintXPos_Px As Integer, ByVal vintYPos_Px As Integer)
        Dim lintX As Integer
        Dim lintY As Integer
        Dim lintDeltaX As Integer
        Dim lintDeltaY As Integer
        Dim lshoPic As Short
        Dim lshoI As Short

        Try

            lshoPic = mshoPicQU

            ' Half the difference between outer and client size is taken as the border width: Left
            ' 10, Width 104 and client width 100 give an offset of 12, so x = 5 maps to form x =
            ' 17.
            lintDeltaX = picText(vshoPicInd).Left + (picText(vshoPicInd).Width - picText(vshoPicInd).ClientRectangle.Width) \ 2
            lintDeltaY = picText(vshoPicInd).Top + (picText(vshoPicInd).Height - picText(vshoPicInd).ClientRectangle.Height) \ 2
            mintDragFormX_Px = lintDeltaX + vintXPos_Px
            mintDragFormY_Px = lintDeltaY + vintYPos_Px
            mintDragPicQX_Px = mintDragFormX_Px - (picText(lshoPic).Left _
                                + (picText(lshoPic).Width - picText(lshoPic).ClientRectangle.Width) \ 2)
            mintDragPicQY_Px = mintDragFormY_Px - (picText(lshoPic).Top _
                                + (picText(lshoPic).Height - picText(lshoPic).ClientRectangle.Height) \ 2)

            For lshoI = 0 To 3
                If lshoI = 2 Then GoTo NextLoopI
                ' Hidden panels never count as containing the mouse.
                If picText(lshoI).Visible Then
                    lintX = mintDragFormX_Px - (picText(lshoI).Left _
                                 + (picText(lshoI).Width - picText(lshoI).ClientRectangle.Width) \ 2)
                    lintY = mintDragFormY_Px - (picText(lshoI).Top _
                                 + (picText(lshoI).Height - picText(lshoI).ClientRectangle.Height) \ 2)
                    mblnMouseInPic(lshoI) = lintX >= Pix(0) And lintX < picText(lshoI).ClientRectangle.Width And lintY >= Pix(0) And lintY < picText(lshoI).ClientRectangle.Height
                Else
                    mblnMouseInPic(lshoI) = False
                End If
NextLoopI:
            Next lshoI

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Gives fate vshoFate either to every gap or to the line of vForFillIn. Affected gaps are
    ''' marked solved, counters are refreshed, and focus moves on. In oral training a negative fate
    ''' sets the percent to 0 and a positive one to 100, while a fate of 0 leaves the percent as it
    ''' was.
    ''' </summary>
    Private Sub MakeFate(ByVal vshoFate As Short, ByVal vblnForAll As Boolean, ByVal vForFillIn As clsFillIn)
        Dim lintI As Integer
        Dim lIFillIn As clsFillIn

        Try

            ' For all gaps, in oral training outside translation tasks, each answer is replaced by
            ' its solution and the question view is recalculated. Focus is then cleared.
            If vblnForAll Then
                For lintI = 1 To mVP(genuCT.QU).FillIns.Count
                    lIFillIn = mVP(genuCT.QU).FillIns.FillIn(lintI)
                    lIFillIn.mblnSolved = True
                    lIFillIn.mshoFate = vshoFate
                    If meintExactTrainType = menuExactTrainType.Oral Then
                        If vshoFate < 0 Then
                            lIFillIn.mshoPerc = 0
                        End If
                        If vshoFate > 0 Then
                            lIFillIn.mshoPerc = 100
                        End If
                        If Not mblnTransTask Then lIFillIn.mstrCurrent = lIFillIn.mstrSolve
                    End If
                Next lintI
                CountUnSolved()
                If meintExactTrainType = menuExactTrainType.Oral And Not mblnTransTask Then CalcVP(genuCT.QU, True, -1, False)
                FillInFocus(Nothing)
                picTextQU.Invalidate()
            Else
                If Not IsNothing(vForFillIn) Then
                    vForFillIn.mblnSolved = True
                    ' Only vForFillIn itself is marked solved here. The fate then goes to every
                    ' already solved gap on the same line (same mintIVLinIndexPlus1), so one
                    ' verdict covers the whole line.
                    If meintExactTrainType = menuExactTrainType.Oral And Not mblnTransTask Then vForFillIn.mstrCurrent = vForFillIn.mstrSolve
                    For lintI = 1 To mVP(genuCT.QU).FillIns.Count
                        lIFillIn = mVP(genuCT.QU).FillIns.FillIn(lintI)
                        If lIFillIn.mblnSolved And lIFillIn.mintIVLinIndexPlus1 = vForFillIn.mintIVLinIndexPlus1 Then
                            lIFillIn.mshoFate = vshoFate
                            If meintExactTrainType = menuExactTrainType.Oral Then
                                If vshoFate < 0 Then
                                    lIFillIn.mshoPerc = 0
                                End If
                                If vshoFate > 0 Then
                                    lIFillIn.mshoPerc = 100
                                End If
                            End If
                        End If
                    Next lintI
                    If meintExactTrainType = menuExactTrainType.Oral And Not mblnTransTask Then CalcVP(genuCT.QU, True, -1, False)

                    CountUnSolved()

                    ' Focus moves to the next gap while any gap is unsolved or unfated. Otherwise
                    ' command focus is set and no gap keeps focus.
                    If mintUnSolved > 0 Or mintUnFated > 0 Then
                        FillInFocus(mVP(genuCT.QU).FillIns.NextFillIn(vForFillIn, mVF))
                    Else
                        SetCmdFocus(False)
                        FillInFocus(Nothing)
                    End If
                    ' The question view is recalculated again after the focus change, because
                    ' FillInFocus may have written editor text back into a gap.
                    If meintExactTrainType = menuExactTrainType.Oral And Not mblnTransTask Then CalcVP(genuCT.QU, True, -1, False)
                    picTextQU.Invalidate()
                Else
                    ' With no gap given, only the counters are refreshed.
                    CountUnSolved()
                End If
            End If
        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, "", "")
        End Try
    End Sub
#End Region
End Class
