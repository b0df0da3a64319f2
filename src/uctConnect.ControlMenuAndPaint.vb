' Draws the connect exercise and routes its controls: question pictures (positions 1 to
' mintPicAnOffset) are joined to answer pictures (positions above mintPicAnOffset) by coloured
' links stored per question in mintLinkLR and mintCorrectLink. Two dots mark the current link
' ends, and error markers appear beside a whole column when meintRecResult reports one. The paint
' handler places dots through ConnectCalcDotMid, which also stores dot centres in mintDotMidX_Px
' and mintDotMidY_Px. Other code here computes the progress label, sends menu items to the
' matching button handlers, plays audio for every question or answer half, and exposes the hosted
' controls through IMediaForm.
Partial Friend Class uctConnect
	Inherits System.Windows.Forms.UserControl
    Implements IMediaForm

	Private Enum menuMChoiceBorderType
		None = 0
		Selected
		Right
		Wrong
		Corrected
	End Enum
	Private Enum menuRecType
		HapiDirect = 0
		WavRecForHapi
		WavRecForReplay
	End Enum
	''' <summary>
	''' In the paint handler, ErrorLeft puts an error mark beside every question picture and
	''' ErrorRight beside every answer picture.
	''' </summary>
	Private Enum menuRecResult
		None = 0
		ErrorLeft
		ErrorRight
	End Enum
    ''' <summary>
    ''' The ViewState setter maps these values onto three buttons, and both Both_ values light the
    ''' same ViewBoth button.
    ''' </summary>
    Friend Enum menuView
        Right = 0
        Both_LastWasRight
        Both_LastWasLeft
        Left
    End Enum

    ''' <summary>
    ''' The area is cleared before anything else so no stale frame survives; when
    ''' mblnPicConnectClear is set it stays blank.
    ''' </summary>
    Private Sub picConnect_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picConnect.Paint

		Dim intThisLink As Integer
        Dim vclr As System.Drawing.Color

        e.Graphics.Clear(picConnect.BackColor)

        If mblnPicConnectClear Then Exit Sub

		For intThisLink = 1 To mintThisConQu
			' mintSolved picks the drawing mode: 0 draws the user's own links, 1 colours them by
			' correctness, and 2 draws the correct links instead of the user's.
			Select Case mintSolved

				Case 0 'TrialRunning

                    ' The palette index is 1 + link Mod 8, giving 1 to 8: link 3 uses colour 4 and
                    ' link 8 wraps to colour 1, so colours repeat every eight links.
                    vclr = gColors.ColConnectLin(1 + intThisLink Mod 8)
                    ConnectDrawLink(e.Graphics, intThisLink, mintLinkLR(intThisLink), vclr)

				Case 1 'AnswerRight
                    If IsCorrectLink(intThisLink) Then
                        ' A correct link gets the Corrected colour if a hint was given for it,
                        ' otherwise the Right colour.
                        vclr = IIfCol(mblnHintGiven(intThisLink), gColors(clsColors.menuType.MChoiceCorrected), gColors(clsColors.menuType.MChoiceRight))
                    Else
                        vclr = gColors(clsColors.menuType.MChoiceWrong)
                    End If

					ConnectDrawLink(e.Graphics, intThisLink, mintLinkLR(intThisLink), vclr)

				Case 2 'AnswerWrong
                    If IsCorrectLink(intThisLink) Then
                        vclr = IIfCol(mblnHintGiven(intThisLink), gColors(clsColors.menuType.MChoiceCorrected), gColors(clsColors.menuType.MChoiceRight))
                    Else
                        ' In multiple-choice training a wrong link shows the Wrong colour; in
                        ' other training types it shows the Corrected colour.
                        vclr = IIfCol(mUnitOpt.meintTrainType = genuTT.MChoice, gColors(clsColors.menuType.MChoiceWrong), gColors(clsColors.menuType.MChoiceCorrected))
                    End If

					' The correct target is drawn here, so the picture shows the solution,
					' coloured by whether the user's link matched it.
					ConnectDrawLink(e.Graphics, intThisLink, mintCorrectLink(intThisLink), vclr)

			End Select
		Next

		' A non-zero mouse position means a link is being dragged, so a link from mintLinkFrom is
		' drawn in the moving colour with target -2 passed to ConnectDrawLink.
		If mintMouseX_Px <> 0 Or mintMouseY_Px <> 0 Then
			ConnectDrawLink(e.Graphics, mintLinkFrom, -2, gColors(clsColors.menuType.ConnectLinMove))

		End If

		' Dot 0 is the start and dot 1 the end; the absolute value gives the picture position and
		' a value of zero or below selects the moving colour.
		ConnectDrawDot(e.Graphics, 0, System.Math.Abs(mintLinkFrom), (mintLinkFrom <= 0))
        ConnectDrawDot(e.Graphics, 1, System.Math.Abs(mintLinkTo), (mintLinkTo <= 0))

        Select Case meintRecResult
            Case menuRecResult.ErrorLeft
                For intThisLink = 1 To mintThisConQu
                    ConnectDrawError(e.Graphics, intThisLink)
                Next intThisLink
            Case menuRecResult.ErrorRight
                For intThisLink = mintPicAnOffset + 1 To mintPicAnOffset + mintThisConAn
                    ConnectDrawError(e.Graphics, intThisLink)
                Next intThisLink
            Case menuRecResult.None
            Case Else
                ' Any other value is reported through UnexpectedCase.
                UnexpectedCase("")
        End Select

		' The hint button works only while a start point is set, and the endpoints just painted
		' are stored as the last ones.
		cmdHint.Enabled = mintLinkFrom <> 0
		mintLastLinkFrom = mintLinkFrom
        mintLastLinkTo = mintLinkTo
    End Sub

	''' <summary>
	''' Positions above mintPicAnOffset put the dot Pix(2) plus its width left of the first answer
	''' picture; lower positions put it Pix(1) right of the first question picture. The dot is
	''' centred vertically on its picture. For example, top 100, height 30 and dot height 10 give
	''' top 100 + (30 - 10) \ 2 = 110 and mid Y 115. Position 0 returns at once, leaving the outputs
	''' and stored centres unchanged.
	''' </summary>
	Private Sub ConnectCalcDotMid(ByVal vintIDot As Integer, ByVal vintDotPos As Integer, Optional ByRef rintLeft_px As Integer = 0, Optional ByRef rintTop_px As Integer = 0)
		'set global var and output variable

        If vintDotPos = 0 Then Exit Sub

        If vintDotPos > mintPicAnOffset Then
            rintLeft_px = picText(mintPicAnOffset + 1).Left - mintDotWidth_Px - Pix(2)
        Else
            rintLeft_px = picText(1).Right + Pix(1)
        End If
		rintTop_px = picText(vintDotPos).Top + (picText(vintDotPos).Height - mintDotHeight_Px) \ 2

		' The centre is stored per dot index (0 start, 1 end), so each paint updates it for use
		' elsewhere.
		mintDotMidX_Px(vintIDot) = rintLeft_px + mintDotWidth_Px \ 2
		mintDotMidY_Px(vintIDot) = rintTop_px + mintDotHeight_Px \ 2

	End Sub

	''' <summary>
	''' Creates one brush per call and disposes it after the fill; the colour depends only on the
	''' moving flag.
	''' </summary>
	Private Sub ConnectDrawDot(ByVal g As System.Drawing.Graphics, ByVal vintIDot As Integer, ByVal vintDotPos As Integer, ByVal vblnDotMoving As Boolean)

		Dim vbrush As System.Drawing.SolidBrush
		Dim vclr As System.Drawing.Color
		Dim vintLeft_px As Integer
		Dim vintTop_px As Integer

		If vblnDotMoving Then
			vclr = gColors(clsColors.menuType.ConnectDotMove)
		Else
			vclr = gColors(clsColors.menuType.ConnectDotDown)
		End If

		vbrush = New System.Drawing.SolidBrush(vclr)
		ConnectCalcDotMid(vintIDot, vintDotPos, vintLeft_px, vintTop_px)
		' ConnectCalcDotMid returns coordinates in the pictures' parent, so picConnect's offset is
		' subtracted to draw inside picConnect.
		g.FillRectangle(vbrush, vintLeft_px - picConnect.Left, vintTop_px - picConnect.Top, mintDotWidth_Px, mintDotHeight_Px)

		vbrush.Dispose()
    End Sub

    ''' <summary>
    ''' Places an error mark with the same side rules as the dots, but uses the renderer's own width
    ''' and height. Nothing is drawn for position 0 or when no error renderer exists.
    ''' </summary>
    Private Sub ConnectDrawError(ByVal g As System.Drawing.Graphics, ByVal vintDotPos As Integer)
        Dim lngLeft As Integer
        Dim lngTop As Integer

        If vintDotPos = 0 Or mTextRendererError Is Nothing Then Exit Sub

        If vintDotPos > mintPicAnOffset Then
            lngLeft = picText(mintPicAnOffset + 1).Left - mTextRendererError.Width - Pix(2)
        Else
            lngLeft = (picText(1).Right) + Pix(1)
        End If
        lngTop = picText(vintDotPos).Top + (picText(vintDotPos).Height - mTextRendererError.Height) \ 2

        mTextRendererError.DrawText(g, lngLeft - picConnect.Left, lngTop - picConnect.Top, gColors(clsColors.menuType.TextWrong))
    End Sub

    ''' <summary>
    ''' Exam and view units average the stored progress of each screen. Other units derive it from
    ''' box counts: 40 boxes with 10 remaining queries give 100 - 25 = 75, clamped to 0 to 100.
    ''' </summary>
    Private Sub ShowProgress(ByVal vGraphState As clsGraphState, ByVal lbl As Label)

        Dim vsngProgress As Single
        Dim i As Integer
        Dim vshoLearned As Integer
        Dim vshoN As Integer
        Dim vshoUnlearned As Integer
        Dim vAbf As clsAbf
        Dim vSys As clsSys

        If mUnitOpt.IsExamOrView Then
            If mScreens.Count > 0 Then
                vshoLearned = 0
                For i = 1 To mScreens.Count
                    vshoLearned = vshoLearned + mScreens.mScreen(i).mshoProgress
                Next i
                ' Screens with progress 100, 50 and 0 give 150 / 3 = 50.
                vsngProgress = vshoLearned / mScreens.Count
            Else
                ' With no screens the progress stays 0, so the label shows 0%.
                mScreens.Clear()
            End If
        Else
            vshoN = 0
            vshoUnlearned = 0
            For i = 1 To mAbfs.Count
                vAbf = mAbfs.mAbf(i)
                vSys = mSysGroup.Sys(vAbf)
                vshoN = vshoN + vSys.mintNBox
                vshoUnlearned = vshoUnlearned + vSys.RemainingQueries(vAbf.mintBox)
            Next i
            If vshoN > 0 Then
                vsngProgress = MinMaxSng(CSng(100 - (vshoUnlearned / vshoN * 100)), 0, 100)
            Else
                ' -1 marks the case with no boxes, which is shown below as an empty label.
                vsngProgress = -1
            End If
        End If

        ' A negative value blanks the label and is stored as 0, so msngProgress is never negative.
        If vsngProgress >= 0 Then
            lbl.Text = CultStr(vsngProgress, 0, True) & "%"
        Else
            lbl.Text = ""
            vsngProgress = 0
        End If
        mUnitOpt.msngProgress = vsngProgress
        ' Refresh repaints the label at once instead of waiting for the message loop.
        lbl.Refresh()

    End Sub

    ''' <summary>
    ''' vintTask is a 1-based index into mScreens, as in ShowProgress.
    ''' </summary>
    Friend Function ConnScrProgress(ByVal vintTask As Integer) As Short
        Return mScreens.mScreen(vintTask).mshoProgress
    End Function

    Friend Function ConnScrMark(ByVal vintTask As Integer) As Short
        Return mScreens.mScreen(vintTask).mshoMark
    End Function

    Friend Function ConnScrCount() As Integer
        Return mScreens.Count
    End Function

    ''' <summary>
    ''' Returning False means this control handles no dialog keys itself and does not pass them to
    ''' its parent.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Ignored until initialisation is done and while scroll bars are moved by code, flagged here
    ''' or globally, so programmatic moves do not trigger a reprint loop. The bar's name gives the
    ''' picture index and so its half.
    ''' </summary>
    Private Sub vsbText_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsbText_1.ValueChanged

        Dim vintIndex As Integer
        Dim half As clsHalf

        If Not mblnInitializeDone Then Exit Sub
        If mblnChangingVsb Or gNotify.All_mblnChangingVsb Then Exit Sub

        vintIndex = IndexOfName(CType(sender, VScrollBar).Name)

        half = HalfOfPic(vintIndex)
        If half Is Nothing Then Exit Sub

        ' The half is activated first so PrintVoc redraws it in its current state at the new
        ' scroll position.
        ActivateHalf(half, False, True)
        PrintVoc(half, half.mintPicIndex, True)

    End Sub


    ''' <summary>
    ''' Gives focus to the lowest-numbered picture that is both visible and enabled; if none
    ''' qualifies, focus is left as it is.
    ''' </summary>
    Private Sub SetFocusAwayFromCmd()

        Dim vintIndex As Integer


        For vintIndex = 1 To mintNPicLoaded
            If picText(vintIndex).Visible And picText(vintIndex).Enabled Then
                SecureSetFocus(picText(vintIndex))
                Exit For
            End If
        Next vintIndex

    End Sub

    ''' <summary>
    ''' Commits pending edits, pauses, and fills the selection from the current entries with the
    ''' unit topic as caption. It must be paired with PostOutputFrame, which ends the pause.
    ''' </summary>
    Friend Sub PreOutputFrame(ByVal vSelection As clsSelection)

        ValidateControls(Me)

        PauseBegin()

        vSelection.GetFromAbfs(mVF, mAbfs)
        vSelection.mstrCaption = mUnitOpt.mstrTopic

    End Sub

    Friend Sub PostOutputFrame()
        PauseEnd()
    End Sub

    ''' <summary>
    ''' Clears a fixed 20 slots on each side, whatever the number of pictures loaded.
    ''' </summary>
    Private Sub ClearVP()

        Dim i As Integer

        For i = 1 To 20
            mHalfQU(i).mVP.Clear()
        Next i
        For i = 1 To 20
            mHalfAN(i).mVP.Clear()
        Next i

    End Sub

    ''' <summary>
    ''' The setter keeps the three view buttons in step, so exactly one of them has state 1.
    ''' </summary>
    Friend Property ViewState() As menuView
        Get
            ViewState = meintView
        End Get
        Set(ByVal Value As menuView)
            meintView = Value
            mControlBlock.Button(clsControlBlock.menuButton.ViewLeft).State = IIfInt(meintView = menuView.Left, 1, 0)
            mControlBlock.Button(clsControlBlock.menuButton.ViewBoth).State = IIfInt((meintView = menuView.Both_LastWasLeft Or meintView = menuView.Both_LastWasRight), 1, 0)
            mControlBlock.Button(clsControlBlock.menuButton.ViewRight).State = IIfInt(meintView = menuView.Right, 1, 0)
        End Set
    End Property

    Friend ReadOnly Property ViewStateBoth() As Boolean
        Get
            ViewStateBoth = (meintView = menuView.Both_LastWasLeft Or meintView = menuView.Both_LastWasRight)
        End Get
    End Property

    Friend ReadOnly Property IPicBitmap() As System.Windows.Forms.PictureBox Implements IMediaForm.IPicBitmap
        Get
            Return picBitmap
        End Get
    End Property

    Friend ReadOnly Property IPicAvi() As System.Windows.Forms.PictureBox Implements IMediaForm.IPicAvi
        Get
            Return picAvi
        End Get
    End Property

    Friend ReadOnly Property IPicBox() As System.Windows.Forms.PictureBox Implements IMediaForm.IPicBox
        Get
            Return picBox
        End Get
    End Property

    Friend ReadOnly Property IRtfDisplay() As System.Windows.Forms.RichTextBox Implements IMediaForm.IRtfDisplay
        Get
            Return rtfDisplay
        End Get
    End Property


    ''' <summary>
    ''' The control itself serves as the media container.
    ''' </summary>
    Friend ReadOnly Property IContainerControl() As System.Windows.Forms.ContainerControl Implements IMediaForm.IContainerControl
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' False when no recorder exists, so callers need no null check.
    ''' </summary>
    Private ReadOnly Property WavRecordingRunning() As Boolean
        Get
            WavRecordingRunning = (Not mWavRecording Is Nothing) AndAlso (mWavRecording.Status = clsWavRecording.menuStatus.Recording)

        End Get
    End Property

    ''' <summary>
    ''' Counts only positive link values; zero and negative entries are not counted, and the result
    ''' is 0 when no link array exists.
    ''' </summary>
    Private ReadOnly Property CurLinkCount() As Integer
        Get

            Dim i As Integer

            If mintLinkLR Is Nothing Then Exit Property

            For i = 1 To mintThisConQu
                If mintLinkLR(i) > 0 Then CurLinkCount = CurLinkCount + 1
            Next i

        End Get
    End Property

    ''' <summary>
    ''' A visible control is not raised while a game runs with the maximize option set. An invisible
    ''' control is raised only when the visibility test is switched off.
    ''' </summary>
    Friend Sub BringControlToFront(ByVal vctr As Control, Optional ByVal vblnTestVisibilityFirst As Boolean = True)

        If vctr.Visible Then
            If mblnGameRunning And gOptionsOpt.mblnTrazMaximize Then Exit Sub
            vctr.BringToFront()
        ElseIf Not vblnTestVisibilityFirst Then
            vctr.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Each menu item reuses its button's handler and first checks IsClickable, so a menu cannot
    ''' start an action its button would refuse.
    ''' </summary>
    Private Sub mmuControlViewLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlViewLeft.Click
        If Not IsClickable(cmdViewLeft) Then Exit Sub
        cmdViewMISC_MouseDown(cmdViewLeft, Nothing)
    End Sub
    Private Sub mmuControlViewBoth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlViewBoth.Click
        If Not IsClickable(cmdViewBoth) Then Exit Sub
        cmdViewMISC_MouseDown(cmdViewBoth, Nothing)
    End Sub
    Private Sub mmuControlViewRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlViewRight.Click
        If Not IsClickable(cmdViewRight) Then Exit Sub
        cmdViewMISC_MouseDown(cmdViewRight, Nothing)
    End Sub

    Private Sub mmuControlSolve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlSolve.Click
        If Not IsClickable(cmdSolve) Then Exit Sub
        cmdSolve_Click(cmdSolve, e)
    End Sub
    Private Sub mmuControlWrong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlWrong.Click
        If Not IsClickable(cmdWrong) Then Exit Sub
        cmdWrong_Click(cmdWrong, e)
    End Sub
    Private Sub mmuControlRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlRight.Click
        If Not IsClickable(cmdRight) Then Exit Sub
        cmdRight_Click(cmdRight, e)
    End Sub
    Private Sub mmuControlLearned_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlLearned.Click
        If Not IsClickable(cmdLearned) Then Exit Sub
        cmdLearned_Click(cmdLearned, e)
    End Sub

    ''' <summary>
    ''' The second button row mirrors the first, with its own handlers.
    ''' </summary>
    Private Sub mmuControlSolve2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlSolve2.Click
        If Not IsClickable(cmdSolve2) Then Exit Sub
        cmdSolve2_Click(cmdSolve2, e)
    End Sub
    Private Sub mmuControlWrong2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlWrong2.Click
        If Not IsClickable(cmdWrong2) Then Exit Sub
        cmdWrong2_Click(cmdWrong2, e)
    End Sub
    Private Sub mmuControlRight2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlRight2.Click
        If Not IsClickable(cmdRight2) Then Exit Sub
        cmdRight2_Click(cmdRight2, e)
    End Sub
    Private Sub mmuControlLearned2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlLearned2.Click
        If Not IsClickable(cmdLearned2) Then Exit Sub
        cmdLearned2_Click(cmdLearned2, e)
    End Sub

    ''' <summary>
    ''' The four AddInfo items share one handler; the button passed as sender tells it which one was
    ''' chosen.
    ''' </summary>
    Private Sub mmuControlAddInfoQ1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAddInfoQ1.Click
        If Not IsClickable(cmdAddInfoQ1) Then Exit Sub
        cmdAddInfo_Click(cmdAddInfoQ1, e)
    End Sub
    Private Sub mmuControlAddInfoQ2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAddInfoQ2.Click
        If Not IsClickable(cmdAddInfoQ2) Then Exit Sub
        cmdAddInfo_Click(cmdAddInfoQ2, e)
    End Sub
    Private Sub mmuControlAddInfoA1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAddInfoA1.Click
        If Not IsClickable(cmdAddInfoA1) Then Exit Sub
        cmdAddInfo_Click(cmdAddInfoA1, e)
    End Sub
    Private Sub mmuControlAddInfoA2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAddInfoA2.Click
        If Not IsClickable(cmdAddInfoA2) Then Exit Sub
        cmdAddInfo_Click(cmdAddInfoA2, e)
    End Sub

    Private Sub mmuControlAddSentQ1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAddSentQ1.Click
        If Not IsClickable(cmdAddSentQ1) Then Exit Sub
        cmdAddSent_Click(cmdAddSentQ1, e)
    End Sub
    Private Sub mmuControlAddSentQ2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAddSentQ2.Click
        If Not IsClickable(cmdAddSentQ2) Then Exit Sub
        cmdAddSent_Click(cmdAddSentQ2, e)
    End Sub
    Private Sub mmuControlAddSentA1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAddSentA1.Click
        If Not IsClickable(cmdAddSentA1) Then Exit Sub
        cmdAddSent_Click(cmdAddSentA1, e)
    End Sub
    Private Sub mmuControlAddSentA2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAddSentA2.Click
        If Not IsClickable(cmdAddSentA2) Then Exit Sub
        cmdAddSent_Click(cmdAddSentA2, e)
    End Sub

    Private Sub mmuControlAudioQ1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAudioQ1.Click
        If Not IsClickable(cmdAudioQ1) Then Exit Sub
        cmdAudioQ1_Click(cmdAudioQ1, e)
    End Sub
    Private Sub mmuControlAudioQ2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAudioQ2.Click
        If Not IsClickable(cmdAudioQ2) Then Exit Sub
        cmdAudioQ2_Click(cmdAudioQ2, e)
    End Sub
    Private Sub mmuControlAudioA1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAudioA1.Click
        If Not IsClickable(cmdAudioA1) Then Exit Sub
        cmdAudioA1_Click(cmdAudioA1, e)
    End Sub
    Private Sub mmuControlAudioA2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAudioA2.Click
        If Not IsClickable(cmdAudioA2) Then Exit Sub
        cmdAudioA2_Click(cmdAudioA2, e)
    End Sub

    ''' <summary>
    ''' Either the large or the small record button being clickable is enough; the handler receives
    ''' Nothing for sender and event data.
    ''' </summary>
    Private Sub mmuControlRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlRecord.Click
        If Not (IsClickable(cmdRecordLarge) Or IsClickable(cmdRecordSmall)) Then Exit Sub
        cmdRecord_MouseDown(Nothing, Nothing)
    End Sub
    Private Sub mmuControlReplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlReplay.Click
        If Not (IsClickable(cmdReplayLarge) Or IsClickable(cmdReplaySmall)) Then Exit Sub
        cmdReplay_Click(Nothing, e)
    End Sub

    ''' <summary>
    ''' Replays the question-side entry held by clsMedia's stack.
    ''' </summary>
    Private Sub cmdAudioQ1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAudioQ1.Click
        '15.01.06

        clsMedia.ReplayFromStack(genuCT.QU)

    End Sub

    Private Sub cmdAudioA1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAudioA1.Click
        '15.01.06

        clsMedia.ReplayFromStack(genuCT.AN)

    End Sub

    ''' <summary>
    ''' Stops current audio, then asks PlayFirstMx3 for the first media of each question half in
    ''' turn; pictures without a half are skipped.
    ''' </summary>
    Private Sub cmdAudioQ2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAudioQ2.Click
        '06.07.08

        Dim vintOfsLine As Integer
        Dim half As clsHalf

        clsMedia.StopAudio()
        For vintOfsLine = 1 To mintThisConQu
            half = HalfOfPic(vintOfsLine)
            If half Is Nothing Then Continue For
            clsMedia.PlayFirstMx3(mAct, mVF, half.mVP, half.mshoLang, genuCT.QU, half.mstrVocMx, half.mstrSentMx, True, True, False, half.meintCont, False, mUnitOpt, gOptionsOpt, genuCT.Irrelevant, Nothing, TriState.True, False, Nothing)
        Next

    End Sub

    ''' <summary>
    ''' Answer pictures start after mintPicAnOffset, so the loop offsets each line before looking up
    ''' its half.
    ''' </summary>
    Private Sub cmdAudioA2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAudioA2.Click
        '06.07.08

        Dim vintOfsLine As Integer
        Dim half As clsHalf

        clsMedia.StopAudio()
        For vintOfsLine = 1 To mintThisConAn
            half = HalfOfPic(mintPicAnOffset + vintOfsLine)
            If half Is Nothing Then Continue For
            clsMedia.PlayFirstMx3(mAct, mVF, half.mVP, half.mshoLang, genuCT.AN, half.mstrVocMx, half.mstrSentMx, True, True, False, half.meintCont, False, mUnitOpt, gOptionsOpt, genuCT.Irrelevant, Nothing, TriState.True, False, Nothing)
        Next

    End Sub

    ''' <summary>
    ''' Searches only while a button is disabled, so a button that is already enabled is never
    ''' switched off here. The question side is skipped in multiple-choice training.
    ''' </summary>
    Private Sub EnableAudio2()

        Dim i As Integer
        Dim vblnFound As Boolean
        Dim half As clsHalf

        If mUnitOpt.meintTrainType <> genuTT.MChoice Then
            If Not mControlBlock.Button(clsControlBlock.menuButton.AudioQ2).Enabled Then
                vblnFound = False
                For i = 1 To mintThisConQu
                    half = HalfOfPic(i)
                    If half Is Nothing Then Continue For
                    If half.mVP.ContainsAudElem Then
                        vblnFound = True
                        Exit For
                    End If
                Next
                mControlBlock.EnableAudioQ2(vblnFound, gOptionsOpt)
            End If
        End If

        If Not mControlBlock.Button(clsControlBlock.menuButton.AudioA2).Enabled Then
            vblnFound = False
            For i = 1 To mintThisConAn
                half = HalfOfPic(mintPicAnOffset + i)
                If half Is Nothing Then Continue For
                If half.mVP.ContainsAudElem Then
                    vblnFound = True
                    Exit For
                End If
            Next
            mControlBlock.EnableAudioA2(vblnFound, gOptionsOpt)
        End If
    End Sub


    ''' <summary>
    ''' Returns Nothing for index 0 or below, so callers test for Nothing rather than for the index.
    ''' </summary>
    Private Function HalfOfPic(ByVal vintPic As Integer) As clsHalf

        If vintPic <= 0 Then Exit Function

        HalfOfPic = mHalfOfPic(vintPic)

    End Function
    ''' <summary>
    ''' Matches by reference against the question halves and returns 0 when none matches.
    ''' </summary>
    Private Function HalfQUIndex(ByVal vHalf As clsHalf) As Integer
        Dim i As Integer

        For i = 1 To mintThisConQu
            If mHalfQU(i) Is vHalf Then
                HalfQUIndex = i
                Exit For
            End If
        Next
    End Function

End Class
