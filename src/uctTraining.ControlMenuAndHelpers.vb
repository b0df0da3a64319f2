' Code supporting the training control. Menu items forward to their matching buttons only when
' those buttons are clickable, and the audio buttons replay or play the question and answer
' sounds. Helper classes paint a single text line on a picture surface and run time-based fades on
' picture boxes through one shared timer. They also work out where a fill-in area should scroll
' and where an editing box sits over it. Another saves and restores the timers, stopwatches and
' game state around a pause.
Option Strict Off
Option Explicit On

Partial Friend Class uctTraining
	Inherits System.Windows.Forms.UserControl
#Region "Private constants, enums, variables and classes"
	Private Enum menuControls
		Left = 1
		Right = 2
	End Enum
	Private Enum menuExactTrainType
		Super = 1
		Oral
		Written
		Dictation
		Speak
	End Enum
	Private Enum menuRecType
		HapiDirect = 0
		WavRecForHapi = 1
		WavRecForReplay = 2
	End Enum
	
#End Region

	''' <summary>
	''' True only when this control may show a translation and the global option also has
	''' translations switched on.
	''' </summary>
	Private Function TranslationActive() As Boolean
		TranslationActive = mblnMayShowTranslation And gOptionsOpt.mblnTranslationActive
		
	End Function
	
	Friend ReadOnly Property UsingHAPI() As Boolean
		Get
            ' HAPI is used only when the shared instance is initialized and the unit options ask
            ' for it.
            UsingHAPI = gHAPI.IsInitialized And mUnitOpt.mblnHapiUse
		End Get
	End Property
	
    ''' <summary>
    ''' A visible control is raised unless a game is running with the maximize option set, so the
    ''' game stays on top. A hidden control is raised only when the caller turns off the visibility
    ''' test.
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
	''' Each menu handler calls its button's click handler only when IsClickable allows that button,
	''' so a menu shortcut cannot start an action the button itself would refuse.
	''' </summary>
	Private Sub mmuControlSolve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlSolve.Click
		If IsClickable(cmdSolve) Then cmdSolve_Click(cmdSolve, e)
	End Sub
	Private Sub mmuControlWrong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlWrong.Click
		If IsClickable(cmdWrong) Then cmdWrong_Click(cmdWrong, e)
	End Sub
	Private Sub mmuControlRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlRight.Click
		If IsClickable(cmdRight) Then cmdRight_Click(cmdRight, e)
	End Sub
	Private Sub mmuControlLearned_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlLearned.Click
		If IsClickable(cmdLearned) Then cmdLearned_Click(cmdLearned, e)
	End Sub
	Private Sub mmuControlSuperPauseResume_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlSuperPauseResume.Click
		If IsClickable(cmdSuperPauseResume) Then cmdSuperPauseResume_Click(cmdSuperPauseResume, e)
	End Sub
	Private Sub mmuControlSuperWrong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlSuperWrong.Click
		If IsClickable(cmdSuperWrong) Then cmdSuperWrong_Click(cmdSuperWrong, e)
	End Sub
	Private Sub mmuControlSuperRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlSuperRight.Click
		If IsClickable(cmdSuperRight) Then cmdSuperRight_Click(cmdSuperRight, e)
	End Sub
	Private Sub mmuControlSuperLearned_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlSuperLearned.Click
		If IsClickable(cmdSuperLearned) Then cmdSuperLearned_Click(cmdSuperLearned, e)
	End Sub
	Private Sub mmuControlSolve2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlSolve2.Click
		If IsClickable(cmdSolve2) Then cmdSolve2_Click(cmdSolve2, e)
	End Sub
	Private Sub mmuControlWrong2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlWrong2.Click
		If IsClickable(cmdWrong2) Then cmdWrong2_Click(cmdWrong2, e)
	End Sub
	Private Sub mmuControlRight2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlRight2.Click
		If IsClickable(cmdRight2) Then cmdRight2_Click(cmdRight2, e)
	End Sub
	Private Sub mmuControlLearned2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlLearned2.Click
		If IsClickable(cmdLearned2) Then cmdLearned2_Click(cmdLearned2, e)
	End Sub
	''' <summary>
	''' The four AddInfo buttons share one handler, which tells them apart by the button passed as
	''' sender; the AddSent items below work the same way.
	''' </summary>
	Private Sub mmuControlAddInfoQ1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAddInfoQ1.Click
		If IsClickable(cmdAddInfoQ1) Then cmdAddInfo_Click(cmdAddInfoQ1, e)
	End Sub
	Private Sub mmuControlAddInfoQ2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAddInfoQ2.Click
		If IsClickable(cmdAddInfoQ2) Then cmdAddInfo_Click(cmdAddInfoQ2, e)
	End Sub
	Private Sub mmuControlAddInfoA1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAddInfoA1.Click
		If IsClickable(cmdAddInfoA1) Then cmdAddInfo_Click(cmdAddInfoA1, e)
	End Sub
	Private Sub mmuControlAddInfoA2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAddInfoA2.Click
		If IsClickable(cmdAddInfoA2) Then cmdAddInfo_Click(cmdAddInfoA2, e)
	End Sub
	Private Sub mmuControlAddSentQ1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAddSentQ1.Click
		If IsClickable(cmdAddSentQ1) Then cmdAddSent_Click(cmdAddSentQ1, e)
	End Sub
	Private Sub mmuControlAddSentQ2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAddSentQ2.Click
		If IsClickable(cmdAddSentQ2) Then cmdAddSent_Click(cmdAddSentQ2, e)
	End Sub
	Private Sub mmuControlAddSentA1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAddSentA1.Click
		If IsClickable(cmdAddSentA1) Then cmdAddSent_Click(cmdAddSentA1, e)
	End Sub
	Private Sub mmuControlAddSentA2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAddSentA2.Click
		If IsClickable(cmdAddSentA2) Then cmdAddSent_Click(cmdAddSentA2, e)
	End Sub
	Private Sub mmuControlAudioQ1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAudioQ1.Click
		If IsClickable(cmdAudioQ1) Then cmdAudioQ1_Click(cmdAudioQ1, e)
	End Sub
	Private Sub mmuControlAudioQ2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAudioQ2.Click
		If IsClickable(cmdAudioQ2) Then cmdAudioQ2_Click(cmdAudioQ2, e)
	End Sub
	Private Sub mmuControlAudioA1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAudioA1.Click
		If IsClickable(cmdAudioA1) Then cmdAudioA1_Click(cmdAudioA1, e)
	End Sub
	Private Sub mmuControlAudioA2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlAudioA2.Click
		If IsClickable(cmdAudioA2) Then cmdAudioA2_Click(cmdAudioA2, e)
	End Sub
	''' <summary>
	''' Either record button being clickable is enough. The mouse-down handler gets Nothing for both
	''' sender and event args, so it must not depend on them.
	''' </summary>
	Private Sub mmuControlRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlRecord.Click
		If IsClickable(cmdRecordLarge) Or IsClickable(cmdRecordSmall) Then cmdRecord_MouseDown(Nothing, Nothing)
	End Sub
	Private Sub mmuControlReplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuControlReplay.Click
		' Replay passes Nothing as sender, so cmdReplay_Click cannot use it to tell the large
		' button from the small one.
		If IsClickable(cmdReplayLarge) Or IsClickable(cmdReplaySmall) Then cmdReplay_Click(Nothing, e)
	End Sub
	
	''' <summary>
	''' The Q1 and A1 buttons replay the question or answer sound already on the media stack, while
	''' Q2 and A2 start a new playback from the current halves' data.
	''' </summary>
	Private Sub cmdAudioQ1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAudioQ1.Click
		clsMedia.ReplayFromStack(genuCT.QU)
	End Sub
	
	Private Sub cmdAudioA1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAudioA1.Click
		clsMedia.ReplayFromStack(genuCT.AN)
	End Sub
	
	Private Sub cmdAudioQ2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAudioQ2.Click
		' Plays the question side using mVP(1) and the question half's language, vocabulary,
		' sentence and content data; cmdAudioA2 mirrors this with mVP(2) and the answer half.
		clsMedia.PlayFirstMx3(mAct, mVF, mVP(1), mHalfQU.mshoLang, genuCT.QU, mHalfQU.mstrVocMx, mHalfQU.mstrSentMx, True, True, False, mHalfQU.meintCont, True, mUnitOpt, gOptionsOpt, genuCT.Irrelevant, Nothing, TriState.True, False, Nothing)
	End Sub
	
	Private Sub cmdAudioA2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAudioA2.Click
		clsMedia.PlayFirstMx3(mAct, mVF, mVP(2), mHalfAN.mshoLang, genuCT.AN, mHalfAN.mstrVocMx, mHalfAN.mstrSentMx, True, True, False, mHalfAN.meintCont, True, mUnitOpt, gOptionsOpt, genuCT.Irrelevant, Nothing, TriState.True, False, Nothing)
	End Sub
End Class

''' <summary>
''' Holds one line of text with its font, colours and position, and paints it on demand onto a
''' Graphics surface.
''' </summary>
Friend Class clsTrainingPicDrag
	Private mblnVisible As Boolean
	Private mcolBackColor As Color
	Private mstrText As String
	Private mfntText As Font
	Private mcolTextColor As Color
	Private mintXPos As Integer
	Private mintYPos As Integer
	''' <summary>
	''' Shared by all instances, so every object draws with the same renderer settings.
	''' </summary>
	Private Shared mTextRenderer As New clsTextRenderer(1.0F, 1.0F)
	
	''' <summary>
	''' Returns to the hidden state with the system window colours and no text or font. Paint then
	''' only fills the background.
	''' </summary>
	Friend Sub Clear()
		mblnVisible = False
		mcolBackColor = gColors(clsColors.menuType.SystemWindow)
		mcolTextColor = gColors(clsColors.menuType.SystemWindowText)
		mstrText = ""
		mfntText = Nothing
		mintXPos = 0
		mintYPos = 0
	End Sub
	
	Friend WriteOnly Property Visible() As Boolean
		Set(ByVal value As Boolean)
			mblnVisible = value
		End Set
	End Property
	
	Friend WriteOnly Property BackColor() As Color
		Set(ByVal value As Color)
			mcolBackColor = value
		End Set
	End Property
	
	Friend Sub SetText(ByVal vstrText As String, ByVal vfntText As Font, ByVal vcolTextColor As Color, ByVal vintXPos As Integer, ByVal vintYPos As Integer, ByVal vStys As clsStys)
		' The text is stored with gap references and style markup removed, so Paint draws plain
		' text only.
		mstrText = vStys.TextWithoutStyle(NoGapRefs(vstrText), False, "", TriState.UseDefault)
		mfntText = vfntText
		mcolTextColor = vcolTextColor
		mintXPos = vintXPos
		mintYPos = vintYPos
	End Sub
	
	Friend Sub Paint(ByVal g As Graphics)
		' The background is filled on every call, even when hidden, so hiding the text blanks the
		' surface rather than leaving old pixels.
		g.Clear(mcolBackColor)
		If Not mblnVisible Or mstrText = "" Or mfntText Is Nothing Then Exit Sub
		mTextRenderer.DrawText(g, mstrText, mfntText, mintXPos, mintYPos, mcolTextColor)
	End Sub
End Class

''' <summary>
''' Keeps a 1-based list of active fades, one per picture box, and advances them all from a single
''' 20 ms timer. Finished fades are removed, and the timer stops once none are left.
''' </summary>
Friend Class clsTrainingFader
	Private Const mintINTERVAL_ms As Integer = 20
	''' <summary>
	''' Slots 1 to mintNFade are live. mintMFade is the allocated capacity, which only grows, so
	''' Clear keeps the array.
	''' </summary>
	Private mFade() As clsTrainingFade
	Private mintNFade As Integer
	Private mintMFade As Integer
	Private WithEvents mtimFade As System.Windows.Forms.Timer
	
	Friend Sub New()
		mtimFade = New System.Windows.Forms.Timer
		mtimFade.Enabled = False
		mtimFade.Interval = mintINTERVAL_ms
	End Sub
	
	Friend Sub Clear()
		mintNFade = 0
		mtimFade.Enabled = False
	End Sub
	
	''' <summary>
	''' Any fade already running for the same picture box is first removed by compacting the list in
	''' place, so a box never has two fades. A duration of zero or less therefore only cancels. The
	''' timer is not stopped here; its next tick finds nothing and disables itself.
	''' </summary>
	Friend Sub AddFade(ByVal pic As PictureBox, ByVal vsngFadeDuration As Single, Optional ByVal vblnFadeOut As Boolean = False)
		If mintNFade > 0 Then
			Dim intFade As Integer
			Dim intNew As Integer = 0
			For intFade = 1 To mintNFade
				If mFade(intFade).mpicControl IsNot pic Then
					intNew += 1
					mFade(intNew) = mFade(intFade)
				End If
			Next
			mintNFade = intNew
		End If
		If vsngFadeDuration <= 0 Then Exit Sub
		mintNFade += 1
		' The array grows by one slot only when the count passes the capacity. Slot 0 stays
		' unused.
		If mintNFade > mintMFade Then
			mintMFade = mintNFade
			ReDim Preserve mFade(mintMFade)
		End If
		mFade(mintNFade) = New clsTrainingFade(pic, vsngFadeDuration, vblnFadeOut)
		mtimFade.Enabled = True
	End Sub
	
	''' <summary>
	''' Gives 1, meaning fully shown, when no fade is registered for the picture box. Callers can
	''' therefore apply the factor without checking Fading first.
	''' </summary>
	Friend Function FadeFacOfPic(ByVal pic As PictureBox) As Single
		Dim intFade As Integer
		Dim sngFac As Single = 1
		If mintNFade > 0 Then
			For intFade = 1 To mintNFade
				If mFade(intFade).mpicControl Is pic Then
					sngFac = mFade(intFade).msngFac
					Exit For
				End If
			Next
		End If
		Return sngFac
	End Function
	
	Friend ReadOnly Property Fading() As Boolean
		Get
			Return mintNFade > 0
		End Get
	End Property
	
	Private Sub mtimFade_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtimFade.Tick
		Dim blnAllDone As Boolean = True
		Dim blnDone As Boolean
		Dim intFade As Integer = 1
		' intFade is advanced only when a fade is still running. When one finishes, the later
		' entries shift down into its slot, so the same index is tested again.
		Do While intFade <= mintNFade
			blnDone = mFade(intFade).TimerTick()
			If blnDone Then
				If intFade < mintNFade Then
					Dim intMove As Integer
					For intMove = intFade To mintNFade - 1
						mFade(intMove) = mFade(intMove + 1)
					Next
				End If
				mFade(mintNFade) = Nothing
				mintNFade -= 1
			Else
				blnAllDone = False
				intFade += 1
			End If
		Loop
		' The timer turns off when no fade was left running, including the case where the list was
		' already empty.
		If blnAllDone Then mtimFade.Enabled = False
	End Sub
End Class

''' <summary>
''' Tracks one picture box's fade as a factor from 0 to 1 that follows the time elapsed since
''' construction.
''' </summary>
Friend Class clsTrainingFade
	Friend msngFac As Single
	Friend mpicControl As PictureBox
	Friend msngDuration As Single
	Friend mdtmStart As Date
	Friend mblnFadeOut As Boolean
	
	Friend Sub Clear()
		msngFac = 1
		mpicControl = Nothing
		msngDuration = 0
		mblnFadeOut = False
		mpicControl = Nothing
	End Sub
	
	Friend Sub New(ByVal pic As PictureBox, ByVal vsngDuration As Single, ByVal vblnFadeOut As Boolean)
		mpicControl = pic
		msngDuration = vsngDuration
		mdtmStart = Now
		mblnFadeOut = vblnFadeOut
		' A fade-in starts at 0 and a fade-out at 1. The box is invalidated right away so its
		' first repaint uses the starting factor.
		msngFac = IIfSng(mblnFadeOut, 1, 0)
		mpicControl.Invalidate()
	End Sub
	
	Friend Function TimerTick() As Boolean
		' With no box or no duration the fade reports not done, so the fader keeps it in its list.
		If mpicControl Is Nothing Or msngDuration <= 0 Then Return False
		Dim sngFac As Single
		Dim sngElapsed As Single = CSng(Now.Subtract(mdtmStart).TotalSeconds)
		If sngElapsed >= msngDuration Then
			sngFac = 1
		Else
			' Linear in elapsed time. For example, with a 2 s duration and 0.5 s elapsed the
			' factor is 0.25 for a fade-in and 0.75 for a fade-out.
			sngFac = MinMaxSng(sngElapsed / msngDuration, 0, 1)
		End If
		If mblnFadeOut Then sngFac = 1 - sngFac
		' The box is repainted only when the factor actually changed, which avoids redundant
		' paints once it has settled.
		If sngFac <> msngFac Then
			msngFac = sngFac
			mpicControl.Invalidate()
		End If
		' Done once the factor reaches its end value: 1 for a fade-in, 0 for a fade-out.
		Return msngFac = IIfSng(mblnFadeOut, 0, 1)
	End Function
End Class

''' <summary>
''' Works out which vertical pixel range of a fill-in should be visible, a new scroll-bar value for
''' it, and where an editing box goes over the widest gap. Call Initialize before CalcRange, because
''' CalcRange compares against the scroll value captured there. Apart from Initialize, the members
''' read the scroll bar, so they need one.
''' </summary>
Friend Class clsFillInFocus
	Private meintCT As genuCT
	Private mpic As PictureBox
	Private mvsb As VScrollBar
	''' <summary>
	''' Index 0 is the focus gap, index 1 is all relevant gaps, and index 2 is the enclosing area. A
	''' value of -1 means not found yet.
	''' </summary>
	Private mintRangeYMin_px(2) As Integer
	Private mintRangeYMax_px(2) As Integer
	Private mintWidestGap As Integer
	Private mintWidestGapPos_px As Integer
	Private mintWidestGapLen_px As Integer
	Private mintPicHeight_px As Integer
	Private mintCurVsbValue As Integer
	Private mintCurVsbMax As Integer
	Private mintNewVsbValue As Integer
	Private mintNewTop_px As Integer
	Private mblnMoveVsb As Boolean
	
	Friend Sub New(ByVal veintCT As genuCT, ByVal pic As PictureBox, ByVal vsb As VScrollBar)
		meintCT = veintCT
		mpic = pic
		mvsb = vsb
	End Sub
	
	Friend Sub Initialize()
		mintNewTop_px = -1
		mblnMoveVsb = False
		If mvsb Is Nothing Then
			mintCurVsbValue = 0
			mintCurVsbMax = 0
		Else
			mintCurVsbValue = mvsb.Value
			' Maximum - LargeChange + 1 is the highest value a user can scroll a WinForms scroll
			' bar to. It is stored so ResetCurVsbIfMaxChanged can detect a changed range.
			mintCurVsbMax = mvsb.Maximum - mvsb.LargeChange + 1
		End If
		' Until CalcRange runs, the target equals the current value, so VsbMoveValue returns the
		' current position.
		mintNewVsbValue = mintCurVsbValue
	End Sub
	
	Friend ReadOnly Property MoveVsb() As Boolean
		Get
			Return mblnMoveVsb
		End Get
	End Property
	
	''' <summary>
	''' If the scroll range changed since Initialize, the stored position no longer matches, so
	''' interpolation starts from 0.
	''' </summary>
	Friend Sub ResetCurVsbIfMaxChanged()
		If mintCurVsbMax <> mvsb.Maximum - mvsb.LargeChange + 1 Then mintCurVsbValue = 0
	End Sub
	
	''' <summary>
	''' Interpolates linearly from the current to the target value and clamps the result to the
	''' reachable range. For example, current 20, target 60 and quotient 0.25 give 30.
	''' </summary>
	Friend Function VsbMoveValue(ByVal vsngQuot As Single) As Integer
		Return MinMaxInt(CInt(mintCurVsbValue + vsngQuot * (mintNewVsbValue - mintCurVsbValue)), mvsb.Minimum, mvsb.Maximum - mvsb.LargeChange + 1)
	End Function
	
	Friend Sub CalcRange(ByVal vVP As clsVP, ByVal vIFillIn As clsFillIn, ByVal vVPLayoutArgs As clsVPLayoutArgs, ByVal vintActiveMChoice As Integer)
		Dim intGap As Integer
		Dim intRange As Integer
		Dim PrinGap As clsPrinGap
		For intRange = 0 To 2
			mintRangeYMin_px(intRange) = -1
			mintRangeYMax_px(intRange) = -1
		Next
		mintWidestGapLen_px = 0
		mintWidestGap = 0
		' For types other than MC, the focus gap is the widest gap in this type's gap range, range
		' 1 spans those gaps, and range 2 is this type's paragraph.
		If meintCT <> genuCT.MC Then
			If vVP.mintNPrinGap > 0 Then
				For intGap = vIFillIn.mintPrinGapMinOfCT(meintCT) To vIFillIn.mintPrinGapMaxOfCT(meintCT)
					PrinGap = vVP.mPrinGap(intGap)
					' The check on mintWidestGap = 0 makes the first gap the initial candidate.
					' After that, a gap replaces it only when strictly wider, so ties keep the
					' earlier gap.
					If mintWidestGap = 0 Or mintWidestGapLen_px < PrinGap.mintXEndText - PrinGap.mintXPosText + 1 Then
						mintWidestGap = intGap
						mintWidestGapPos_px = PrinGap.mintXPosText
						mintWidestGapLen_px = PrinGap.mintXEndText - PrinGap.mintXPosText + 1
					End If
					If mintRangeYMin_px(1) < 0 Or PrinGap.mintYPos < mintRangeYMin_px(1) Then mintRangeYMin_px(1) = PrinGap.mintYPos
					If mintRangeYMax_px(1) < 0 Or PrinGap.mintYEnd > mintRangeYMax_px(1) Then mintRangeYMax_px(1) = PrinGap.mintYEnd
				Next
				If mintWidestGap > 0 Then
					mintRangeYMin_px(0) = vVP.mPrinGap(mintWidestGap).mintYPos
					mintRangeYMax_px(0) = vVP.mPrinGap(mintWidestGap).mintYEnd
				End If
			End If
			mintRangeYMin_px(2) = vVP.mPrinPar(vIFillIn.mintParOfCT(meintCT)).mintYPos
			mintRangeYMax_px(2) = vVP.mPrinPar(vIFillIn.mintParOfCT(meintCT)).mintYEnd
		Else
			For intGap = 1 To vVP.mintNPrinGap
				PrinGap = vVP.mPrinGap(intGap)
				If mintRangeYMin_px(2) < 0 Or PrinGap.mintYPos < mintRangeYMin_px(2) Then mintRangeYMin_px(2) = PrinGap.mintYPos
				If mintRangeYMax_px(2) < 0 Or PrinGap.mintYEnd > mintRangeYMax_px(2) Then mintRangeYMax_px(2) = PrinGap.mintYEnd
				If PrinGap.mintFillIn = vintActiveMChoice Then
					If mintRangeYMin_px(1) < 0 Or PrinGap.mintYPos < mintRangeYMin_px(1) Then mintRangeYMin_px(1) = PrinGap.mintYPos
					If mintRangeYMax_px(1) < 0 Or PrinGap.mintYEnd > mintRangeYMax_px(1) Then mintRangeYMax_px(1) = PrinGap.mintYEnd
					If mintWidestGap = 0 Then
						mintWidestGap = intGap
						mintRangeYMin_px(0) = vVP.mPrinGap(mintWidestGap).mintYPos
						mintRangeYMax_px(0) = vVP.mPrinGap(mintWidestGap).mintYEnd
					End If
				End If
			Next
		End If
		' A focus or gap range that was never found falls back to range 2, so the scroll logic
		' always has bounds to work with.
		For intRange = 0 To 1
			If mintRangeYMin_px(intRange) < 0 Then
				mintRangeYMin_px(intRange) = mintRangeYMin_px(2)
				mintRangeYMax_px(intRange) = mintRangeYMax_px(2)
			End If
		Next
		' Without a scroll bar the top stays at 0 and nothing moves.
		If Not vVP.mblnUseVsb Then
			mintNewTop_px = 0
			mblnMoveVsb = False
			Exit Sub
		End If
		mintNewTop_px = vVP.mintCurTop
		mintPicHeight_px = mpic.ClientRectangle.Height - 2 * vVPLayoutArgs.mintInsetY_Px
		' Goes from the widest range to the narrowest, stopping once the current top already shows
		' a range whole. A range that fits is scrolled into view by the smallest move; one that is
		' too tall is aligned to its top. For example, with height 200 and top 0, range 2 =
		' 300..600 sets top 300, and range 1 = 450..480 then fits, so the loop ends.
		For intRange = 2 To 0 Step -1
			If mintNewTop_px <= mintRangeYMin_px(intRange) And mintNewTop_px + mintPicHeight_px >= mintRangeYMax_px(intRange) Then Exit For
			If mintPicHeight_px >= mintRangeYMax_px(intRange) - mintRangeYMin_px(intRange) Then
				If mintRangeYMin_px(intRange) < mintNewTop_px Then
					mintNewTop_px = mintRangeYMin_px(intRange)
				Else
					mintNewTop_px = mintRangeYMax_px(intRange) - mintPicHeight_px
				End If
			Else
				mintNewTop_px = mintRangeYMin_px(intRange)
			End If
		Next
		' Maps the pixel top to a scroll value in proportion to the scrollable height, clamped to
		' 0..1. For example, top 400, total 1000, view 200 and a reachable maximum of 100 give 50.
		mintNewVsbValue = CInt((mvsb.Maximum - mvsb.LargeChange + 1) * MinMaxSng(CSng(mintNewTop_px / (vVP.mintTotalHeight - vVP.mintPicHeight)), 0, 1))
		' Moves under 11 scroll units are ignored so small corrections do not animate.
		mblnMoveVsb = Math.Abs(mintNewVsbValue - mintCurVsbValue) > 10
	End Sub
	
	Friend Sub SetRtfBounds(ByVal rtf As RichTextBox, ByVal vVPLayoutArgs As clsVPLayoutArgs)
		' Converts gap coordinates into the parent's coordinates by adding the layout inset, the
		' picture box position and half its border, which is the gap between outer and client
		' size. Subtracting the new top allows for scrolling.
		Dim intLeft As Integer = mintWidestGapPos_px + vVPLayoutArgs.mintInsetX_Px + mpic.Left + (mpic.Width - mpic.ClientRectangle.Width) \ 2
		Dim intTop As Integer = mintRangeYMin_px(0) - mintNewTop_px + vVPLayoutArgs.mintInsetY_Px + mpic.Top + (mpic.Height - mpic.ClientRectangle.Height) \ 2
		' Width and height are held at a minimum size, so an empty or very narrow gap still gets a
		' usable box.
		rtf.SetBounds(intLeft, intTop, Pix(MaxInt(mintWidestGapLen_px - 1, 4)), MaxInt(mintRangeYMax_px(0) - mintRangeYMin_px(0) - Pix(1), Pix(4)))
	End Sub
End Class

	''' <summary>
	''' Records the state of the timers, stopwatches and game and pauses them on construction.
	''' Finish then puts back exactly what was recorded, so it must get the same objects.
	''' </summary>
	Friend Class clsPause
		Private mblnTmrExamEnabled As Boolean
		Private mblnTmrSuperEnabled As Boolean
		Private mblnStopWatchQWasPaused As Boolean
		Private mblnStopWatchQAWasPaused As Boolean
		Private mdtmPauseBeginDate As Date
		
		Friend Sub New(ByVal vtmrExam As System.Windows.Forms.Timer, ByVal vtmrSuper As System.Windows.Forms.Timer, ByVal vStopWatchQ As clsStopWatch, ByVal vStopWatchQA As clsStopWatch, ByVal vGame As BreakOut.clsGame, ByVal vUnitOpt As clsUnitOpt)
			mblnTmrExamEnabled = vtmrExam.Enabled
			vtmrExam.Enabled = False
			' The super timer is optional. When it is Nothing, it is skipped here and in Finish.
			If Not vtmrSuper Is Nothing Then
				mblnTmrSuperEnabled = vtmrSuper.Enabled
				vtmrSuper.Enabled = False
			End If
			mblnStopWatchQWasPaused = vStopWatchQ.SWPaused
			' A stopwatch is paused only if it was running, and Finish resumes only those. A
			' stopwatch that was already paused stays paused after the pause ends.
			If Not mblnStopWatchQWasPaused Then vStopWatchQ.SWPause()
			
			mblnStopWatchQAWasPaused = vStopWatchQA.SWPaused
			If Not mblnStopWatchQAWasPaused Then vStopWatchQA.SWPause()
			
			' The game is paused only for units where IsTraz is set, and Finish applies the same
			' test, so begin and end stay paired.
			If vUnitOpt.IsTraz Then vGame.PauseBegin()
			mdtmPauseBeginDate = Now
		End Sub
		
		''' <summary>
		''' Measured from the end of construction to now, so it keeps growing after Finish.
		''' </summary>
		Friend ReadOnly Property TimeElapsed() As TimeSpan
			Get
				Return Now.Subtract(mdtmPauseBeginDate)
			End Get
		End Property
		
		Friend Sub Finish(ByVal vtmrExam As System.Windows.Forms.Timer, ByVal vtmrSuper As System.Windows.Forms.Timer, ByVal vStopWatchQ As clsStopWatch, ByVal vStopWatchQA As clsStopWatch, ByVal vGame As BreakOut.clsGame, ByVal vUnitOpt As clsUnitOpt)
			vtmrExam.Enabled = mblnTmrExamEnabled
			If Not vtmrSuper Is Nothing Then vtmrSuper.Enabled = mblnTmrSuperEnabled
			If Not mblnStopWatchQWasPaused Then vStopWatchQ.SWResume()
			If Not mblnStopWatchQAWasPaused Then vStopWatchQA.SWResume()
			If vUnitOpt.IsTraz Then vGame.PauseEnd()
		End Sub
	End Class
