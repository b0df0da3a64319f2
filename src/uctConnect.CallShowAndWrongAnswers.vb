Option Strict On
Option Explicit On

Imports System.Text

Partial Friend Class uctConnect
    Inherits System.Windows.Forms.UserControl
    Implements IMediaForm

#Region "Member Variables and Constructor"

    ' Colors are not shared but one per instance
    Private mVPPaintBorderArgsOfType(4) As clsVPPaintBorderArgs

    ' instances shall not be shared (to avoid access conflicts) so create instance here and not in module Menu
    Private mStopWatchQ As New clsStopWatch
    Private mStopWatchQA As New clsStopWatch

    Friend mGraphStateLearn As New clsGraphState

    ' Control block is not shared but one per instance
    Private mControlBlock As New clsControlBlock


    Private mHalfQU(20) As clsHalf
    Private mHalfAN(20) As clsHalf

    Private mintDelayHalf(20) As Integer 'pauses in milliseconds, if word starts to appear

    Private mHalfOfPic(40) As clsHalf

    'InstanceArray classes to manage different instances of clsHalf
    Friend mHalfExts As New clsHalfExts 'manage extension

    Private mExam As New clsExam


    Friend mToAsk As New clsToAsk

    ' Must not be shared because may change if Connect shows another group
    Friend mSysGroup As New clsSysGroup

    ' Must not be shared because back to screen even if new call of .Show
    Friend mScreens As New clsConnScreens

    ' Layout arguments must not be shared (avoid access conflict)
    Private mVPLayoutArgs(2) As clsVPLayoutArgs

    ' Layout scale (changes, must not be shared)
    Private mVPLayoutScale As New clsVPLayoutScale
    Private mCurVPLayoutScale As New clsVPLayoutScale

    Private mblnPicTextClear(40) As Boolean

    ' Reference: Multiple-Choice and Connect ("cmdPictureCheck")
    ' For each pic (not for each half) store "Hint Lock" or "Picture Check"
    ' that means for consecutive words in group, several pics with several Hints can be locked/open for Hints
    ' ---> use field for each pic
    '   On "Neu laden" Hint must be unlocked again (clear array)

    Private mintCorrectLink(40) As Integer 'in MChoice and in replay
    Private meintMChoiceBorderTypeOfPic(40) As menuMChoiceBorderType

    Private mintLinkLR(20) As Integer
    Private mblnHintGiven(20) As Boolean

    Private mintDotMidX_Px(1) As Integer
    Private mintDotMidY_Px(1) As Integer


    'Multiple InstanceArray class for controls (instead of indexed vbControlArray)
    Private cmdView(2) As System.Windows.Forms.Button
    Private lblKeyCode(1) As System.Windows.Forms.Label
    Private picText(1) As System.Windows.Forms.PictureBox
    Private vsbText(1) As System.Windows.Forms.VScrollBar
    Private WithEvents mImageButtonHint As clsImageButton

    ' Important: 
    'mGraphData shall be the same default colors and line width as Train.mGraphDate and Edit.mGraphData
    ' so they can be copied without recalc

    ' Initialize 
    '   - colors
    '   - optionen for speed
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        clsMonoProblem.InitializeComponent2(Me) 'init clsMonoProblem

        ' Text Renderer to be used in MChoice for Pic Number and Label "Fehler!"
        ' should be very small, so scaling is not important
        ' bold Arial 12 pixel
        mTextRendererError = New clsTextRenderer(1, 1)
        mTextRendererError.Font = NewSecureFont("Arial", 12, FontStyle.Bold)
        mTextRendererError.Text = "?"

        ' The Size and ClientSize setters read this flag, so it is set before the rest of the
        ' setup and forced to True only at the end.
        mblnInitializeDone = EarlyInitializeDone()

        ' InstanceArray classes to allow easy For/Next loops
        cmdView(0) = cmdViewLeft : cmdView(1) = cmdViewBoth : cmdView(2) = cmdViewRight
        ' Index 0 of these arrays stays Nothing; the designer control fills index 1 and
        ' further ones are cloned from it in CallShow.
        lblKeyCode(1) = lblKeyCode_1
        picText(1) = picText_1
        vsbText(1) = vsbText_1

        ' special image buttons where button images are overlayed to parent con (Hint)
        mImageButtonHint = New clsImageButton(frmResourceForm.imlButtonMidLong, cmdHint, Nothing, ToolTip1, "ButtonMidLong.bmp", False)

        mGraphData = New clsGraphData(gColors(clsColors.menuType.SystemControl))

        ' Initialize Half's once
        For lngIndex As Integer = 1 To 20
            ' Halves exist only for indexes 1 to 20 and are reused for every screen, so
            ' question and answer counts per screen must stay within 20.
            mHalfQU(lngIndex) = New clsHalf(genuCT.QU, True)
        Next
        For lngIndex As Integer = 1 To 20
            mHalfAN(lngIndex) = New clsHalf(genuCT.AN, True)
        Next

        mVPLayoutArgs(1) = New clsVPLayoutArgs(genuCT.QU)
        mVPLayoutArgs(2) = New clsVPLayoutArgs(genuCT.AN)


        mUnitStat = New clsUnitStat(pnlInfo)
        With mControlBlock
            'Attention: vars not yet initialized! Cannot pass them here as args but use in .InitxxxControl() further below
            .Init0(ToolTip1, pnlControls)
            .Init1(cmdSolve, cmdRight, cmdWrong, cmdLearned, _
                mmuControlSolve, mmuControlRight, mmuControlWrong, mmuControlLearned)
            .Init2(cmdSolve2, cmdRight2, cmdWrong2, cmdLearned2, _
                mmuSepControl2, mmuControlSolve2, mmuControlRight2, mmuControlWrong2, mmuControlLearned2)
            .InitRecord(cmdRecordLarge, cmdReplayLarge, cmdRecordSmall, cmdReplaySmall, _
                mmuSepControlRecord, mmuControlRecord, mmuControlReplay, clsControlBlock.menuRecordSize.Small)
            .InitAddInfo(cmdAddInfoQ1, cmdAddInfoQ2, cmdAddInfoA1, cmdAddInfoA2, _
                mmuSepControlAddQ, mmuControlAddInfoQ1, mmuControlAddInfoQ2, mmuControlAddInfoA1, mmuControlAddInfoA2)
            .InitAddSent(cmdAddSentQ1, cmdAddSentQ2, cmdAddSentA1, cmdAddSentA2, _
                mmuSepControlAddA, mmuControlAddSentQ1, mmuControlAddSentQ2, mmuControlAddSentA1, mmuControlAddSentA2)
            .InitAudio(cmdAudioQ1, cmdAudioQ2, cmdAudioA1, cmdAudioA2, _
                mmuSepControlAddA, mmuControlAudioQ1, mmuControlAudioQ2, mmuControlAudioA1, mmuControlAudioA2)
            .InitViewQA(cmdViewLeft, cmdViewBoth, cmdViewRight, mmuControlViewLeft, mmuControlViewBoth, mmuControlViewRight, mmuSepControlView)
        End With

        mAbfForm = New clsAbfForm(picBox, pnlControls, pnlInfo, cmdExamEval)

        'Info Statline
        With mUnitStat
            .InitAddLabels(lblInfo_0, lblImgInfoCapt_0, lblInfoCapt_0, lblLinInfoHor_0, lblLinInfoVert_0)
            .InitAddLabels(lblInfo_1, lblImgInfoCapt_1, lblInfoCapt_1, lblLinInfoHor_1, lblLinInfoVert_1)
            .InitAddLabels(lblInfo_2, lblImgInfoCapt_2, lblInfoCapt_2, lblLinInfoHor_2, lblLinInfoVert_2)
            .InitAddLabels(lblInfo_3, lblImgInfoCapt_3, lblInfoCapt_3, lblLinInfoHor_3, lblLinInfoVert_3)
            .InitAddLabels(lblInfo_4, lblImgInfoCapt_4, lblInfoCapt_4, lblLinInfoHor_4, lblLinInfoVert_4)
            .InitAddLabels(lblInfo_5, lblImgInfoCapt_5, lblInfoCapt_5, lblLinInfoHor_5, lblLinInfoVert_5)
        End With

        'Allowed keys for spelling
        mstrKEYS_NUM_LR = Ty("1234567890abcdefghijklmnopqrstuvwxyz§00178§")
        mstrKEYS_ALPHA_LEFT = Ty("abcdefghijklmnopqrst§00179§")
        mstrKEYS_ALPHA_RIGHT = Ty("1234567890uvwxyz-+*#§00180§")


        'Initialize user controls and forms
        mUctInfo = New clsUctInfo(Me, genuForm.Connect, clsUctInfo.menuParentForm.Frame, Ty(""), mnsMain) 'Activate raises a notification event handled in mAbfForm
        Ty(Me, ToolTip1, genuForm.Connect, clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.Connect, clsColors.menuResolveMode.FirstTime)

        ' line color
        mUnitStat.InitializeLinColor(gColors(clsColors.menuType.TrainStatLine))


        ' The designer supplies pic 1, so one pic counts as loaded from the start.
        mintNPicLoaded = 1
        picText(1).Cursor = Cursors.Default

        ' get default strings to reset text entries
        mstrContText = Ty("&OK§00181§")
        mstrSolveText = Ty("&Lösung§00182§")

        mblnInitializeDone = True
    End Sub
#End Region

#Region "call show (begin Pub Routine)"
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vUnitOpt As clsUnitOpt, ByVal vblnContinueUnit As Boolean)
        ' Argument is clsAct (contains clsVF)
        ' ReShow: Must pass argument from ReShow
        mAct = vAct
        mVF = vAct.mVF
        mUnitOpt = vUnitOpt
        mAbfs = vUnitOpt.mAbfs

        ' Border args are rebuilt on every call so they pick up the current colors; index 0 is
        ' unused.
        mVPPaintBorderArgsOfType(1) = New clsVPPaintBorderArgs(4, gColors(clsColors.menuType.MChoiceSelected))
        mVPPaintBorderArgsOfType(2) = New clsVPPaintBorderArgs(4, gColors(clsColors.menuType.MChoiceRight))
        mVPPaintBorderArgsOfType(3) = New clsVPPaintBorderArgs(4, gColors(clsColors.menuType.MChoiceWrong))
        mVPPaintBorderArgsOfType(4) = New clsVPPaintBorderArgs(4, gColors(clsColors.menuType.MChoiceCorrected))


        ' Load Keycode labels, picTexte and vsbTexte if necessary
        If mintNPicLoaded < mUnitOpt.mshoNConPic Then

            ' ReDim Preserve keeps the controls created so far; only the missing indexes are
            ' created below.
            ReDim Preserve picText(mUnitOpt.mshoNConPic)
            ReDim Preserve vsbText(mUnitOpt.mshoNConPic)
            ReDim Preserve lblKeyCode(mUnitOpt.mshoNConPic)

            Dim intZoomOrder As Integer
            'Control unloaded or not load before
            For intPicIndex As Integer = mintNPicLoaded + 1 To mUnitOpt.mshoNConPic
                ' Per-pic arrays such as this one are sized 0 to 40, so mshoNConPic must stay
                ' within 40.
                mblnPicTextClear(intPicIndex) = True

                'Create new control from default scaling prototype in form
                'picText
                picText(intPicIndex) = NewPic("picText_" & DataStr(intPicIndex), picText(intPicIndex - 1), picText(intPicIndex - 1).Parent, picText(intPicIndex - 1), 0, 0)
                With Me.picText(intPicIndex)
                    'Event Handler
                    AddHandler .DoubleClick, AddressOf picText_DoubleClick
                    AddHandler .Paint, AddressOf picText_Paint
                    AddHandler .MouseDown, AddressOf picText_MouseDown
                    AddHandler .MouseMove, AddressOf picText_MouseMove
                    AddHandler .MouseUp, AddressOf picText_MouseUp
                    ' New controls stay hidden until a layout places them.
                    .Visible = False
                    .BringToFront()
                End With
                'vsbText
                vsbText(intPicIndex) = NewVsb("vsbText_" & DataStr(intPicIndex), vsbText(intPicIndex - 1), vsbText(intPicIndex - 1).Parent, vsbText(intPicIndex - 1), 0, 0)

                'Event Handler
                AddHandler vsbText(intPicIndex).ValueChanged, AddressOf vsbText_ValueChanged
                'Visible
                vsbText(intPicIndex).Visible = False
                vsbText(intPicIndex).BringToFront()

                'Keycode
                lblKeyCode(intPicIndex) = NewLbl("lblKeyCode_" & DataStr(intPicIndex), lblKeyCode(intPicIndex - 1), lblKeyCode(intPicIndex - 1).Parent, lblKeyCode(intPicIndex - 1), 0, 0, False)

                'Event Handler
                AddHandler lblKeyCode(intPicIndex).MouseDown, AddressOf lblKeyCode_MouseDown
                'Visible
                lblKeyCode(intPicIndex).Visible = False
                lblKeyCode(intPicIndex).BringToFront()
            Next intPicIndex

            'set TabIndex corresponding picText
            intZoomOrder = picText(1).TabIndex
            For intPicIndex As Integer = 1 To mUnitOpt.mshoNConPic
                picText(intPicIndex).TabIndex = intZoomOrder
                vsbText(intPicIndex).TabIndex = intZoomOrder + 1
                intZoomOrder += 2
            Next intPicIndex

            ' Controls are never removed; a smaller pic count only hides the extra ones, and
            ' mintNPicLoaded keeps the highest count created.
            mintNPicLoaded = mUnitOpt.mshoNConPic
        ElseIf mintNPicLoaded > mUnitOpt.mshoNConPic Then

            'Hide non loaded controls
            For lngPicIndex As Integer = mUnitOpt.mshoNConPic + 1 To mintNPicLoaded
                picText(lngPicIndex).Visible = False
                vsbText(lngPicIndex).Visible = False
                lblKeyCode(lngPicIndex).Visible = False
            Next lngPicIndex

        End If

        'Set Picture index Offset For Answer Pictures
        mintPicAnOffset = mUnitOpt.mshoNConQu

        mblnGameRunning = False

        If mUnitOpt.IsTraz Then
            Dim locTrazList As New clsFile(gInstallInfo, clsFile.menuLocation.Personal, clsFile.menuType.Traz, gUser, True)
            ' The game is created once and reused by later calls.
            If mGame Is Nothing Then mGame = New BreakOut.clsGame(BreakOut.clsGame.menuClient.Connect, pnlGame, picScreen, picInfo, ToolTip1, gUser.mstrName)

            ' The percentage is reset before the game is shown.
            mintLastAnswerPercentage = 100
            mGame.CallShow(locTrazList.PathFile, True, gUser.mTrazHighscore)
        End If

        ' type of training link defines title which is shown on info bar
        Select Case mUnitOpt.meintTrainType
            Case genuTT.View   ' progressive view
                mUctInfo.Title = Ty("Ansehen§06375§")
            Case genuTT.Connect   ' Connect
                mUctInfo.Title = Ty("Zuordnen§06376§")
            Case genuTT.MChoice   ' Multiple-Choice
                mUctInfo.Title = Ty("Multiple Choice§00185§")
        End Select


        'Forced Clear the Pic Area
        If mUnitOpt.meintTrainType <> genuTT.Connect Then
            mblnPicConnectClear = True
            meintRecResult = menuRecResult.None
            picConnect.Visible = False
        End If

        'Forced Clear the Dots
        If mUnitOpt.meintTrainType <> genuTT.MChoice Then
            MChoiceClearDot()
        End If

        'Initialize Current Half
        mCurHalfQU = Nothing : mCurHalfAN = Nothing

        mblnMayRestorePictures = False

        gfrmFrame.HelpOnFileRefresh()
        mControlBlock.DisableInfo()
        mControlBlock.DisableSent()
        mControlBlock.DisableAudio(gOptionsOpt)


        clsMedia.ClearReplayStacks()

        mmuSettings.Visible = gShow.Options
        mmuOptions.Visible = gShow.Options

        ' Exam does not care about groups and can NOT start new group
        ' also Continue Unit does not want to learn a new group
        If mUnitOpt.IsExamOrView Then
            ' nothing has to be done
        ElseIf vblnContinueUnit Then
            ' mSysGroup is the one used before to learn
        Else
            ' Set mSysGroup to current system search conditions
            mSysGroup = gNotify.Train_mSysGroup
            'Clear the Learn Graph to reset highlighting
            mGraphStateLearn.Clear()
        End If

        'reset For foolproof
        mblnAbfRunning = False

        ' Continuing a unit keeps timing, screens and half extensions from the last run.
        If Not vblnContinueUnit Then
            mStopWatchQ.SWSet(0) : mStopWatchQA.SWSet(0)

            mScreens.Clear()
            mHalfExts.Clear()
        End If

        'Clear PictureBox and reset Array to make history clear
        For intPicIndex As Integer = 1 To mintNPicLoaded
            mblnPicTextClear(intPicIndex) = True
            picText(intPicIndex).Invalidate()
        Next


        ' mHAPINet is the Hapi connection of this control, reset it to nothing
        mHAPINet = Nothing
        ' Initialize Hapi Connectivity error counter (notify only once until Connect form is called again)
        mintConnectHapiErrorCount = 0

        picAvi.Visible = False
        picBitmap.Visible = False
        rtfDisplay.Visible = False

        'activate if more work is done
        mblnPerCentActive = False
        ShowPercent()

        Positions()
        OptionsSet()


        'Don't keep existing entries because entries are generated randomly
        ReDim mintAbfRan(mAbfs.Count)

        If mUnitOpt.meintTrainType = genuTT.MChoice Then
            ' Call Compare Cats
            mAbfs.CalcCatMatch(mVF, mUnitOpt.mstrCatMatch)
        End If

        'Forced Clear the Dots
        MChoiceClearDot()

        'Forced Clear the Pic Area
        mblnPicConnectClear = True
        meintRecResult = menuRecResult.None
        picConnect.Invalidate()

        If vblnContinueUnit Then
            mUnitOpt.mshoActive_OLD = 0
            If mUnitOpt.IsExamOrView Then
                'mintNScreens has been stored during last screen
                mintNScreens = mScreens.Count
            End If
            'NextScreen by counting  Start with #1
            mScreens.mintNextScreen = MinMaxInt(mScreens.mintNextScreen, 1, mintNScreens)
        Else
            'Number Asked, repeated wrong, learned and count of associated timing events
            mUnitOpt.mintAsked = 0
            mUnitOpt.mintLearned = 0
            mUnitOpt.mintPoints = 0
            mUnitOpt.mintTimeSum = 0
            mUnitOpt.mintLastAsked = 0
            mUnitOpt.mintNPostPoned = 0
            mUnitOpt.mstrPostPone = ""
            mUnitOpt.msngProgress = 0

            mToAsk.Clear()

            If mUnitOpt.IsExamOrView Then
                If mUnitOpt.meintTrainType = genuTT.View Then
                    ' Screens needed for View, rounded up: 23 entries with 5 per screen give
                    ' 22 \ 5 + 1 = 5. With no entries, -1 \ 5 is 0, so one screen remains.
                    mintNScreens = (mAbfs.Count - 1) \ mUnitOpt.mshoNConQuR + 1
                    'Redimensioning of mScreens array
                    mScreens.ReDimScreen(mintNScreens)
                Else
                    'Will be calculated on AskNextExam
                    mintNScreens = 0
                End If
                ' Exam and View always start at screen 1 on a new unit.
                mScreens.mintNextScreen = 1
            End If

            If mUnitOpt.meintTrainType = genuTT.View Then
                'Initial view state
                ViewState = menuView.Left
            End If

        End If

        ' Exam does not show a GraphState
        If mUnitOpt.IsExamOrView Then
        Else
            mGraphStateLearn.mblnVisible = False

            ' only if Learn add Graph
            With mGraphData
                ' The learn graph is sized from the current picBox client area and the box
                ' count of the group.
                .Calc(gGraphStyleLearn, mSysGroup.BoxCount, False, False, Me.picBox.ClientRectangle.Width, picBox.ClientRectangle.Height, picBox.BackColor, 3)
            End With
            With mGraphStateLearn
                .mintHighlightBox = -1
                .DisposeJump()
                .mblnVisible = True
            End With
        End If

        ' mintNScreens must already be set here; for exams other than View it is still 0.
        mExam.Initialize(mintNScreens, mUnitOpt.meintTrainType, mUnitOpt.mblnExamRunning)
        cmdExamEval.Visible = mUnitOpt.IsRunningExam And Not mUnitOpt.meintTrainType = genuTT.View

        cmdMixWords.Visible = mUnitOpt.meintTrainType = genuTT.View

        'For exam
        mUnitOpt.mdtmExamOffsetDateTime = Now
        tmrExam.Interval = 100
        ' The exam timer ticks every 100 ms and runs only when timing is used and an exam is
        ' running.
        tmrExam.Enabled = (mUnitOpt.mblnTimeUse And mUnitOpt.mblnExamRunning)
        mdtmLastBreakDate = Now
        mdtmTmrExamPausedByTraz = Now


        ' Shown only after all state is set, because showing may trigger painting and layout.
        gfrmFrame.ShowWithCmdGen(Me, genuForm.Connect)
    End Sub
#End Region

#Region "enable ByRef FormState to handle the resize event in menu.vb"
    Public Shadows Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' The helper runs before the base size changes and receives the initialize flag.
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.Connect)
            MyBase.Size = Value
        End Set
    End Property
    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.Connect)
            MyBase.ClientSize = Value
        End Set
    End Property
#End Region

#Region "FormShown"
    Friend Sub FormShown()
        BTFShown(Me, genuForm.Connect)

        ' we need the final rectangle of the picture to calculate scale 
        gfrmFrame.Refresh()

        ' AskNextVoc runs after the refresh so the layout sees the final size.
        AskNextVoc(False)

        SetFocusAwayFromCmd()
        MousePointerDefault()
    End Sub
#End Region

#Region "Activate"
    Private Sub ActivateForm()
        OptionsSet()                   'should be first procedure If options have changed
        If mUnitOpt.IsExamOrView Then
            'redraw Background
            picBox.Invalidate()
        End If

        MousePointerDefault()
    End Sub
#End Region

#Region "Positions"
    ''' <summary>
    ''' Lays out the control by the position options. mAbfForm places the card graph, the control
    ''' panel and the statistics and leaves the element area. There the question pictures fill the
    ''' left column and the answer pictures the right one, each picture with its scroll bar at its
    ''' right edge and, left of it, room for its key label and the link dot. picConnect spans the
    ''' gap between the columns. A Vocatraz game covers all below the menu when maximized, else the
    ''' right or lower half of the element area.
    ''' </summary>
    Private Sub Positions()
        Dim intBrd_Px As Integer = Pix(8)
        Dim intGap_Px As Integer = Pix(8)
        Dim intTop_Px As Integer
        Dim intX_Px, intY_Px, intW_Px, intH_Px As Integer
        Dim intSideW_Px As Integer
        Dim intMidW_Px As Integer
        Dim intColW_Px As Integer
        Dim intColX_Px As Integer
        Dim intRowH_Px As Integer
        Dim intN As Integer
        Dim intIPic As Integer
        Dim i As Integer
        Dim intCol As Integer

        If Not mblnInitializeDone Or mUnitOpt Is Nothing Then Exit Sub
        If ClientRectangle.Width < Pix(33) Or ClientRectangle.Height < Pix(33) Then Exit Sub

        intTop_Px = IIfInt(mnsMain.Visible, mnsMain.Bottom, 0)
        mAbfForm.SetBounds(gOptionsOpt, mUnitStat, True, gOptionsOpt.mshoPosControlCon, _
                           ClientRectangle.Width, ClientRectangle.Height, _
                           Pix(gOptionsOpt.mshoDeskSizeXCon), Pix(gOptionsOpt.mshoDeskSizeYCon), _
                           intBrd_Px, intBrd_Px, intTop_Px + intBrd_Px, intBrd_Px, intGap_Px, Pix(160), Pix(120), _
                           gOptionsOpt.mshoPosBoxCon, gOptionsOpt.mshoPosStatCon, intX_Px, intY_Px, intW_Px, intH_Px)
        If intW_Px <= 0 Or intH_Px <= 0 Then Exit Sub

        If mUnitOpt.IsTraz And Not mGame Is Nothing Then
            If gOptionsOpt.mblnTrazMaximize Then
                pnlGame.SetBounds(0, intTop_Px, ClientRectangle.Width, ClientRectangle.Height - intTop_Px)
            ElseIf intW_Px >= intH_Px Then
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

        mintDotWidth_Px = Pix(10)
        mintDotHeight_Px = Pix(10)
        intSideW_Px = lblKeyCode(1).Width + mintDotWidth_Px + Pix(4)
        ' Links are drawn between the columns, so Connect gets a wider gap there.
        intMidW_Px = IIfInt(mUnitOpt.meintTrainType = genuTT.Connect, MaxInt(Pix(40), intW_Px \ 6), intGap_Px)
        intColW_Px = (intW_Px - 2 * intSideW_Px - intMidW_Px) \ 2
        If intColW_Px < Pix(16) Then Exit Sub

        For intCol = 0 To 1
            If intCol = 0 Then
                intN = mUnitOpt.mshoNConQu
                intColX_Px = intX_Px + intSideW_Px
            Else
                intN = mUnitOpt.mshoNConAn
                intColX_Px = intX_Px + 2 * intSideW_Px + intColW_Px + intMidW_Px
            End If
            If intN < 1 Then Continue For
            intRowH_Px = (intH_Px - (intN - 1) * intGap_Px) \ intN
            For i = 1 To intN
                intIPic = IIfInt(intCol = 0, i, mintPicAnOffset + i)
                If intIPic > mintNPicLoaded Then Exit For
                picText(intIPic).SetBounds(intColX_Px, intY_Px + (i - 1) * (intRowH_Px + intGap_Px), intColW_Px, intRowH_Px)
                vsbText(intIPic).SetBounds(picText(intIPic).Right - vsbText(intIPic).Width, picText(intIPic).Top, vsbText(intIPic).Width, intRowH_Px)
                vsbText(intIPic).BringToFront()
                lblKeyCode(intIPic).SetBounds(intColX_Px - intSideW_Px, picText(intIPic).Top, lblKeyCode(intIPic).Width, intRowH_Px)
                lblKeyCode(intIPic).BringToFront()
            Next i
        Next intCol

        picConnect.SetBounds(intX_Px + intSideW_Px + intColW_Px, intY_Px, intMidW_Px + intSideW_Px, intH_Px)
        ' The links and dots of matching are drawn in picConnect, between the columns.
        picConnect.Visible = mUnitOpt.meintTrainType = genuTT.Connect
    End Sub
#End Region

#Region "InitializeVP (VP shared between Q and A)"
    Private Sub InitializeVP()
        For lngIndex As Integer = 1 To 20
            mHalfQU(lngIndex).mVP.Initialize(mVF, mUnitOpt, gOptionsOpt, gColors, gSpellWrong, gUser, clsPicStyle.menuType.Connect)
        Next lngIndex
        For lngIndex As Integer = 1 To 20
            mHalfAN(lngIndex).mVP.Initialize(mVF, mUnitOpt, gOptionsOpt, gColors, gSpellWrong, gUser, clsPicStyle.menuType.Connect)
        Next lngIndex
    End Sub
#End Region

#Region "AskNextVocCalcPicOfHalf:Reset and calculate .mintPicIndex of both Q and A"
    ' Reset and calculate .mintPicIndex of both Q and A
    Private Sub AskNextVocCalcPicOfHalf()

        ' to avoid some conflict between pics of Q and pics of A
        '------------------------------------------------
        ' Reset PicIndex of all Halfs in both Arrays

        For lngIndex As Integer = 1 To 20
            ' All 20 halves are reset first so halves not used on this screen keep index 0 and
            ' never point to a pic of an earlier screen.
            mHalfQU(lngIndex).mintPicIndex = 0
        Next lngIndex
        For lngIndex As Integer = 1 To 20
            mHalfAN(lngIndex).mintPicIndex = 0
        Next lngIndex

        Dim lngTempPicIndex As Integer
        Dim vHalf1 As clsHalf
        Dim vHalf2 As clsHalf

        ' Set PicIndex of all visible Halfs
        For lngRcdIndex As Integer = 1 To mintThisConQu
            mHalfQU(lngRcdIndex).mintPicIndex = lngRcdIndex
        Next lngRcdIndex
        For lngRcdIndex As Integer = 1 To mintThisConAn
            ' Answer pics come after question pics: with mshoNConQu = 5 and 3 answers they get
            ' pics 6, 7 and 8.
            mHalfAN(lngRcdIndex).mintPicIndex = mintPicAnOffset + lngRcdIndex
        Next lngRcdIndex


        ' View keeps the natural order; other modes swap indexes at random.
        If mUnitOpt.meintTrainType <> genuTT.View Then
            'shuffle portion to avoid that always the same scheme repeats

            For lngRcdIndex As Integer = 1 To mintThisConQu
                vHalf1 = mHalfQU(lngRcdIndex)
                ' Swapping only among visible halves keeps the pic indexes the same set, just
                ' reordered.
                vHalf2 = mHalfQU(RndInt(1, mintThisConQu))
                lngTempPicIndex = vHalf1.mintPicIndex
                vHalf1.mintPicIndex = vHalf2.mintPicIndex
                vHalf2.mintPicIndex = lngTempPicIndex
            Next lngRcdIndex
            For lngRcdIndex As Integer = 1 To mintThisConAn
                vHalf1 = mHalfAN(lngRcdIndex)
                vHalf2 = mHalfAN(RndInt(1, mintThisConAn))
                lngTempPicIndex = vHalf1.mintPicIndex
                vHalf1.mintPicIndex = vHalf2.mintPicIndex
                vHalf2.mintPicIndex = lngTempPicIndex
            Next lngRcdIndex
        End If
    End Sub
#End Region

#Region "AskNextVocDisplayHalfPrepare:Prepare Q and A(Call here because to be called also in Replay/Record)"
    ' Prepare Q and A
    ' (Call here because to be called also in Replay/Record)
    Private Sub AskNextVocDisplayHalfPrepare(ByVal vHalf As clsHalf)
        With vHalf.mVP
            'Create new picture and info strings
            .VEntry = New clsVEntry(vHalf.mshoLang, vHalf.mstrText, True, True, True, True, mVF, gOptionsOpt.mshoDispInfoCon, False, mUnitOpt.mstrHapiInitSum)

            .CreateNewFillIns()
        End With

        '------------------------------------------------------------------------
        ' New Halfs let .mblnAnswerVisible TRUE in case the Half is chosen again and must show the Answer
        mblnAnswerVisible = True

        'Replace Wild Cards or randomize choices of Fill-Ins
        'Replace Form Gap or randomize choices of Fill-Ins
        CallPPP(vHalf, False, False)

        '------------------------------------------------------------------------

        ' Set size of labels lblKeyCode, picText and vsbText
        vHalf.mVP.Layout(vHalf.meintCT, picText(vHalf.mintPicIndex), mVPLayoutArgs(vHalf.meintCT), mCurVPLayoutScale, Not (vHalf.meintCont = clsAbf.menuCont.Translation), gColors)

        '------------------------------------------------------------------------
        'Rahmen der Text-Schaltflächen setzen und Scroll für Textschaltflächen machen
        vHalf.mVP.MakeVsbText(vsbText(vHalf.mintPicIndex), 0)
    End Sub
#End Region

#Region "AskNextVocCreateWrongAnswers"
    Private Sub AskNextVocCreateWrongAnswers()

        'Wrong answers are taken from the Fill-In choices of the right answers
        'or created from random Abfs

        Const lngCap_INITIALFillIn As Integer = 10

        'lngCount: number of collected wrong packs
        Dim lngCount As Integer
        Dim intRanIndex As Integer

        ' Index 0 is unused; lngCount is incremented before each store, so entries run from 1
        ' to lngCount.
        Dim lngMaxAbfRan As Integer = lngCap_INITIALFillIn    'size of arrays, initially 10
        Dim strFillInPack(lngMaxAbfRan) As String
        Dim bytwAbfRan(lngMaxAbfRan) As Integer

        ' One right answer per question; wrong answers are appended after these.
        mintThisConAnR = mintThisConQuR
        mintThisConAnW = 0
        lngCount = 0

        ' And binds tighter than Or, so this reads: no wrong answers wanted, or neither wrong
        ' fill-ins nor misgen allowed.
        If mUnitOpt.mshoNConAnW = 0 Or Not mUnitOpt.mblnAltWrong And Not mUnitOpt.mblnAltMisGen Then
            'No wrong answers, or no wrong, no misgen 
        Else
            Dim vHalf As clsHalf
            Dim vVP As clsVP
            Dim vFillIn As clsFillIn

            'get only FillIns that have a mintChoiceMin > 0 and a choice different from the solution

            For lngRcdIndex As Integer = 1 To mintThisConAnR
                vHalf = mHalfAN(lngRcdIndex)

                vVP = vHalf.mVP
                vVP.VEntry = New clsVEntry(vHalf.mshoLang, vHalf.mstrText, True, True, True, True, mVF, gOptionsOpt.mshoDispInfoCon, False, mUnitOpt.mstrHapiInitSum)
                vVP.CreateNewFillIns()

                '------------------------------------------------------------------------
                ' New Halfs let .mblnAnswerVisible TRUE in case the Half is chosen again and must show the Answer
                mblnAnswerVisible = True

                'Replace Wild Cards or randomize choices of Fill-Ins
                CallPPP(vHalf, True, False)

                ' The right pack is stored before the wrong packs are built from the same
                ' fill-ins.
                vHalf.mstrFillInPack = vHalf.mVP.FillIns.FillRightPack()
                If mUnitOpt.mshoNConAnW > 0 Then
                    If vVP.FillIns.Count > 0 Then
                        'For Each FillIn
                        With vVP.FillIns
                            'loop for all FillIn(s) of Right Answer
                            For lngFillIndex As Integer = 1 To .Count
                                vFillIn = vVP.FillIns.FillIn(lngFillIndex)
                                '------------------------------------------
                                'only valid coordinates with ChoiceMin > 0 and ChoiceMax >= ChoiceMin
                                If vFillIn.mintChoiceMin > 0 And vFillIn.mintChoiceMax >= vFillIn.mintChoiceMin Then
                                    'FillIn is valid

                                    'create 2 pack strings left and right of selected Fill
                                    Dim sbdFillLeft As New System.Text.StringBuilder
                                    Dim sbdFillRight As New System.Text.StringBuilder
                                    For lngFilIndexOfPack As Integer = 1 To .Count
                                        If lngFilIndexOfPack <> lngFillIndex Then
                                            If lngFilIndexOfPack < lngFillIndex Then
                                                'left pack string (left from selected FillIn - index)
                                                sbdFillLeft.Append(.FillRightPack(lngFilIndexOfPack))
                                            ElseIf lngFilIndexOfPack > lngFillIndex Then
                                                'right pack string
                                                sbdFillRight.Append(.FillRightPack(lngFilIndexOfPack))
                                            End If
                                        End If
                                    Next lngFilIndexOfPack

                                    '------------------------------------------
                                    'complete the wrong Pack
                                    For lngFillChoiceIndex As Integer = vFillIn.mintChoiceMin To vFillIn.mintChoiceMax
                                        ' A choice equal to the solution would make the wrong
                                        ' answer correct, so it is skipped.
                                        If .mFillChoice(lngFillChoiceIndex).mstrText <> vFillIn.mstrSolve Then
                                            lngCount = lngCount + 1
                                            If lngCount > lngMaxAbfRan Then
                                                ' Grow by 10 beyond the current count so ReDim
                                                ' Preserve is not needed on every new entry.
                                                lngMaxAbfRan = lngCount + 10
                                                ReDim Preserve strFillInPack(lngMaxAbfRan), bytwAbfRan(lngMaxAbfRan)
                                            End If
                                            ' Packed wrong answer: the number of fill-ins, a
                                            ' Chr(0) separator, the right packs of the fill-ins
                                            ' before the chosen one, the wrong pack of this
                                            ' choice, then the right packs after it. With 3
                                            ' fill-ins and a wrong choice in fill-in 2, this
                                            ' gives "3" & Chr(0) & pack1 & wrongPack2 & pack3.
                                            strFillInPack(lngCount) = DataStr(.Count) & Chr(0) & sbdFillLeft.ToString & clsFillIns.FillWrongPack(.mFillChoice(lngFillChoiceIndex)) & sbdFillRight.ToString

                                            ' Remembers which right answer half this wrong pack
                                            ' came from; the copy below takes text and language
                                            ' from that half and only swaps in the wrong pack.
                                            bytwAbfRan(lngCount) = lngRcdIndex
                                        End If
                                    Next lngFillChoiceIndex
                                End If
                            Next lngFillIndex     'next Fill
                        End With
                    End If
                End If
            Next lngRcdIndex

            'insert wrong answers after Right Halfs 
            If mUnitOpt.mshoNConAnW > 0 AndAlso (mUnitOpt.mblnAltWrong Or mUnitOpt.mblnAltMisGen) And lngCount > 0 Then
                ' Never more wrong answers than requested or than were collected.
                Dim intEndLoop As Integer = MinInt(mUnitOpt.mshoNConAnW, lngCount)

                ' Wrong halves are stored directly after the right halves in mHalfAN, so
                ' indexes 1 to mintThisConAnR are always right answers.
                For lngRcdIndex As Integer = mintThisConAnR + 1 To mintThisConAnR + intEndLoop
                    vHalf = mHalfAN(lngRcdIndex)

                    mintThisConAnW += 1

                    ' Draw without repetition: the drawn slot is overwritten with the last
                    ' entry and the count shrinks, so each collected wrong pack is used at
                    ' most once.
                    Dim intChoice As Integer = RndInt(1, lngCount)
                    vHalf.CopyFrom(mHalfAN(bytwAbfRan(intChoice)))
                    vHalf.mstrFillInPack = strFillInPack(intChoice)

                    strFillInPack(intChoice) = strFillInPack(lngCount)
                    bytwAbfRan(intChoice) = bytwAbfRan(lngCount)

                    lngCount -= 1

                Next lngRcdIndex

            End If

        End If

        ' Random entries top up only while the count is short. This never happens with misgen
        ' enabled. In Multiple Choice it also does not happen once fill-in wrong answers exist
        ' and misgen-if-necessary is set.
        If mUnitOpt.mshoNConAnW > mintThisConAnW And Not mUnitOpt.mblnAltMisGen And Not (mUnitOpt.meintTrainType = genuTT.MChoice And mintThisConAnW > 0 And mUnitOpt.mblnAltMisGenIfNec) Then
            'add wrong answers from random Abfs until .mshoNConAnW is reached

            For lngRcdIndex As Integer = mintThisConAnW + 1 To mUnitOpt.mshoNConAnW
                Do While mintNAbfRan > 0
                    'choose a random abf index from not already used abf indexes
                    intRanIndex = RndInt(1, mintNAbfRan)
                    ' Outside Multiple Choice the first random candidate is taken as is.
                    If mUnitOpt.meintTrainType <> genuTT.MChoice Then Exit Do
                    'in Multiple Choice the wrong abf must have the same direction and block as the question
                    If mAbfs.mAbf(mintAbfRan(intRanIndex)).meintDirec = mAbfs.mAbf(mHalfQU(1).mintAbfNum).meintDirec And mAbfs.mAbf(mintAbfRan(intRanIndex)).meintBlock = mAbfs.mAbf(mHalfQU(1).mintAbfNum).meintBlock Then Exit Do

                    'discard this abf and take another
                    mintAbfRan(intRanIndex) = mintAbfRan(mintNAbfRan)
                    mintNAbfRan -= 1
                Loop

                'no more entries
                If mintNAbfRan <= 0 Then Exit For

                AskNextVocCreateWrongAnswer(mintAbfRan(intRanIndex), mHalfAN(mintThisConAnR + lngRcdIndex))

                ' Remove the used entry from the pool the same way as rejected ones, so no
                ' entry appears twice.
                mintAbfRan(intRanIndex) = mintAbfRan(mintNAbfRan)
                mintNAbfRan -= 1
            Next lngRcdIndex
        End If

        ' Final counts: one right answer per question, and mintThisConAn covers right plus
        ' wrong halves.
        mintThisConAnR = mintThisConQuR
        mintThisConAn = mintThisConAnR + mintThisConAnW
    End Sub
#End Region

#Region "AskNextVocCreateWrongAnswer: Create one wrong answer, provided questions and answer fit"
    Private Sub AskNextVocCreateWrongAnswer(ByVal vintAbfNum As Integer, ByVal vHalfAN As clsHalf)
        ' The abf number must be set before AskNextVocMakeHalf, which reads it from the half.
        vHalfAN.mintAbfNum = vintAbfNum
        'Only the word is needed for check
        AskNextVocMakeHalf(vHalfAN.mintAbfNum, Nothing, vHalfAN)

        '-----------------------------------------------------
        'Verbindung zwischen Vokabelobjekt und Vokabelanzeigeobjekt

        ' Initialize FillIns of new vocab (to avoid info that objects of last vocab are still in array)
        vHalfAN.mVP.VEntry = New clsVEntry(vHalfAN.mshoLang, vHalfAN.mstrText, True, True, True, False, mVF, gOptionsOpt.mshoDispInfoCon, False, mUnitOpt.mstrHapiInitSum)
        vHalfAN.mVP.CreateNewFillIns()

        '------------------------------------------------------------------------
        ' New Halfs let .mblnAnswerVisible TRUE in case the Half is chosen again and must show the Answer
        mblnAnswerVisible = True

        'Replace Wild Cards or randomize choices of Fill-Ins
        CallPPP(vHalfAN, True, False)

        'Form gaps: fill the gap content and pack the answer

        If vHalfAN.meintCont = clsAbf.menuCont.FormOrGap Then

            ' Form gap answers get their gap content before packing, otherwise the pack holds
            ' the unfilled gap.
            vHalfAN.GapContent(CurGapContentType())

            'Pack the answer into packstring
            vHalfAN.mstrFillInPack = vHalfAN.mVP.FillIns.FillRightPack()
        End If
        ' The caller depends on this increment; mintThisConAnW counts every wrong half created
        ' here as well as the fill-in ones.
        mintThisConAnW += 1
    End Sub
#End Region

End Class
