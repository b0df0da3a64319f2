''' <summary>
''' A memory card game for learning entries: picCard shows a grid of face-down cards, each holding
''' the question or answer side of one entry from mAbfs, and up to mintM_PLAYER players take turns
''' turning two cards. CallShow starts or resumes a session, CalcGame builds and shuffles the grid,
''' and TurnCard handles each turned card, filling the large text views (mVP in picText) and the
''' miniature card-face views (mVPMini) through TurnCardText, CalcVP and CalcVPMini. NextPlayer
''' closes a turn. mintNHalf, mintCardOfHalf, the clear flags read by the Paint handlers and
''' mblnCalculating are shared by all of these. mmuCancel_Click ends the game by scoring through
''' EvaluateMemo and GivePoints, or by saving the unit to continue later.
''' </summary>
Friend Class uctMemo

#Region "Vorspann"
    ''' <summary>
    ''' Builds the indexed control arrays, the per-half view objects and the player columns. Player
    ''' column 0 exists in the designer; columns 1 to mintM_PLAYER - 1 are created here from it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        clsMonoProblem.InitializeComponent2(Me)

        ' Index 0 is the question picture and index 1 the answer picture. IndexOfName later reads
        ' this index from a control's name and uses it to address these arrays.
        picText(0) = picText_0
        picText(1) = picText_1
        vsbText(0) = vsbText_0
        vsbText(1) = vsbText_1

        ' While construction runs, the flag keeps its early-init value, so frmMemo_Layout and
        ' vsbText_ValueChanged ignore the events that setup triggers; it is set True at the end of
        ' the constructor.
        mblnInitializeDone = modMain.EarlyInitializeDone

        ' Layout args are indexed by picture: 0 for the question box, 1 for the answer box.
        mVPLayoutArgs(0) = New clsVPLayoutArgs(genuCT.QU)
        mVPLayoutArgs(1) = New clsVPLayoutArgs(genuCT.AN)

        ' Items 0 to 4 are the text-area sizes that CurTextSizePerc reads as 0, 10, 15, 25 and 40
        ' percent of the height.
        mmuTextSize(0) = mmuTextSize_0
        mmuTextSize(1) = mmuTextSize_1
        mmuTextSize(2) = mmuTextSize_2
        mmuTextSize(3) = mmuTextSize_3
        mmuTextSize(4) = mmuTextSize_4

        ' The designer only provides index 0 of each player control array; the loop below fills
        ' the remaining indices.
        lblName(0) = lblName_0
        cmdExit(0) = cmdExit_0
        lblFound(0) = lblFound_0
        lblPoints(0) = lblPoints_0
        lblFoundText(0) = lblFoundText_0
        lblPointsText(0) = lblPointsText_0
        cmdPlayer(0) = cmdPlayer_0

        ' Index 0 of mHalf, mVP and mVPMini is left unused. Halves are numbered 1 and 2 in the
        ' order in which the two cards of a turn are turned.
        mHalf(1) = New clsHalf(genuCT.Irrelevant, False)
        mHalf(2) = New clsHalf(genuCT.Irrelevant, False)

        mVP(1) = New clsVP
        mVP(2) = New clsVP
        mVPMini(1) = New clsVP
        mVPMini(2) = New clsVP

        Dim intPlayerHSpace_px As Integer
        Dim intI As Integer
        Dim intTabIndex As Integer

        ' The control block bundles the add-info, add-sentence and audio buttons for Q1, Q2, A1
        ' and A2 together with their menu items. EnableInfo, EnableSent, the Disable calls and
        ' ControlVis later switch their state through it.
        With mControlBlock
            .Init0(ToolTip1, pnlPlayer)
            .InitAddInfo(cmdAddInfoQ1, cmdAddInfoQ2, cmdAddInfoA1, cmdAddInfoA2, Nothing, mmuControlAddInfoQ1, mmuControlAddInfoQ2, mmuControlAddInfoA1, mmuControlAddInfoA2)
            .InitAddSent(cmdAddSentQ1, cmdAddSentQ2, cmdAddSentA1, cmdAddSentA2, mmuSepControlAddA, mmuControlAddSentQ1, mmuControlAddSentQ2, mmuControlAddSentA1, mmuControlAddSentA2)
            .InitAudio(cmdAudioQ1, cmdAudioQ2, cmdAudioA1, cmdAudioA2, mmuSepControlAddA, mmuControlAudioQ1, mmuControlAudioQ2, mmuControlAudioA1, mmuControlAudioA2)
        End With

        ' Horizontal spacing between player columns, used when each cloned control is placed
        ' relative to its predecessor.
        intPlayerHSpace_px = Pix(68)

        ' The two large text boxes use the memo inset, while the miniature text drawn on the card
        ' faces uses the small inset.
        mVPLayoutArgs(0).SetInsetMemo()
        mVPLayoutArgs(1).SetInsetMemo()
        mSmVPLayoutArgs.SetInsetMemoSmall()
        ' Lookup tables linking halves to pictures (half 1 to picture 0, half 2 to picture 1, and
        ' back again). mintCmdOfHalf decides which add-sentence button picText_MouseDown forwards
        ' a phrase-symbol click to.
        mintCmdOfHalf(1) = 1
        mintCmdOfHalf(2) = 2
        mshoPicOfHalf(1) = 0
        mshoPicOfHalf(2) = 1
        mintHalfOfPic(0) = 1
        mintHalfOfPic(1) = 2
        mUctInfo = New clsUctInfo(Me, meintForm, clsUctInfo.menuParentForm.Frame, Ty("Memo§02350§"), mnsMain)
        ' Texts and colours are applied to the designer controls here, before the cloned player
        ' controls are created in the loop below.
        modMain.Ty(Me, ToolTip1, meintForm, clsUserInterface.menuResolveMode.FirstTime)
        modMain.gColors.NewColors(Me, meintForm, clsColors.menuResolveMode.FirstTime)

        ' Layout is suspended while many controls are added. ResumeLayout(False) at the end
        ' restores it without forcing an immediate layout pass.
        Me.SuspendLayout()

        ' Each new control is built from the control with the previous index, shifted by
        ' intPlayerHSpace_px, so the player columns step to the right. Player buttons are labelled
        ' with intI + 1, giving 1-based player numbers. PlayerVisible(intI, False) hides each new
        ' column and marks it inactive.
        For intI = 1 To mintM_PLAYER - 1
            lblName(intI) = NewLbl("lblName_" & DataStr(intI), lblName(intI - 1), pnlPlayer, lblName(intI - 1), 0, intPlayerHSpace_px, False)
            lblName(intI).BringToFront()
            cmdExit(intI) = NewCmd("cmdExit_" & DataStr(intI), cmdExit(intI - 1), pnlPlayer, cmdExit(intI - 1), 0, intPlayerHSpace_px, False)
            cmdExit(intI).BringToFront()
            ' The Handles clauses only cover the designer's _0 controls, so the cloned buttons
            ' need their click handlers attached here.
            AddHandler cmdExit(intI).Click, AddressOf cmdExit_Click
            lblFound(intI) = NewLbl("lblFound_" & DataStr(intI), lblFound(intI - 1), pnlPlayer, lblFound(intI - 1), 0, intPlayerHSpace_px, False)
            lblFound(intI).BringToFront()
            lblPoints(intI) = NewLbl("lblPoints_" & DataStr(intI), lblPoints(intI - 1), pnlPlayer, lblPoints(intI - 1), 0, intPlayerHSpace_px, False)
            lblPoints(intI).BringToFront()
            lblFoundText(intI) = NewLbl("lblFoundText_" & DataStr(intI), lblFoundText(intI - 1), pnlPlayer, lblFoundText(intI - 1), 0, intPlayerHSpace_px, False)
            lblFoundText(intI).BringToFront()
            lblPointsText(intI) = NewLbl("lblPointsText_" & DataStr(intI), lblPointsText(intI - 1), pnlPlayer, lblPointsText(intI - 1), 0, intPlayerHSpace_px, False)
            lblPointsText(intI).BringToFront()
            cmdPlayer(intI) = NewCmd("cmdPlayer_" & DataStr(intI), cmdPlayer(intI - 1), pnlPlayer, cmdPlayer(intI - 1), 0, intPlayerHSpace_px, True)
            cmdPlayer(intI).Text = Tx(Ty("Spieler &~1§02351§"), CultStr(intI + 1))
            cmdPlayer(intI).BringToFront()
            AddHandler cmdPlayer(intI).Click, AddressOf cmdPlayer_Click
            PlayerVisible(intI, False)
        Next

        ' Every player button gets the same TabIndex as button 0; the assignment runs from the
        ' last button to the first.
        intTabIndex = cmdPlayer(0).TabIndex
        For intI = mintM_PLAYER - 1 To 0 Step -1
            cmdPlayer(intI).TabIndex = intTabIndex
        Next

        Me.ResumeLayout(False)

        ' The card-style menu is shown only when images are available and the display option
        ' allows it. CalcGame repeats this check.
        mmuCards.Visible = frmMemoImages.HasImages And gShow.Memo_CardsWmf

        mblnInitializeDone = True

    End Sub
#End Region

#Region "Deklarationen"
    Private Const meintForm As genuForm = genuForm.Memo
    Private mblnInitializeDone As Boolean

    'Globale Speichervariablen für die UserControl-Properties
    Friend mUctInfo As clsUctInfo
    Private mAct As clsAct
    Private mVF As clsVF
    Private mUnitOpt As clsUnitOpt
    Private mAbfs As clsAbfs
    Friend Const mstrUNREGISTERED_USER As String = "*"

    Private Const mblnPNL_LEFT As Boolean = False
    Private Const mintHALF_1 As Integer = 1
    Private Const mintHALF_2 As Integer = 2
    Private Const mintCMD_1 As Integer = 1
    Private Const mintCMD_2 As Integer = 2
    Private Const mintPIC_1 As Integer = 0
    Private Const mintPIC_2 As Integer = 1

    Friend mCards As New clsMemoCards
    Friend mPlayer As New clsMemoPlayer(mintM_PLAYER)
    Private mStopWatchQA As New clsStopWatch
    Private mControlBlock As New clsControlBlock

    Private mHalf(2) As clsHalf
    Private mVP(2) As clsVP
    Private mVPMini(2) As clsVP
    Private mintCardOfHalf(2) As Integer
    Private mintCmdOfHalf(3) As Integer
    Private mshoPicOfHalf(2) As Short
    Private mintHalfOfPic(2) As Integer

    Private mblnPicTextClear(2) As Boolean
    Private mblnPicTextMiniClear(2) As Boolean
    Private mblnPicCardClear As Boolean = True 'Wahr, wenn die Bildfläche der Karten gelöscht ist

    Private Const msngDIST_FAC As Single = 1.1

    Friend Const mintM_PLAYER As Integer = 4 'Maximale Anzahl der Spieler
    Private mblnCalculating As Boolean
    Private mintNHalf As Integer
    Private mblnRepeatPlayer As Boolean
    Private mblnCheating As Boolean
    Private mblnAnswerVisible As Boolean
    Private mVPLayoutArgs(1) As clsVPLayoutArgs
    Private mVPLayoutScale As New clsVPLayoutScale
    Private mSmVPLayoutArgs As New clsVPLayoutArgs(genuCT.QU)
    Private mSmVPLayoutScale As New clsVPLayoutScale
    Private mdtmPauseBeginDate As Date
#End Region

    '============================================================== Steuerelemente

    Friend Const mintN_TEXT_SIZE As Integer = 5
    Friend mmuTextSize(mintN_TEXT_SIZE - 1) As System.Windows.Forms.ToolStripMenuItem

    Private mintAddSentTag(mintM_PLAYER - 1) As Integer
    Private mintAddInfoTag(mintM_PLAYER - 1) As Integer

    Friend lblName(mintM_PLAYER - 1) As System.Windows.Forms.Label
    Friend cmdExit(mintM_PLAYER - 1) As System.Windows.Forms.Button

    Friend lblFound(mintM_PLAYER - 1) As System.Windows.Forms.Label
    Friend lblPoints(mintM_PLAYER - 1) As System.Windows.Forms.Label
    Friend lblFoundText(mintM_PLAYER - 1) As System.Windows.Forms.Label
    Friend lblPointsText(mintM_PLAYER - 1) As System.Windows.Forms.Label
    Friend cmdPlayer(mintM_PLAYER - 1) As System.Windows.Forms.Button
    Private mblnPlayerActive(mintM_PLAYER - 1) As Boolean
    Private picText(1) As System.Windows.Forms.PictureBox
    Private vsbText(1) As System.Windows.Forms.VScrollBar

    'Formular-Eigenschaften ==============================================
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' The auto-scale helper sees the new size and the init flag before the base size
            ' changes.
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm)


            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' Same order as in Size: the auto-scale helper runs before the base client size
            ' changes.
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm)
            MyBase.ClientSize = Value
        End Set
    End Property

    '============================================================== Start und Stop

    Friend Sub CallShow(ByVal vAct As clsAct, _
                        ByVal vUnitOpt As clsUnitOpt, _
                        ByVal vblnContinueUnit As Boolean)


        ' Starts a new game, or resumes a saved one when vblnContinueUnit is True. It binds the
        ' activity, vocabulary and unit objects, applies options, optionally builds a fresh grid,
        ' resets players and text areas, sizes the layout, and finally shows the control in the
        ' frame.
        mAct = vAct
        mVF = vAct.mVF
        mUnitOpt = vUnitOpt
        mAbfs = vUnitOpt.mAbfs
        ' While this flag is True, picCard_Paint only clears the desk and CalcCardBounds exits, so
        ' no half-built grid is drawn. It is set back to False just before the first ShowPlayer.
        mblnPicCardClear = True
        MousePointerHourglass()

        ' OptionsSet runs before CalcGame because it initialises mVP and mVPMini through
        ' InitializeVP and may switch the card style to hatch when images are missing.
        OptionsSet(vblnContinueUnit)
        gfrmFrame.HelpOnFileRefresh()

        mmuSettings.Visible = gShow.Options
        mmuOptions.Visible = gShow.Options
        mmuText.Visible = gShow.Memo_TextSize
        picText(mshoPicOfHalf(mintHALF_1)).Cursor = Cursors.Default
        picText(mshoPicOfHalf(mintHALF_2)).Cursor = Cursors.Default

        ' The media buttons start disabled. CallPPP re-enables them through EnableSent and
        ' EnableInfo once a card is turned.
        mControlBlock.DisableInfo()
        mControlBlock.DisableSent()
        mControlBlock.DisableAudio(gOptionsOpt)
        clsMedia.ClearReplayStacks()
        ' A fresh game builds the grid with a height-to-width cell ratio of 2/3 and one image
        ' variant each for question and answer cards. A resumed game keeps the existing mCards.
        If Not vblnContinueUnit Then CalcGame(2 / 3, 1, 1)

        SaveUser(gUser)

        Dim intI As Integer
        If Not vblnContinueUnit Then
            ' In a new game the logged-in user becomes player 0 and the current player, and the
            ' found and points labels of all slots start at 0.
            mPlayer.mintCurPlayer = 0
            mPlayer.mstrPlayerName(0) = gUser.Shortcut
            lblName(0).Text = gUser.mstrName
            mblnPlayerActive(0) = True
            For intI = 0 To mintM_PLAYER - 1
                lblFound(intI).Text = CultStr(0)
                lblPoints(intI).Text = CultStr(0)
            Next
        End If

        lblPointsGiven.Visible = False
        lblPointsGiven.Text = ""

        Dim shoPicIndex As Short
        ' Both text areas start in the cleared state, so picText_Paint only fills them with the
        ' background colour until a card is turned.
        For intI = mintHALF_1 To mintHALF_2
            shoPicIndex = mshoPicOfHalf(intI)
            picText(shoPicIndex).Invalidate()
            mblnPicTextClear(intI) = True
            mblnPicTextMiniClear(intI) = True
            SetPicStyle(shoPicIndex)
        Next

        ' A new game has one pair per entry. A resumed game keeps its remaining pair count.
        If Not vblnContinueUnit Then mCards.mintNPairs = mAbfs.Count

        ShowPairs()

        mUnitOpt.mdtmExamOffsetDateTime = Now

        mmuCards.Visible = frmMemoImages.HasImages And gShow.Memo_CardsWmf
        If gOptionsOpt.mshoWindowMaximize > 0 Then
            gfrmFrame.WindowState = FormWindowState.Maximized
        End If

        ' A synthetic "Bounds" layout event runs frmMemo_Layout, which sizes picText and picCard
        ' for the current window before cards are drawn.
        frmMemo_Layout(Me, New System.Windows.Forms.LayoutEventArgs(Me, "Bounds"))

        mblnPicCardClear = False
        ShowPlayer(mPlayer.mintCurPlayer)

        ' mintTimeSum restarts at 0. CalcProgress and mmuCancel_Click rebuild it later from the
        ' per-player time sums.
        mUnitOpt.mintTimeSum = 0
        If Not vblnContinueUnit Then
            For intI = 0 To mintM_PLAYER - 1
                mPlayer.mintTimeSumUser(intI) = 0
            Next intI
        End If
        ' The turn stopwatch restarts. NextPlayer reads it to credit the elapsed time of a turn to
        ' the current player.
        mStopWatchQA.SWSet(0)

        mblnCheating = False

        ' A resumed game starts with no card turned and the answer side hidden.
        If vblnContinueUnit Then
            mblnAnswerVisible = False
            mblnCheating = False
            mblnRepeatPlayer = False
            mintNHalf = 0
        End If

        gfrmFrame.ShowWithCmdGen(Me, meintForm)

    End Sub

    '================================================================================================Aktionen
    Friend Sub FormShown()
        ' Runs after the frame has shown the control. It restores the default cursor that CallShow
        ' replaced with the hourglass.
        BTFShown(Me, meintForm)
        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    ''' <summary>
    ''' The full-size and miniature views of both halves are bound to the current vocabulary, unit
    ''' and options, all with the MemoCross picture style.
    ''' </summary>
    Private Sub InitializeVP()
        Dim intI As Integer

        For intI = mintHALF_1 To mintHALF_2
            mVP(intI).Initialize(mVF, mUnitOpt, gOptionsOpt, gColors, gSpellWrong, gUser, clsPicStyle.menuType.MemoCross)
            mVPMini(intI).Initialize(mVF, mUnitOpt, gOptionsOpt, gColors, gSpellWrong, gUser, clsPicStyle.menuType.MemoCross)
        Next
    End Sub

    ''' <summary>
    ''' Question buttons act on half 1 and all others on half 2. Answer-side clicks are ignored
    ''' until the second card is up (mblnAnswerVisible).
    ''' </summary>
    Private Sub cmdAddInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddInfoQ1.Click, cmdAddInfoQ2.Click, cmdAddInfoA1.Click, cmdAddInfoA2.Click

        Dim intIHalf As Integer

        If mControlBlock.IsInfoQ(sender) Then
            intIHalf = mintHALF_1
        Else
            intIHalf = mintHALF_2
            If Not mblnAnswerVisible Then
                Exit Sub
            End If
        End If

        ' Shows info level 1 or 2 up to the current sentence. CalcVP is then called with
        ' vshoVsbPosition 1, which scrolls to the end so the added info is visible.
        mVP(intIHalf).VEntry.DisplayInfo(mControlBlock.IsInfo2(sender), mHalf(intIHalf).mintShowTillSent)
        CalcVP(intIHalf, True, 1, False)

    End Sub

    Private Sub cmdAddSent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddSentQ1.Click, cmdAddSentQ2.Click, cmdAddSentA1.Click, cmdAddSentA2.Click
        Dim intIHalf As Integer
        Dim intShowTillSent As Integer

        ' Q buttons map to half 1, A buttons to half 2.
        intIHalf = IIfInt(mControlBlock.IsSentQ(sender), mintHALF_1, mintHALF_2)
        With mHalf(intIHalf)
            ' The position after the current last shown sentence is kept before AddSentInMx
            ' advances mintShowTillSent. PlayMxPos then receives both the old-plus-one and the new
            ' position.
            intShowTillSent = .mintShowTillSent + 1
            .AddSentInMx(mControlBlock.IsSent2(sender))

            ' The view is recomposed and scrolled to the end before media play, so the newly shown
            ' sentence is on screen.
            CalcVP(intIHalf, True, 1, False)
            clsMedia.PlayMxPos(mAct, mVF, mVP(intIHalf), .mshoLang, .meintCT, False, True, intShowTillSent, .mintShowTillSent, False, False, True, True, mUnitOpt, gOptionsOpt, CType(intIHalf, genuCT), mControlBlock, False, Nothing)
        End With
    End Sub

    Private Sub cmdCancel_Click()
        ' Pending edits are validated before the cancel logic runs.
        ValidateControls(Me)
        mmuCancel_Click(mmuCancel, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Help for the current player: with one card up, it finds the other card carrying the same
    ''' entry number and turns it with mblnCheating set. TurnCard then removes the pair without
    ''' points and also sets mintPosY to -1, so EvaluateMemo places that entry in box 0 instead of
    ''' counting it as learned.
    ''' </summary>
    Friend Sub cmdCheat_Click()
        Dim intFoundCard As Integer
        Dim intICard As Integer

        ' Without a first card there is nothing to match, so the user is asked to click a card
        ' first.
        If mintNHalf < 1 Then
            MsgBoxNormal(Ty("Bitte klicken Sie zuerst auf eines der Kärtchen!§02352§"), MsgBoxStyle.OkOnly, Ty("Memo-Spiel§02353§"))
            Exit Sub
        End If
        intFoundCard = 0
        ' The first card found with the same entry number that is not the turned card itself
        ' becomes the partner.
        For intICard = 1 To mCards.mintXYCards
            If mCards.mCard(intICard).mintAbfNum = mCards.mCard(mintCardOfHalf(1)).mintAbfNum And _
            intICard <> mintCardOfHalf(1) Then
                intFoundCard = intICard
                Exit For
            End If
        Next
        If intFoundCard > 0 Then
            mblnCheating = True
            TurnCard(intFoundCard)
        End If


    End Sub

    ''' <summary>
    ''' IndexOfName reads the player index from the button's name. The row is removed only for
    ''' indices above 0: the player's found count and points are booked through GivePoints, then the
    ''' column is hidden, marked inactive and reset to the default label.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit_0.Click
        Dim intIPlayer As Integer

        intIPlayer = IndexOfName(CType(sender, Button).Name)
        If intIPlayer > 0 Then
            mPlayer.GivePoints(intIPlayer, CultInt(lblFound(intIPlayer).Text, 0), CultInt(lblPoints(intIPlayer).Text, 0), mUnitOpt)
            PlayerVisible(intIPlayer, False)
            lblFound(intIPlayer).Text = CultStr(0)
            lblPoints(intIPlayer).Text = CultStr(0)
            lblName(intIPlayer).Text = Ty("Spieler§02354§") & " " & CultStr(intIPlayer + 1)
            mPlayer.mstrPlayerName(intIPlayer) = ""
        End If

        ' If the player on turn leaves, the turn passes on and no extra turn is granted.
        If mPlayer.mintCurPlayer = intIPlayer Then
            mblnRepeatPlayer = False
            NextPlayer()
        End If

    End Sub

    ''' <summary>
    ''' Fills the clicked free slot after a login dialog; an empty shortcut means the dialog
    ''' produced no user. A registered shortcut already held by an active player is refused. The
    ''' unregistered marker "*" can join repeatedly and is stored as "$" followed by the entered
    ''' name, or a default player name if none was entered.
    ''' </summary>
    Private Sub cmdPlayer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPlayer_0.Click
        Dim blnCanAdd As Boolean
        Dim blnMemberOfSameUnit As Boolean
        Dim intIPlayer As Integer
        Dim intI As Integer
        Dim loginResult As clsLoginResult
        Dim strLongName As String
        Dim strShortcut As String

        ' The slot index comes from the clicked button's name.
        intIPlayer = IndexOfName(CType(sender, Button).Name)

        loginResult = frmLogin.CallShow(True)
        strLongName = loginResult.mstrUserName
        strShortcut = loginResult.mstrUserShortcut
        If String.IsNullOrEmpty(strShortcut) Then Exit Sub

        blnMemberOfSameUnit = True
        ' blnMemberOfSameUnit becomes False only when an active slot already holds the same
        ' registered shortcut.
        If strShortcut <> mstrUNREGISTERED_USER Then
            For intI = 0 To mintM_PLAYER - 1
                If mblnPlayerActive(intI) And _
                mPlayer.mstrPlayerName(intI) = strShortcut Then blnMemberOfSameUnit = False
            Next
        End If
        blnCanAdd = blnMemberOfSameUnit

        If blnCanAdd Then
            lblFound(intIPlayer).Text = CultStr(0)
            lblPoints(intIPlayer).Text = CultStr(0)
            If strShortcut = mstrUNREGISTERED_USER Then
                If strLongName <> "" Then
                    mPlayer.mstrPlayerName(intIPlayer) = "$" & strLongName
                Else
                    mPlayer.mstrPlayerName(intIPlayer) = "$" & Ty("Spieler§02355§") & " " & CultStr(intIPlayer + 1)
                End If
                ' Mid$ from position Len("$") + 1 strips the one-character prefix for display,
                ' e.g. "$Guest" shows as "Guest".
                lblName(intIPlayer).Text = Mid$(mPlayer.mstrPlayerName(intIPlayer), Len("$") + 1)
            Else
                mPlayer.mstrPlayerName(intIPlayer) = strShortcut
                lblName(intIPlayer).Text = strLongName
            End If
            ' Showing the row also marks the slot active. The player's time starts at 0.
            PlayerVisible(intIPlayer, True)
            mPlayer.mintTimeSumUser(intIPlayer) = 0

            ' When a registered player's long name equals another slot's label, both labels get
            ' the stored player name in parentheses to tell them apart, e.g. two labels reading
            ' "Name" become "Name (AB)" and "Name (CD)".
            If strShortcut <> mstrUNREGISTERED_USER Then
                Dim blnSameName As Boolean = False
                For intI = 0 To mintM_PLAYER - 1
                    If intI <> intIPlayer And lblName(intI).Text = strLongName Then
                        blnSameName = True
                        lblName(intI).Text = lblName(intI).Text & " (" & mPlayer.mstrPlayerName(intI) & ")"
                    End If
                Next
                If blnSameName Then
                    lblName(intIPlayer).Text = strLongName & " (" & strShortcut & ")"
                End If
            End If

            ' The highlight is refreshed because the number of active players has changed;
            ' ShowPlayer highlights only when more than one player is active.
            ShowPlayer(mPlayer.mintCurPlayer)
        End If

    End Sub


    ''' <summary>
    ''' Saves the unit when auto-save is on and at least mshoAutoSaveUnitMin minutes have passed
    ''' since the save date that SaveUnitLocal stamps. With 5 minutes, a check 301 seconds after the
    ''' last save triggers a save, and a check after 299 seconds does not.
    ''' </summary>
    Private Sub AutoSaveCheck()
        If gOptionsOpt.mblnAutoSaveUnit Then
            If Now.Subtract(gNotify.Train_mdtmSaveUnitDate).TotalSeconds >= 60 * gOptionsOpt.mshoAutoSaveUnitMin Then
                SaveUnitLocal()
            End If
        End If
    End Sub


    Friend Sub frmMemo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Key-down and key-up are both routed to KeyCommand, which acts only on key-down.
        KeyCommand(e, True)
    End Sub

    Friend Sub frmMemo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

    End Sub

    Friend Sub frmMemo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        KeyCommand(e, False)
    End Sub

    Private Sub frmMemo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' A right click on the form background ends the turn once two cards are up.
    ''' </summary>
    Private Sub frmMemo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

        If e.Button = System.Windows.Forms.MouseButtons.Right And mintNHalf = 2 Then NextPlayer()

    End Sub
    ''' <summary>
    ''' Sizes the two text boxes, their scrollbars and the card area, then recomputes both text
    ''' views. It does nothing before initialisation is done, when the event does not affect this
    ''' control, while the control is hidden, or when the client area is narrower or lower than
    ''' Pix(33).
    ''' </summary>
    Private Sub frmMemo_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
        If mblnInitializeDone Then
            If Not LayoutAffectsControl(e, Me) Then Exit Sub

            Dim intLeft As Integer
            Dim intTop As Integer
            Dim intDistance As Integer
            intDistance = Pix(8)

            gfrmFrame.HelpOnFileRefresh()

            If Not Me.Visible Then
                Exit Sub
            End If

            If Me.ClientRectangle.Width < Pix(33) Or Me.ClientRectangle.Height < Pix(33) Then
                Exit Sub
            End If

            Dim intTextSize As Integer
            Dim intPicWidth_px, intPicHeight_px As Integer
            intTextSize = CurTextSizePerc
            ' The player panel is right-aligned with a margin of intDistance.
            pnlPlayer.Left = Me.ClientRectangle.Width - pnlPlayer.Width - intDistance
            If intTextSize = 0 Then
                picText(0).Visible = False
                vsbText(0).Visible = False
                picText(1).Visible = False
                vsbText(1).Visible = False
            Else
                ' Box height is the chosen percentage of the height below the boxes' top. Each box
                ' gets half of the width left of the panel after three margins. Example: client
                ' height 600, top 40 and 15 % give (560 * 15) \ 100 = 84; a panel left of 700 with
                ' a margin of 8 gives (700 - 24) \ 2 = 338 per box.
                intPicHeight_px = (Me.ClientRectangle.Height - picText(0).Top) * intTextSize \ 100
                intPicWidth_px = (pnlPlayer.Left - 3 * intDistance) \ 2
                picText(0).SetBounds(intDistance, picText(0).Top, intPicWidth_px, intPicHeight_px)
                picText(1).SetBounds(picText(0).Left + intPicWidth_px + intDistance, picText(0).Top, intPicWidth_px, intPicHeight_px)
                ' Each scrollbar overlays the right edge of its text box at full box height, and
                ' is brought to the front so it is not hidden by the box.
                vsbText(0).SetBounds(picText(0).Right - vsbText(0).Width, picText(0).Top, vsbText(0).Width, picText(0).Height)
                vsbText(0).BringToFront()
                vsbText(1).SetBounds(picText(1).Right - vsbText(1).Width, picText(1).Top, vsbText(1).Width, picText(1).Height)
                vsbText(1).BringToFront()
                SetPicStyle(0)
                SetPicStyle(1)
                picText(0).Visible = True
                picText(1).Visible = True
            End If

            ' The flag is set before resizing picCard, so picCard_Layout does not invalidate
            ' during the resize. The card area starts Pix(16) below the text boxes, or at their
            ' top when they are hidden, and keeps the left margin on both sides before the player
            ' panel.
            mblnPicCardClear = True
            intLeft = picText(0).Left
            intTop = picText(0).Top + IIfInt(intTextSize = 0, 0, (picText(0).Height + Pix(16)))
            picCard.SetBounds(intLeft, intTop, pnlPlayer.Left - 2 * intLeft, Me.ClientRectangle.Height - intTop)

            ' While CalcGame or closing is in progress, the flag stays set and no view is
            ' recomputed, so picCard_Paint only clears the desk.
            If mblnCalculating Then Exit Sub
            mblnPicCardClear = False
            ' Position -1 keeps each box's current scroll ratio while recomposing for the new
            ' size.
            CalcVP(1, True, -1, False)
            CalcVP(2, True, -1, False)
            picCard.Invalidate()

        End If
    End Sub
    ''' <summary>
    ''' Returns 15 when the size menu is hidden or no size item is checked; otherwise it returns the
    ''' percentage of the first checked item.
    ''' </summary>
    Private ReadOnly Property CurTextSizePerc() As Integer
        Get
            Dim intI As Integer
            CurTextSizePerc = 15
            If Not gShow.Memo_TextSize Then Exit Property

            For intI = 0 To 4
                If Not mmuTextSize(intI).Checked Then

                ElseIf intI = 0 Then
                    CurTextSizePerc = 0
                    Exit Property
                ElseIf intI = 1 Then
                    CurTextSizePerc = 10
                    Exit Property
                ElseIf intI = 2 Then
                    CurTextSizePerc = 15
                    Exit Property
                ElseIf intI = 3 Then
                    CurTextSizePerc = 25
                    Exit Property
                Else
                    CurTextSizePerc = 40
                    Exit Property
                End If
            Next intI
        End Get
    End Property
    ''' <summary>
    ''' Ends a turn. The elapsed turn time goes to the current player. Unmatched face-up cards turn
    ''' back while matched ones vanish, and both halves are cleared. Play then moves to the next
    ''' active player, unless the last pair was a hit (mblnRepeatPlayer). An auto-save check
    ''' follows.
    ''' </summary>
    Private Sub NextPlayer()
        Dim intI As Integer

        ' The stopwatch reading is scaled by 100 and rounded by CInt before being added to the
        ' current player's time.
        mPlayer.AddTimeForCurPlayer(CInt(mStopWatchQA.SWTime(60) * 100))

        'Falls notwendig, die Kartenfläche komplettieren
        If mintNHalf > 0 Then
            For intI = mintHALF_1 To mintNHalf
                With mCards.mCard(mintCardOfHalf(intI))
                    mblnPicTextClear(intI) = True
                    mblnPicTextMiniClear(intI) = True
                    picText(mshoPicOfHalf(intI)).Invalidate()
                    SetPicStyle(mshoPicOfHalf(intI))
                    ' Matched cards have mintPosX -1 (set in TurnCard), so they become Invisible.
                    ' The others return to Normal, i.e. face down.
                    If .mintPosX >= 0 Then
                        .meintState = clsMemoCard.menuState.Normal
                    Else
                        .meintState = clsMemoCard.menuState.Invisible
                    End If
                End With
                mHalf(intI).Clear(genuCT.Irrelevant)
                DrawOrInvalidateCard(picCard, mintCardOfHalf(intI))
            Next
            ' With no card up, the frame's book and correction targets are cleared and the answer
            ' side counts as hidden again.
            mintNHalf = 0
            gfrmFrame.BookVocID = 0
            gfrmFrame.CorrectVocID = 0
            mblnAnswerVisible = False

        End If

        ' Media buttons and replay stacks are reset so the next turn starts without the previous
        ' cards' media.
        mControlBlock.DisableInfo()
        mControlBlock.DisableSent()
        mControlBlock.DisableAudio(gOptionsOpt)
        clsMedia.ClearReplayStacks()
        If Not mblnRepeatPlayer Then
            ' SetNextPlayer is called repeatedly, skipping inactive slots until an active player
            ' is current.
            Do
                mPlayer.SetNextPlayer()
            Loop Until mblnPlayerActive(mPlayer.mintCurPlayer)
            ShowPlayer(mPlayer.mintCurPlayer)
        End If
        lblPointsGiven.Visible = False
        lblPointsGiven.Text = ""
        mStopWatchQA.SWSet(0)

        AutoSaveCheck()

    End Sub

    ''' <summary>
    ''' Writes per-entry results back to mAbfs. For each question card (mshoPart 0) it finds the
    ''' card with the same entry number. mintAsked counts pairs whose two cards were both turned at
    ''' least once, and mintLearned counts pairs removed by a regular match.
    ''' </summary>
    Private Sub EvaluateMemo()
        Dim intAbfNum As Integer
        Dim intI As Integer
        Dim intJ As Integer
        Dim Abf As clsAbf
        Dim Card As clsMemoCard
        Dim partnerCard As clsMemoCard

        mUnitOpt.mintAsked = 0
        mUnitOpt.mintLearned = 0

        For intI = 1 To mCards.mintXYCards
            Card = mCards.mCard(intI)
            If Card.mintAbfNum > 0 And Card.mshoPart = 0 Then
                intAbfNum = Card.mintAbfNum
                Abf = mAbfs.mAbf(intAbfNum)
                For intJ = 1 To mCards.mintXYCards
                    partnerCard = mCards.mCard(intJ)
                    If partnerCard.mintAbfNum = intAbfNum And intJ <> intI Then
                        If Card.mintTry > 0 And partnerCard.mintTry > 0 Then mUnitOpt.mintAsked += 1

                        ' Mistakes are the average number of tries beyond two per card, with
                        ' negative results raised to 0, then stored scaled by 100. Tries of 3 and
                        ' 5 give (1 + 3) \ 2 = 2, so mintTry is 3 and mintMis 200. Tries of 1 and
                        ' 1 give -1, which becomes 0.
                        Abf.mintMis = (Card.mintTry - 2 + (partnerCard.mintTry - 2)) \ 2
                        If Abf.mintMis < 0 Then Abf.mintMis = 0
                        Abf.mintTry = Abf.mintMis + 1
                        Abf.mintMis = Abf.mintMis * 100

                        ' A regular match leaves mintPosY at its row while mintPosX is -1, which
                        ' puts the entry in box 4. A pair removed by cheating has mintPosY -1 too
                        ' and lands in box 0, like an unsolved pair.
                        If Card.mintPosX < 0 And Card.mintPosY >= 0 Then
                            Abf.mintBox = 4
                            mUnitOpt.mintLearned += 1
                        Else
                            Abf.mintBox = 0
                        End If
                        Abf.mintTime = 0
                        Exit For
                    Else
                        'Fortsetzen
                    End If
                Next intJ
            End If
        Next intI
    End Sub
    ''' <summary>
    ''' Composes one half's content into vVP. EnableSent supplies the sentence matrices, then the
    ''' gap style is chosen and Compose is called. Translation content outside dictation shows empty
    ''' block gaps and then fills in the translation. For other content, a question half shows the
    ''' current gap content and an answer half the solution. vblnWithSymbols is False for the
    ''' miniature card view.
    ''' </summary>
    Private Sub CallPPP(ByVal vVP As clsVP, _
                        ByVal vintIHalf As Integer, _
                        ByVal vblnFirstTime As Boolean, _
                        ByVal vblnWithSymbols As Boolean)

        Dim blnCanSolve As Boolean
        Dim eintMemoSolve As clsVP.menuGapWizard
        Dim intEnableSentCount As Integer
        Dim VPComposeFormat As clsVPComposeFormat

        Dim strVocMx As String = ""
        Dim strSentMx As String = ""
        EnableSent(vintIHalf, intEnableSentCount, strVocMx, strSentMx)
        ' The miniature view gets a sentence count of 0, so no sentence symbols appear on cards.
        ' EnableSent above still updates the button state.
        If Not vblnWithSymbols Then intEnableSentCount = 0
        VPComposeFormat = New clsVPComposeFormat

        ' A side counts as solvable when the unit hides the text on that side (question or
        ' answer); this controls media symbols and Compose.
        blnCanSolve = IIfBln(mHalf(vintIHalf).meintCT = genuCT.QU, mUnitOpt.mblnHideTextQU, mUnitOpt.mblnHideTextAN)

        With VPComposeFormat
            .Clear()
            .SetLinMainForTrain(vVP.VEntry, strVocMx, strSentMx)
            If vblnWithSymbols Then .SetLinAddForTrain(mVF.Stys)
            .SetLinMediaForTrain(mUnitOpt.mblnHapiUse, IIfBln(mHalf(vintIHalf).meintCT = genuCT.QU, mUnitOpt.mblnShowIPAQU, mUnitOpt.mblnShowIPAAN), gOptionsOpt.mblnHideIPAPhr, (gOptionsOpt.mblnShowMedSymbolAud Or blnCanSolve) And vblnWithSymbols, mVF.Stys) 'Symbol zulassen oder ausblenden
            .SetMedStyle(True, False, clsVP.menuMedStyle.SmallSymbol, clsVP.menuIPAStyle.Text, True, clsVP.menuSortStyle.Delete, "")

            If mHalf(vintIHalf).meintCont = clsAbf.menuCont.Translation And Not (mUnitOpt.meintTrainType = genuTT.Dictation) Then
                .SetGapStyle(False, True, clsVP.menuGapCont.Empty, clsVP.menuGapStyle.Block, "", "")
                vVP.Compose(genuCT.Irrelevant, VPComposeFormat, clsVP.menuGapWizard.DontUse, intEnableSentCount, mHalf(vintIHalf).meintCont, blnCanSolve)
                ' The translation matrix is derived from the half's vocabulary and sentence
                ' matrices. picText_Paint and DrawCard later pass it when painting.
                mHalf(vintIHalf).mstrTransMx = vVP.VEntry.TransMatrix(mHalf(vintIHalf).mstrVocMx, mHalf(vintIHalf).mstrSentMx)
                vVP.FillInForTranslation(mHalf(vintIHalf).mshoLang, mHalf(vintIHalf).meintBlock, mHalf(vintIHalf).mstrTransMx, mVF, gOptionsOpt, 0, 0, Nothing, "", Nothing, "")
            Else
                If mHalf(vintIHalf).meintCT = genuCT.QU Then
                    .SetGapStyle(True, True, clsVP.menuGapCont.Current, clsVP.menuGapStyle.Block, "", "")
                Else
                    .SetGapStyle(True, True, clsVP.menuGapCont.Solution, clsVP.menuGapStyle.Block, "", "")
                End If
                eintMemoSolve = clsVP.menuGapWizard.CreateFillIns
                vVP.Compose(mHalf(vintIHalf).meintCT, VPComposeFormat, eintMemoSolve, intEnableSentCount, mHalf(vintIHalf).meintCont, blnCanSolve)
                mHalf(vintIHalf).mstrTransMx = vVP.VEntry.TransMatrix(mHalf(vintIHalf).mstrVocMx, mHalf(vintIHalf).mstrSentMx)
            End If
        End With

        ' Info buttons are only updated for the full-size view, so the miniature call does not
        ' change them.
        If vblnWithSymbols Then
            EnableInfo(vVP, vintIHalf)
        End If

        ControlVis()
    End Sub

    ''' <summary>
    ''' For word blocks, counts the non-empty sentences after mintShowTillSent in the sentence
    ''' matrix, where "0" marks an empty sentence. The first such position is recorded as the next
    ''' sentence for the Q or A button. The matrix is then masked by mshoDispSentAbf. Example:
    ''' "1101" with mintShowTillSent 1 counts positions 2 and 4, so the next sentence is 2. Option 1
    ''' yields "1000", option 2 yields "1404", and option 0 yields "0000".
    ''' </summary>
    Private Sub EnableSent(ByVal vintIHalf As Integer, _
                           Optional ByRef rintEnableSentCount As Integer = 0, _
                           Optional ByRef rstrVocMx As String = "", _
                           Optional ByRef rstrSentMx As String = "")

        With mHalf(vintIHalf)
            rstrVocMx = .mstrVocMx
            rstrSentMx = .mstrSentMx
            If vintIHalf = 1 Then
                ' Integer.MaxValue means no further sentence is available. It is replaced by the
                ' first non-empty position found below.
                mControlBlock.mintNextSentQ = Integer.MaxValue
            Else
                mControlBlock.mintNextSentA = Integer.MaxValue
            End If

            rintEnableSentCount = 0

            If .meintBlock = clsAbf.menuBlock.Wrd Then
                Dim intI As Integer
                If .mintShowTillSent >= 0 And .mintShowTillSent < Len(rstrSentMx) Then
                    For intI = .mintShowTillSent + 1 To Len(rstrSentMx)
                        If StrContainsAt(rstrSentMx, intI, "0", True, 0) Then
                            'Leerer Satz
                        Else
                            If vintIHalf = 1 And mControlBlock.mintNextSentQ = Integer.MaxValue Then
                                mControlBlock.mintNextSentQ = intI
                            End If
                            If vintIHalf = 2 And mControlBlock.mintNextSentA = Integer.MaxValue Then
                                mControlBlock.mintNextSentA = intI
                            End If
                            rintEnableSentCount += 1
                            If gOptionsOpt.mshoDispSentAbf = 2 Then
                                Mid(rstrSentMx, intI, 1) = "4"
                            End If
                        End If
                    Next
                End If
                Select Case gOptionsOpt.mshoDispSentAbf
                Case 0
                    If Len(rstrSentMx) > 0 Then
                        rstrSentMx = New String("0"c, Len(rstrSentMx))
                    Else
                        rstrSentMx = ""
                    End If
                Case 1
                    intI = .mintShowTillSent
                    If intI >= 0 And intI < Len(rstrSentMx) Then
                        rstrSentMx = Strings.Left(rstrSentMx, intI) & New String("0"c, Len(rstrSentMx) - intI)
                    End If
                Case Else
                End Select
            End If
        End With

        ' The answer buttons also depend on whether the answer side is visible yet.
        If vintIHalf = 1 Then
            mControlBlock.EnableSentQ(rintEnableSentCount)
        Else
            mControlBlock.EnableSentA(rintEnableSentCount, mblnAnswerVisible)
        End If
    End Sub

    ''' <summary>
    ''' Counts the symbol-info entries among the view's pre-print items and enables that many info
    ''' levels on the Q or A side. The A side additionally depends on mblnAnswerVisible.
    ''' </summary>
    Private Sub EnableInfo(ByVal vVP As clsVP, _
                           ByVal vintIHalf As Integer, _
                            Optional ByRef rintEnableInfoCount As Integer = 0)

        Dim intEnableInfoCount As Integer
        Dim intI As Integer

        intEnableInfoCount = 0
        For intI = 1 To vVP.mintNPrePrin
            If vVP.mPrePrin(intI).meintCont = clsVP.menuCont.SymbolInf Then
                intEnableInfoCount = intEnableInfoCount + 1
            End If
        Next intI

        If vintIHalf = 1 Then
            mControlBlock.EnableInfoQ(intEnableInfoCount)
        Else
            mControlBlock.EnableInfoA(intEnableInfoCount, mblnAnswerVisible)
        End If

    End Sub

    ''' <summary>
    ''' Ends the game. A pending correct-entry action always saves the unit for continuation.
    ''' Otherwise, while pairs remain, the user is asked whether to save; Cancel keeps the game
    ''' open. Without saving, the results are evaluated and credited. Media then stop, the control
    ''' closes, and the frame either shuts down or shows the next menu.
    ''' </summary>
    Friend Sub mmuCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuCancel.Click
        Const blnCHECK_USER As Boolean = False

        Dim blnNormExit As Boolean
        Dim blnSaveUnit As Boolean
        Dim blnLearnedSth As Boolean
        Dim blnTargetLearnedProgress As Boolean
        Dim intI As Integer

        On Error Resume Next
        ValidateControls(Me)
        blnNormExit = False
        blnSaveUnit = False

        If gNotify.Frame_mAction.Type = clsFrameAction.menuType.CorrectEntry Then
            blnSaveUnit = True
            gNotify.Frame_mAction.SetContUnit(gNotify.Train_mstrSaveUnitPathFile, mUnitOpt.mblnThisIsTutUnit)
        Else
            '----------------------------------------------------------------------------------------------Kategorie: Cancel
            If mCards.mintNPairs > 0 Then
                ' Cancel abandons any pending frame action and shutdown, and leaves the game
                ' running.
                Select Case mUnitOpt.SaveUnitMsg() 'Speichern und Abbruch der Lektion anbieten
                Case MsgBoxResult.Cancel
                    gNotify.Frame_mAction.Clear()
                    gNotify.Frame_mblnShutDown = False
                    Exit Sub
                Case MsgBoxResult.Yes
                    blnSaveUnit = True
                Case Else
                    blnSaveUnit = False
                End Select
            Else
                blnSaveUnit = False
            End If
        End If

        ' Not saving means finishing: player 0's found count and points plus everyone's time go
        ' into mUnitOpt, EvaluateMemo writes the per-entry results, and each active player is
        ' credited through GivePoints.
        If Not blnSaveUnit Then
            MousePointerHourglass()

            mUnitOpt.mintAsked = CultInt(lblFound(0).Text, 0)
            mUnitOpt.mintPoints = CultInt(lblPoints(0).Text, 0)
            mUnitOpt.mintTimeSum = 0
            For intI = 0 To mintM_PLAYER - 1
                mUnitOpt.mintTimeSum += mPlayer.mintTimeSumUser(intI)
            Next

            EvaluateMemo()
            ' Something counts as learned only if at least one pair was removed by a regular match
            ' (mintLearned from EvaluateMemo).
            blnLearnedSth = mUnitOpt.mintLearned > 0

            For intI = 0 To mintM_PLAYER - 1
                If mblnPlayerActive(intI) Then
                    mPlayer.GivePoints(intI, CultInt(lblFound(intI).Text, 0), CultInt(lblPoints(intI).Text, 0), mUnitOpt)
                End If
            Next
        End If

        clsMedia.StopAudio()
        clsMedia.StopVideo()
        If frmMedShow.Visible Then frmMedShow.HideForm()

        gMusic.Play(clsMusic.menuEvent.Session, gOptionsOpt, gUser, genuTT.None)

        ' A saved unit switches the selection form to Filter. Without saving, SecureKill is called
        ' on the continuation file path.
        If blnSaveUnit Then
            SaveUnitLocal()
            mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Filter
        Else
            SecureKill(gNotify.Train_mstrSaveUnitPathFile)
        End If


        ' The evaluation form appears only when no shutdown is pending, nothing was saved, and
        ' something was learned. Otherwise the time sum is reset.
        If Not gNotify.Frame_mblnShutDown And Not blnSaveUnit Then
            If blnLearnedSth Then
                frmEvaluate.CallShow(mAct, mUnitOpt, Nothing)
            Else
                mUnitOpt.mintTimeSum = 0
            End If
        End If

        mblnPicCardClear = True
        picCard.Invalidate()

        ' mblnCalculating stays True from here on, so layout events fired while the control is
        ' hidden and closed skip the view recalculation in frmMemo_Layout.
        mblnCalculating = True

        ClearVP()
        mVF.ShowChapter(mAct, 0, mUnitOpt, gOptionsOpt, gUser)
        OptionsGet()
        FormHide(Me, meintForm)
        FormClose(Me)

        ' A pending shutdown takes precedence over menu navigation.
        If gNotify.Frame_mblnShutDown Then
            gfrmFrame.ShutDown()
            Exit Sub
        End If
        If blnSaveUnit Then
            If gNotify.Frame_mAction.Type = clsFrameAction.menuType.CorrectEntry Then
                gfrmFrame.mmuEditVoc_Click(gfrmFrame.mmuEditVoc, New System.EventArgs)
            ElseIf mUnitOpt.mblnThisIsTutUnit And Not gShow.FilterNormal Then
                gfrmFrame.SaveVFOptAndDispose()
                gfrmFrame.ShowMenu(1, 2)
            Else
                gfrmFrame.ShowMenu(3, 3)
            End If
        Else
            If blnLearnedSth Then
                gfrmFrame.ShowMenu(3, 3)
            Else
                If mUnitOpt.mblnThisIsTutUnit Then
                    mAct.LoadTutResultsAndTutorial()
                    mAct.SaveVFOpt(True, True)
                Else
                    mAct.SaveVFOpt(False, True)
                End If
                gfrmFrame.ShowMenu(3, 3)
            End If

            MousePointerDefault()
        End If

    End Sub

    ''' <summary>
    ''' Switches to hatch drawing. The layout pass recomputes the views and invalidates picCard, and
    ''' CalcCardBounds then uses the full card face.
    ''' </summary>
    Friend Sub mmuCardsHatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuCardsHatch.Click
        mmuCardsHatch.Checked = True
        mmuCardsWmf.Checked = False

        frmMemo_Layout(Me, New System.Windows.Forms.LayoutEventArgs(Me, "Bounds"))

    End Sub

    ''' <summary>
    ''' Once the first pair has been found (mblnGameStarted), the grid is kept and only redrawn.
    ''' Before that, an accepted image dialog rebuilds the grid: with the images' height ratio and
    ''' variant counts, or with hatch and the default 2/3 ratio if question and answer images are
    ''' not both available.
    ''' </summary>
    Friend Sub mmuCardsWmf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuCardsWmf.Click
        mmuCardsWmf.Checked = True
        mmuCardsHatch.Checked = False

        If frmMemoImages.Wmfs.mblnGameStarted Then
            'Spiel schon gestartet
            frmMemo_Layout(Me, New System.Windows.Forms.LayoutEventArgs(Me, "Bounds"))
        Else
            If frmMemoImages.CallShow() Then
                MousePointerHourglass()

                If Not frmMemoImages.Wmfs.HasQAndAImage Then
                    mmuCardsHatch.Checked = True
                    mmuCardsWmf.Checked = False
                    CalcGame(2 / 3, 1, 1)
                Else
                    CalcGame(frmMemoImages.Wmfs.MidRatio, frmMemoImages.Wmfs.ImageCountForQ, frmMemoImages.Wmfs.ImageCountForA)
                End If

                MousePointerDefault()
            End If
        End If
        picCard.Invalidate()
    End Sub

    Friend Sub mmuOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuOptions.Click

        ' The turn time is paused while the options dialog is open. CalcExp recomputes scales and
        ' alignment from the possibly changed options, and the layout pass redraws with them.
        PauseBegin()
        MousePointerHourglass()
        clsMedia.StopAudio()
        clsMedia.StopVideo()

        If Not frmOptions.Visible Then
            frmOptions.CallShow(False)
            CalcExp()
        End If

        PauseEnd()
        frmMemo_Layout(Me, New System.Windows.Forms.LayoutEventArgs(Me, "Bounds"))
    End Sub
    Friend Sub RefreshTextAndIPA()
        ' A forced layout pass recomposes both text views with the current settings.
        frmMemo_Layout(Me, New System.Windows.Forms.LayoutEventArgs(Me, "Bounds"))
    End Sub
    ''' <summary>
    ''' The text-size items behave like radio items: only the clicked index stays checked. The
    ''' forced layout pass then resizes the text boxes.
    ''' </summary>
    Friend Sub mmuTextSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuTextSize_1.Click, mmuTextSize_3.Click, mmuTextSize_2.Click, mmuTextSize_4.Click, mmuTextSize_0.Click
        Dim intI As Integer

        intI = IndexOfName(CType(sender, ToolStripMenuItem).Name)
        For intJ As Integer = 0 To mintN_TEXT_SIZE - 1
            mmuTextSize(intJ).Checked = (intJ = intI)
        Next

        frmMemo_Layout(Me, New System.Windows.Forms.LayoutEventArgs(Me, "Bounds"))

    End Sub

    Private Sub picCard_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles picCard.Layout
        ' Card-area resizes repaint only when cards are meant to be visible.
        If Not mblnPicCardClear Then picCard.Invalidate()
    End Sub

    ''' <summary>
    ''' Computes the face rectangle of every card from the current picCard size, plus an inner
    ''' picture rectangle for cards still on the table. For images, the inner rectangle keeps the
    ''' image's aspect ratio and is centred in the face. Exits while the desk is cleared or no grid
    ''' exists.
    ''' </summary>
    Private Sub CalcCardBounds()
        Dim intICard As Integer
        Dim intMainCardDistX As Integer
        Dim intMainCardWidth As Integer
        Dim intMainCardHeight As Integer
        Dim intCellWidth As Integer
        Dim intCellHeight As Integer
        Dim intInsetLeft As Integer
        Dim intInsetTop As Integer
        Dim intInsetWidth As Integer
        Dim intInsetHeight As Integer
        Dim Card As clsMemoCard
        Dim intPicWidth_px As Integer
        Dim intPicHeight_px As Integer
        Dim sngRelHeight As Single
        Dim sngRelWidth As Single
        Dim intNewCardWidth As Integer
        Dim intNewCardHeight As Integer
        Dim intNWmf As Integer

        If mblnPicCardClear Then Exit Sub
        If mCards.mintXCards <= 0 Then Exit Sub

        intMainCardWidth = picCard.ClientRectangle.Width - Pix(1)
        intMainCardHeight = picCard.ClientRectangle.Height - Pix(1)

        ' The gap between cards is 10 % of a column width. Example: a width of 600 with 6 columns
        ' gives a gap of Int(0.1 * 100 + 0.5) = 10, a face width of (600 - 5 * 10) \ 6 = 91, and a
        ' cell of 101, so column 2 starts at 202.
        intMainCardDistX = Int((msngDIST_FAC - 1) * (intMainCardWidth / mCards.mintXCards) + 0.5)
        For intICard = 1 To mCards.mintXYCards
            Card = mCards.mCard(intICard)
            intInsetWidth = (intMainCardWidth - (mCards.mintXCards - 1) * intMainCardDistX) \ mCards.mintXCards
            intCellWidth = intInsetWidth + intMainCardDistX
            intInsetHeight = (intMainCardHeight - (mCards.mintYCards - 1) * intMainCardDistX) \ mCards.mintYCards
            intCellHeight = intInsetHeight + intMainCardDistX
            ' mintPosX and mintPosY are grid column and row. Removed cards have -1 and get no
            ' picture rectangle below.
            intInsetLeft = Int(Card.mintPosX * intCellWidth)
            intInsetTop = Int(Card.mintPosY * intCellHeight)
            Card.SetFPos(intInsetLeft, intInsetTop, intInsetWidth, intInsetHeight)
            Card.SetPPos(0, 0, 0, 0)
            ' The picture rectangle is inset by Pix(2) on every side of the face.
            intInsetLeft += Pix(2)
            intInsetTop += Pix(2)

            intInsetWidth -= Pix(4)
            intInsetHeight -= Pix(4)

            If Card.mintAbfNum > 0 And Card.mintPosX >= 0 Then
                If mmuCardsHatch.Checked Or Not frmMemoImages.HasImages Then
                    Card.SetPPos(intInsetLeft, intInsetTop, intInsetWidth, intInsetHeight)
                Else
                    If Card.mshoWmfNum > 0 Then
                        intNWmf = frmMemoImages.Wmfs.PicCollIndexForQ(Card.mshoWmfNum)
                    Else
                        intNWmf = frmMemoImages.Wmfs.PicCollIndexForA(Math.Abs(Card.mshoWmfNum))
                    End If

                    ' The image index is clamped to 1..FileCount of the in-memory picture
                    ' collection. Question cards use positive image numbers and answer cards
                    ' negative ones, hence the Math.Abs.
                    intNWmf = MinMaxInt(intNWmf, 1, gPicColls.mPicCollMem().FileCount)
                    intPicWidth_px = gPicColls.mPicCollMem().mFile(intNWmf).mintWidth_px
                    intPicHeight_px = gPicColls.mPicCollMem().mFile(intNWmf).mintHeight_px
                    If intPicWidth_px > 0 And intPicHeight_px > 0 And intInsetWidth > Pix(0) And intInsetHeight > Pix(0) Then
                        sngRelHeight = intInsetHeight / intInsetWidth
                        sngRelWidth = intPicHeight_px / intPicWidth_px
                        ' Example: a face of 90 x 120 and an image of 200 x 100. The face ratio
                        ' 1.33 exceeds the image ratio 0.5, so the height becomes 90 * 100 / 200 =
                        ' 45 and the top offset (120 - 45) \ 2 = 37.
                        If sngRelHeight > sngRelWidth Then
                            intNewCardHeight = (intInsetWidth * intPicHeight_px) / intPicWidth_px
                            Card.SetPPos(intInsetLeft, intInsetTop + (intInsetHeight - intNewCardHeight) \ 2, intInsetWidth, intNewCardHeight)
                        Else
                            intNewCardWidth = (intInsetHeight * intPicWidth_px) / intPicHeight_px
                            Card.SetPPos(intInsetLeft + (intInsetWidth - intNewCardWidth) \ 2, intInsetTop, intNewCardWidth, intInsetHeight)
                        End If
                    End If
                End If
            End If
        Next intICard
    End Sub

    ''' <summary>
    ''' When no pairs remain, any click on the card area closes the game. If two cards are up, any
    ''' click first ends the turn; a left click then turns the card under the pointer (CardOfPos
    ''' yields 0 for none).
    ''' </summary>
    Private Sub picCard_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCard.MouseDown
        Dim intICard As Integer

        If mCards.mintNPairs = 0 Then
            mmuCancel_Click(mmuCancel, New System.EventArgs)
            Exit Sub
        End If

        If mintNHalf >= 2 Then
            NextPlayer()
        End If

        If e.Button <> System.Windows.Forms.MouseButtons.Left Then Exit Sub

        intICard = mCards.CardOfPos(e.X, e.Y)
        If intICard > 0 Then
            TurnCard(intICard)
        End If

    End Sub

    ''' <summary>
    ''' Translates the click into view coordinates by removing the layout inset and adding the
    ''' scroll offset mintCurTop. It first tests for a symbol hit, then for a text hit, and stops at
    ''' the first hit that plays media, shows info or adds a phrase.
    ''' </summary>
    Private Sub picText_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picText_1.MouseDown, picText_0.MouseDown
        Dim shoIPic As Short
        Dim intIHalf As Integer
        Dim vintI As Integer
        Dim intX_Px As Integer
        Dim intY_Px As Integer
        Dim eintCheckFor As clsMedia.menuCheckFor


        shoIPic = IndexOfName(CType(sender, PictureBox).Name)
        intIHalf = mintHalfOfPic(shoIPic)
        intX_Px = e.X - mVPLayoutArgs(shoIPic).mintInsetX_Px
        intY_Px = e.Y + mVP(intIHalf).mintCurTop - mVPLayoutArgs(shoIPic).mintInsetY_Px

        If mVP(intIHalf).mintNPrin = 0 Then Exit Sub

        For vintI = 1 To 2
            Select Case vintI
            Case 1
                eintCheckFor = clsMedia.menuCheckFor.Symbol
            Case 2
                eintCheckFor = clsMedia.menuCheckFor.Text
            End Select
            Select Case clsMedia.PlayMediaOrInfo(mAct, mVF, mVP(intIHalf), mHalf(intIHalf).mshoLang, intX_Px, intY_Px, e.Button, eintCheckFor, frmMedShow, mUnitOpt, gOptionsOpt, CType(intIHalf, genuCT), mControlBlock)
            Case clsMedia.menuResult.MediaPlayed
                Exit For
            Case clsMedia.menuResult.SymbolInf
                ' An info symbol changes the displayed content, so the half is recomposed, keeping
                ' its scroll ratio.
                CalcVP(intIHalf, True, -1, False)
                Exit For
            Case clsMedia.menuResult.SymbolPhr 'Mechanismus ist sehr ähnlich wie in frmNotes, frmMemo und frmTrain
                ' A phrase symbol acts like the first add-sentence button of that half.
                If mintCmdOfHalf(intIHalf) = 1 Then
                    cmdAddSent_Click(mControlBlock.cmdAddSentQ1, New System.EventArgs)
                Else
                    cmdAddSent_Click(mControlBlock.cmdAddSentA1, New System.EventArgs)
                End If
                Exit For
            End Select
        Next vintI

    End Sub

    Private Sub picText_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picText_1.MouseMove, picText_0.MouseMove
        Dim shoIPic As Short
        Dim intIHalf As Integer

        Try
            shoIPic = IndexOfName(CType(sender, PictureBox).Name)
            intIHalf = mintHalfOfPic(shoIPic)
            ' A half reacts to the mouse only when its card is turned: half 1 needs one turned
            ' card and half 2 needs two. Exceptions during mouse tracking are caught and ignored.
            If intIHalf = mintHALF_1 And mintNHalf < 1 Then Exit Sub
            If intIHalf = mintHALF_2 And mintNHalf < 2 Then Exit Sub

            mVP(intIHalf).Pic_MouseMove(picText(shoIPic), e, mVPLayoutArgs(shoIPic), True, mUnitOpt.mblnHapiUse)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Recomposes one half's full-size view. If that half has no turned card (vintIHalf &gt;
    ''' mintNHalf), the box is only cleared. Otherwise vshoVsbPosition 0 scrolls to the top and 1 to
    ''' the end, and other values keep the current scroll ratio. Example: Value 30, Maximum 109 and
    ''' LargeChange 10 give 30 / 100 = 0.3.
    ''' </summary>
    Private Sub CalcVP(ByVal vintIHalf As Integer, _
                       ByVal vblnCallPrintVoc As Boolean, _
                       ByVal vshoVsbPosition As Short, _
                       ByVal vblnFirstTime As Boolean)

        Dim blnWithSymbols As Boolean
        Dim sngVBarScale As Single
        Dim shoIPic As Short

        shoIPic = mshoPicOfHalf(vintIHalf)
        ' Only translation content gets symbols; Layout receives the negation of this flag.
        blnWithSymbols = (mHalf(vintIHalf).meintCont = clsAbf.menuCont.Translation)
        If vintIHalf > mintNHalf Then
            mblnPicTextClear(vintIHalf) = True
            picText(shoIPic).Invalidate()
        Else
            Select Case vshoVsbPosition
            Case 0
                sngVBarScale = 0
            Case 1
                sngVBarScale = 1
            Case Else
                sngVBarScale = 0
                If mVP(vintIHalf).mblnUseVsb Then
                    sngVBarScale = vsbText(shoIPic).Value / (vsbText(shoIPic).Maximum - vsbText(shoIPic).LargeChange + 1)
                End If
            End Select
            CallPPP(mVP(vintIHalf), vintIHalf, vblnFirstTime, True)

            mVP(vintIHalf).Layout(mHalf(vintIHalf).meintCT, picText(shoIPic), mVPLayoutArgs(shoIPic), mVPLayoutScale, Not blnWithSymbols, gColors)

            mVP(vintIHalf).MakeVsbText(vsbText(shoIPic), sngVBarScale)

            ' Clearing the flag lets picText_Paint draw the view instead of only the background.
            If vblnCallPrintVoc Then
                mblnPicTextClear(vintIHalf) = False
                picText(shoIPic).Invalidate()
            End If

            mVF.ShowChapter(mAct, 0, mUnitOpt, gOptionsOpt, gUser)
        End If
    End Sub
    ''' <summary>
    ''' Recomposes the miniature view drawn on the card face of one half, without symbols.
    ''' picCard_Paint passes vblnDraw False because it draws all cards itself afterwards.
    ''' </summary>
    Private Sub CalcVPMini(ByVal vintIHalf As Integer, ByVal vblnDraw As Boolean)
        Dim blnWithSymbols As Boolean
        Dim intICard As Integer
        Dim Card As clsMemoCard
        blnWithSymbols = (mHalf(vintIHalf).meintCont = clsAbf.menuCont.Translation)
        If vintIHalf > mintNHalf Then
            'Bereich wurde gelöscht
        Else
            intICard = mintCardOfHalf(vintIHalf)
            Card = mCards.mCard(intICard)
            CallPPP(mVPMini(vintIHalf), vintIHalf, True, False)
            mVPMini(vintIHalf).Layout(mHalf(vintIHalf).meintCT, Card, mSmVPLayoutArgs, mSmVPLayoutScale, Not blnWithSymbols, gColors)
            mblnPicTextMiniClear(vintIHalf) = False
            If vblnDraw Then DrawOrInvalidateCard(picCard, intICard)
        End If

    End Sub
    ''' <summary>
    ''' Applies options that may have changed: scales, window settings and image settings. It falls
    ''' back to hatch cards when question and answer images are not both available, then rebinds the
    ''' views and refreshes the shortcut display.
    ''' </summary>
    Private Sub OptionsSet(ByVal vblnContinueUnit As Boolean)
        'Initialisierung von lokalen Variablen, die sich mit den Optionen ändern können

        CalcExp()

        gWinOpt.SetToFrm(Me, vblnContinueUnit)
        frmMemoImages.OptionsSet()
        If Not (frmMemoImages.Wmfs.HasQAndAImage And frmMemoImages.HasImages) Then
            mmuCardsWmf.Checked = False
            mmuCardsHatch.Checked = True
        End If

        InitializeVP()
        mVF.ShowChapter(mAct, 0, mUnitOpt, gOptionsOpt, gUser)

        mControlBlock.SetShortcutKeyDisplay(gOptionsOpt)
        ControlVis()

    End Sub
    Private Sub OptionsGet()

        ' Writes the window settings back; this is the counterpart of gWinOpt.SetToFrm in
        ' OptionsSet.
        gWinOpt.GetFromFrm(Me)

    End Sub
    ''' <summary>
    ''' Bit 1 of the style option adds a border, and bit 2 uses the side's training colour as
    ''' background instead of the system control colour. Style 3 gives both, style 2 only the
    ''' colour.
    ''' </summary>
    Private Sub SetPicStyle(ByVal vshoPicIndex As Short)
        Dim clrBack As System.Drawing.Color
        Dim shoPicStyle As Short

        Select Case vshoPicIndex
        Case 0
            shoPicStyle = gOptionsOpt.mshoStyleAbfQ
            clrBack = gColors(clsColors.menuType.TrainTextQU)
        Case 1
            shoPicStyle = gOptionsOpt.mshoStyleAbfA
            clrBack = gColors(clsColors.menuType.TrainTextAN)
        End Select

        If (shoPicStyle And 1) <> 0 Then
            picText(vshoPicIndex).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Else
            picText(vshoPicIndex).BorderStyle = System.Windows.Forms.BorderStyle.None
        End If
        If (shoPicStyle And 2) = 2 Then
            picText(vshoPicIndex).BackColor = clrBack
        Else
            picText(vshoPicIndex).BackColor = gColors(clsColors.menuType.SystemControl)
        End If
    End Sub
    ''' <summary>
    ''' Highlights the name of player vintInd, but only when more than one player is active.
    ''' TurnCard passes -1 at game end, which removes the highlight.
    ''' </summary>
    Private Sub ShowPlayer(ByVal vintInd As Integer)
        Dim intI As Integer
        Dim intJ As Integer

        intJ = 0
        For intI = 0 To mintM_PLAYER - 1
            If mblnPlayerActive(intI) Then intJ = intJ + 1
        Next
        For intI = 0 To mintM_PLAYER - 1
            With lblName(intI)
                If intI = vintInd And intJ > 1 Then
                    .BackColor = gColors(clsColors.menuType.SystemHighlight)
                    .ForeColor = gColors(clsColors.menuType.SystemHighlightText)
                Else
                    .BackColor = gColors(clsColors.menuType.SystemControl)
                    .ForeColor = gColors(clsColors.menuType.SystemControlText)
                End If
            End With
        Next intI
    End Sub
    Private Sub ShowPairs()
        ' Zero or fewer pairs shows the end-of-game text; exactly one pair uses the singular text.
        If mCards.mintNPairs <= 0 Then
            lblPairs.Text = Ty("Spielende§02358§")
        ElseIf mCards.mintNPairs = 1 Then
            lblPairs.Text = Ty("Noch 1 Kartenpaar {{ist übrig}}§02356§")
        Else
            lblPairs.Text = Tx(Ty("Noch ~1 Kartenpaare {{sind übrig}}§02357§"), CultStr(mCards.mintNPairs))
        End If
    End Sub
    ''' <summary>
    ''' Handles one card being turned. It ignores invalid indexes, a third card, and the first card
    ''' clicked again. If the entry's vocabulary row is gone, that entry's cards are removed.
    ''' Otherwise the card becomes half 1 or 2. On the second card, a matching entry number marks
    ''' both cards right and removes them; unless cheating, this also scores points and grants
    ''' another turn. A mismatch ends the repeat.
    ''' </summary>
    Private Sub TurnCard(ByVal vintICard As Integer)
        Dim dtrVoc As DataRow
        Dim intI As Integer
        Dim intPoints As Integer
        Dim Card As clsMemoCard
        Dim partnerCard As clsMemoCard
        Dim Half As clsHalf

        Try
            If vintICard <= 0 Then Exit Sub
            If mintNHalf >= 2 Then Exit Sub

            ' Clicking the already turned first card again also cancels a pending cheat.
            If mintNHalf = 1 And vintICard = mintCardOfHalf(1) Then
                'Erste Karte anklicken. Keine Reaktion
                mblnCheating = False
                Exit Sub
            End If
            If mintNHalf > 1 Then mblnCheating = False
            Card = mCards.mCard(vintICard)
            dtrVoc = mVF.mdtabVoc.Rows.Find(mAbfs.mAbf(Card.mintAbfNum).mintVocID)
            ' The entry was deleted from the vocabulary: the user is told, and every card with the
            ' same entry number becomes Invisible with mintPosX -1.
            If dtrVoc Is Nothing Then
                MsgBoxWithProgramTitle(Ty("Der V+eintrag dieser Karte wurde gelöscht!§02359§"), MsgBoxStyle.OkOnly)
                For intI = 1 To mCards.mintXYCards
                    partnerCard = mCards.mCard(intI)
                    If partnerCard.mintAbfNum = Card.mintAbfNum Then
                        partnerCard.meintState = clsMemoCard.menuState.Invisible
                        DrawOrInvalidateCard(picCard, intI)
                        partnerCard.mintPosX = -1
                        mCards.mintNPairs -= 1
                        ShowPairs()
                    End If
                Next intI
                Exit Sub
            End If
            ' The turned card becomes the next half, so mintCardOfHalf records the cards of this
            ' turn in order.
            mintNHalf += 1
            mintCardOfHalf(mintNHalf) = vintICard
            If mintNHalf = 2 Then
                mblnAnswerVisible = True
                ' Both cards turn green via the MemoCardRight colour on both text boxes, and both
                ' are marked TurnedAndRight.
                If Card.mintAbfNum = mCards.mCard(mintCardOfHalf(1)).mintAbfNum Then
                    picText(0).BackColor = gColors(clsColors.menuType.MemoCardRight)
                    picText(1).BackColor = gColors(clsColors.menuType.MemoCardRight)


                    mCards.mCard(mintCardOfHalf(1)).meintState = clsMemoCard.menuState.TurnedAndRight
                    mCards.mCard(mintCardOfHalf(2)).meintState = clsMemoCard.menuState.TurnedAndRight
                    TurnCardText(mintCardOfHalf(1), 1)
                    DrawOrInvalidateCard(picCard, mintCardOfHalf(1))
                    DrawOrInvalidateCard(picCard, mintCardOfHalf(2))


                    ' From now on the grid is fixed: mmuCardsWmf_Click no longer rebuilds it, and
                    ' the image menu text changes.
                    frmMemoImages.Wmfs.mblnGameStarted = True
                    mmuCardsWmf.Text = Ty("&Bilder§02360§")
                    ' mintPosX -1 marks the pair as removed. NextPlayer makes these cards
                    ' Invisible, and EvaluateMemo counts them as learned unless mintPosY is also
                    ' -1.
                    Card.mintPosX = -1
                    mCards.mCard(mintCardOfHalf(1)).mintPosX = -1
                    If mblnCheating Then
                        Card.mintPosY = -1
                        mCards.mCard(mintCardOfHalf(1)).mintPosY = -1
                    End If
                    mCards.mintNPairs -= 1
                    ShowPairs()
                    If Not mblnCheating Then
                        mblnRepeatPlayer = True
                        lblFound(mPlayer.mintCurPlayer).Text = CultStr(CultInt(lblFound(mPlayer.mintCurPlayer).Text, 0) + 1)
                        ' Points are 7, plus 10 \ the second card's earlier tries (clamped to
                        ' 1..10, and only if it was turned before), plus 8 * remaining pairs \
                        ' entry count. Example: 2 earlier tries, 10 entries and 6 pairs left give
                        ' 7 + 5 + 4 = 16.
                        intPoints = 7
                        If Card.mintTry > 0 Then
                            intPoints += 10 \ MinMaxInt(Card.mintTry, 1, 10)
                        End If
                        intPoints += (8 * mCards.mintNPairs) \ mAbfs.Count
                        lblPoints(mPlayer.mintCurPlayer).Text = CultStr(CultInt(lblPoints(mPlayer.mintCurPlayer).Text, 0) + intPoints)
                        With lblPointsGiven
                            .Text = Tx(Ty("~1 Punkte{{points}}§02361§"), CultStr(intPoints))
                            ' The points note is placed over the player's points caption and
                            ' centred vertically on it.
                            SetBoundsLocation(lblPointsGiven, lblPointsText(mPlayer.mintCurPlayer).Left, lblPointsText(mPlayer.mintCurPlayer).Top - (lblPointsGiven.Height - lblPointsText(mPlayer.mintCurPlayer).Height) \ 2)
                            .BackColor = gColors(clsColors.menuType.MemoCardRight)
                            .Visible = True
                            .BringToFront()
                        End With
                    End If
                Else
                    Card.meintState = clsMemoCard.menuState.Turned
                    mblnRepeatPlayer = False
                End If
            Else
                Card.meintState = clsMemoCard.menuState.Turned
            End If
            ' Tries count every turn of this card, including the current one. The points above
            ' used the count from before this turn.
            Card.mintTry = Card.mintTry + 1
            mblnCheating = False
            TurnCardText(vintICard, mintNHalf)
            DrawOrInvalidateCard(picCard, vintICard)
            If Card.mintAbfNum > 0 Then
                ' The frame learns the entry of the last turned card, so book and correction
                ' actions target it.
                gfrmFrame.BookVocID = mAbfs.mAbf(Card.mintAbfNum).mintVocID
                gfrmFrame.CorrectVocID = gfrmFrame.BookVocID
            End If
            If mintNHalf = 1 Or mintNHalf = 2 Then
                ' Both boxes are repainted immediately, before the first media item of the new
                ' half plays.
                picText(mshoPicOfHalf(1)).Update()
                picText(mshoPicOfHalf(2)).Update()
                Half = mHalf(mintNHalf)
                clsMedia.PlayFirstMx3(mAct, mVF, mVP(mintNHalf), Half.mshoLang, Half.meintCT, Half.mstrVocMx, Half.mstrSentMx, True, False, True, Half.meintCont, True, mUnitOpt, gOptionsOpt, CType(mintNHalf, genuCT), mControlBlock, TriState.UseDefault)
            End If

            If mCards.mintNPairs = 0 Then
                ShowPlayer(-1)
            End If

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex)


        End Try

    End Sub

    ''' <summary>
    ''' Builds a new grid big enough for all entries. It tries 1, 2, 3 and more columns; for each,
    ''' the card width comes from the picture width with a 10 % gap, the height from vsngMidRatio,
    ''' and the rows from the available height. It stops at the first grid with enough question-side
    ''' and answer-side cells. Question cells then get entries in grid order and answer cells a
    ''' shuffled order.
    ''' </summary>
    Private Sub CalcGame(ByVal vsngMidRatio As Single, ByVal vshoNForQ As Short, ByVal vshoNForA As Short)
        Dim intPicWidth As Integer
        Dim intPicHeight As Integer
        Dim intNX As Integer
        Dim intNY As Integer
        Dim intX_Px As Integer
        Dim intY_Px As Integer
        Dim intAddX As Integer
        Dim intAddY As Integer
        Dim intKY As Integer
        Dim intKX As Integer
        Dim intICard As Integer
        Dim intICard2 As Integer
        Dim intISwap() As Integer
        Dim intICardOfSwapPos As Integer
        Dim shoAbfNum As Int16
        Dim intNFoundQ As Integer
        Dim intNFoundA As Integer
        Dim shoTemp As Int16
        Dim intSuffleBlockSizeMX As Integer
        Dim intSuffleBlockSizeMY As Integer
        Dim shoNFirstQ As Int16
        Dim shoNFirstA As Short
        Dim shoCurQ As Short
        Dim shoCurA As Short

        ' Cards are assigned in square blocks of mshoMemoBlocks + 1 cells that share a side and an
        ' image; a negative setting keeps single cells.
        intSuffleBlockSizeMX = 1
        intSuffleBlockSizeMY = 1
        If gWinOpt.mshoMemoBlocks >= 0 Then
            intSuffleBlockSizeMX = gWinOpt.mshoMemoBlocks + 1
            intSuffleBlockSizeMY = gWinOpt.mshoMemoBlocks + 1
        End If
        mblnCalculating = True

        frmMemoImages.Wmfs.mblnGameStarted = False
        mmuCardsWmf.Text = Ty("&Bilder ...§02362§")
        mmuCards.Visible = frmMemoImages.HasImages And gShow.Memo_CardsWmf
        intPicWidth = picCard.ClientRectangle.Width
        intPicHeight = picCard.ClientRectangle.Height

        mCards.mintXCards = 0

        Do
            mCards.mintXCards += 1
            ' Example with width 600, height 400 and ratio 2/3 at 6 columns: gap Int(0.1 * 100 +
            ' 0.5) = 10, card width Int(550 / 6 + 0.5) = 92, cell 102, row step Int(102 * 2/3) =
            ' 68, card height 58. Rows grow while rows * 68 + 58 < 400, giving 6 rows and 36
            ' cells.
            intAddX = Int((msngDIST_FAC - 1) * (intPicWidth / mCards.mintXCards) + 0.5)
            intNX = Int((intPicWidth - (mCards.mintXCards - 1) * intAddX) / mCards.mintXCards + 0.5)
            intX_Px = intNX + intAddX
            intY_Px = Int(intX_Px * vsngMidRatio)
            intNY = intY_Px - intAddX
            mCards.mintYCards = 1
            Do While mCards.mintYCards * intY_Px + intNY < intPicHeight
                mCards.mintYCards += 1
            Loop
            mCards.mintXYCards = mCards.mintXCards * mCards.mintYCards

            ' Only grids with at least twice as many cells as entries are filled. The loop
            ' condition additionally needs enough cells of each side, because sides are assigned
            ' randomly or in stripes.
            If mCards.mintXYCards >= 2 * mAbfs.Count Then
                mCards.ReDimCard(mCards.mintXYCards)

                ' Order 0 makes each block randomly a question or answer block with a random image
                ' variant. Answer cards store their variant as a negative number.
                If gWinOpt.mshoMemoOrder = 0 Then
                    'jede Kartenposition einzeln zufällig
                    For intKY = 0 To mCards.mintYCards - 1 Step intSuffleBlockSizeMY
                        For intKX = 0 To mCards.mintXCards - 1 Step intSuffleBlockSizeMX
                            intICard2 = mCards.mintXCards * intKY + intKX + 1
                            With mCards.mCard(intICard2)
                                If RndBool(0.5) Then
                                    .mshoPart = 0
                                    shoTemp = RndInt(1, vshoNForQ)
                                    .mshoWmfNum = shoTemp
                                Else
                                    .mshoPart = 1
                                    shoTemp = RndInt(1, vshoNForA)
                                    .mshoWmfNum = -shoTemp
                                End If
                            End With
                            CalcGameFillBlocks(intKX, intKY, intSuffleBlockSizeMX, intSuffleBlockSizeMY, intICard2)
                        Next intKX
                    Next intKY
                Else
                    ' Otherwise blocks alternate question and answer along a row, and the starting
                    ' side flips with each block row, giving a checkerboard. Image variants cycle
                    ' with Mod, e.g. with 3 question variants, 3 is followed by (3 Mod 3) + 1 = 1.
                    intAddY = 0
                    shoNFirstQ = 1
                    shoNFirstA = 1
                    '.................................................................................................. Voc in Cards
                    For intKY = 0 To mCards.mintYCards - 1 Step intSuffleBlockSizeMY
                        intAddY = intKY \ intSuffleBlockSizeMY Mod 2
                        If intAddY > 0 Then shoNFirstQ = (shoNFirstQ Mod vshoNForQ) + 1 Else shoNFirstA = (shoNFirstA Mod vshoNForA) + 1
                        shoCurQ = shoNFirstQ
                        shoCurA = shoNFirstA
                        For intKX = 0 To mCards.mintXCards - 1 Step intSuffleBlockSizeMX
                            If intAddY = 0 Then
                                shoCurQ = (shoCurQ Mod vshoNForQ) + 1
                            Else
                                shoCurA = (shoCurA Mod vshoNForA) + 1
                            End If
                            intICard2 = mCards.mintXCards * intKY + intKX + 1
                            With mCards.mCard(intICard2)
                                If intAddY = 0 Then
                                    '.............................................................................................. Q
                                    .mshoPart = 0
                                    .mshoWmfNum = shoCurQ
                                Else
                                    '.............................................................................................. A
                                    .mshoPart = 1
                                    .mshoWmfNum = -shoCurA
                                End If
                            End With
                            CalcGameFillBlocks(intKX, intKY, intSuffleBlockSizeMX, intSuffleBlockSizeMY, intICard2)
                            intAddY = 1 - intAddY
                        Next intKX
                    Next intKY
                End If

                ' Every cell gets its grid position, no entry, no tries and the Invisible state.
                ' The question and answer cells are counted for the loop condition.
                intNFoundQ = 0
                intNFoundA = 0
                '.................................................................................................. Create empty Cards
                For intKY = 0 To mCards.mintYCards - 1
                    For intKX = 0 To mCards.mintXCards - 1
                        intICard2 = intKY * mCards.mintXCards + intKX + 1
                        With mCards.mCard(intICard2)
                            .mintPosX = intKX
                            .mintPosY = intKY
                            .mintTry = 0
                            .mintAbfNum = 0
                            .meintState = clsMemoCard.menuState.Invisible
                        End With
                        If mCards.mCard(intICard2).mshoPart = 0 Then
                            intNFoundQ = intNFoundQ + 1
                        Else
                            intNFoundA = intNFoundA + 1
                        End If
                    Next intKX
                Next intKY
            End If
        Loop While intNFoundQ < mAbfs.Count Or intNFoundA < mAbfs.Count

        ' intISwap starts as 1..Count and is shuffled by swapping each position with a random one.
        ReDim intISwap(mAbfs.Count)
        For intICard = 1 To mAbfs.Count
            intISwap(intICard) = intICard
        Next intICard
        For intICard = 1 To mAbfs.Count
            intICard2 = RndInt(1, mAbfs.Count)
            SwapInt(intISwap(intICard), intISwap(intICard2))
        Next intICard
        '.................................................................................................. Voc in q-Cards
        shoAbfNum = 0
        ' The first mAbfs.Count question cells in grid order receive entries 1, 2, 3 and so on and
        ' become Normal; surplus question cells keep entry 0.
        For intICardOfSwapPos = 1 To mCards.mintXYCards
            If mCards.mCard(intICardOfSwapPos).mshoPart = 0 Then
                shoAbfNum = shoAbfNum + 1
                If shoAbfNum <= mAbfs.Count Then
                    With mCards.mCard(intICardOfSwapPos)
                        .mintAbfNum = shoAbfNum
                        .meintState = clsMemoCard.menuState.Normal
                    End With
                End If
            End If
        Next intICardOfSwapPos

        For intICard = 1 To mAbfs.Count
            intICard2 = RndInt(1, mAbfs.Count)
            SwapInt(intISwap(intICard), intISwap(intICard2))
        Next intICard

        '.................................................................................................. Voc in a-Cards
        shoAbfNum = 0
        ' Every cell still without an entry becomes an answer cell, surplus question cells
        ' included. Answer cells receive entries from the shuffled intISwap; cells beyond the
        ' entry count stay Invisible with entry 0.
        For intICardOfSwapPos = 1 To mCards.mintXYCards
            With mCards.mCard(intICardOfSwapPos)
                If .mintAbfNum = 0 Then
                    .mshoPart = 1
                    shoAbfNum = shoAbfNum + 1
                    If shoAbfNum <= mAbfs.Count Then
                        .mintAbfNum = intISwap(shoAbfNum)
                        .meintState = clsMemoCard.menuState.Normal
                    End If
                End If
            End With
        Next intICardOfSwapPos
        mintNHalf = 0

        gfrmFrame.BookVocID = 0
        gfrmFrame.CorrectVocID = 0

        mblnCalculating = False
    End Sub

    ''' <summary>
    ''' Fills half vintIHalf from the card's entry. The entry direction decides which language forms
    ''' the question text. For translation content outside dictation, the answer holds the other
    ''' language; otherwise both sides hold the same text. The card's part then selects question or
    ''' answer text, and both views are rebuilt.
    ''' </summary>
    Private Sub TurnCardText(ByVal vintICard As Integer, ByVal vintIHalf As Integer)
        Dim dtrVoc As DataRow
        Dim Card As clsMemoCard
        Dim Half As clsHalf
        Dim Abf As clsAbf
        Dim shoLang() As Short
        Dim strText(2) As String

        ReDim shoLang(2)
        Card = mCards.mCard(vintICard)
        Half = mHalf(vintIHalf)
        Abf = mAbfs.mAbf(Card.mintAbfNum)
        dtrVoc = mVF.mdtabVoc.Rows.Find(Abf.mintVocID)
        Half.Clear(genuCT.Irrelevant)
        Half.mintAbfNum = Card.mintAbfNum
        Half.meintBlock = Abf.meintBlock
        Half.meintCont = Abf.meintCont

        ' And binds tighter than Or, so this means Lang2ToLang1, or Random with a coin flip;
        ' either case puts language 2 on the question side.
        If Abf.meintDirec = clsAbf.menuDirec.Lang2ToLang1 Or Abf.meintDirec = clsAbf.menuDirec.Random And RndBool(0.5) Then
            If dtrVoc Is Nothing Then
                strText(1) = NoMatchText()
            Else
                strText(1) = mVF.VEntry2(dtrVoc)
            End If
            shoLang(1) = 2
            If Abf.meintCont = clsAbf.menuCont.Translation And Not (mUnitOpt.meintTrainType = genuTT.Dictation) Then
                If dtrVoc Is Nothing Then
                    strText(2) = NoMatchText()
                Else
                    strText(2) = mVF(dtrVoc)
                End If
                shoLang(2) = 1
            Else
                strText(2) = strText(1)
                shoLang(2) = 2
            End If
        Else
            If dtrVoc Is Nothing Then
                strText(1) = NoMatchText()
            Else
                strText(1) = mVF(dtrVoc)
            End If
            shoLang(1) = 1
            If Abf.meintCont = clsAbf.menuCont.Translation And Not (mUnitOpt.meintTrainType = genuTT.Dictation) Then
                If dtrVoc Is Nothing Then
                    strText(2) = NoMatchText()
                Else
                    strText(2) = mVF.VEntry2(dtrVoc)
                End If
                shoLang(2) = 2
            Else
                strText(2) = strText(1)
                shoLang(2) = 1
            End If
        End If

        If Card.mshoPart = 0 Then
            Half.mstrText = strText(1)
            Half.mshoLang = shoLang(1)
            Half.meintCT = genuCT.QU
        Else
            Half.mstrText = strText(2)
            Half.mshoLang = shoLang(2)
            Half.meintCT = genuCT.AN
        End If

        ' Question cards and all FormOrGap cards use the question matrices; only answer cards of
        ' other content use the answer matrices.
        If Card.mshoPart = 0 Or Abf.meintCont = clsAbf.menuCont.FormOrGap Then
            Half.mstrVocMx = Abf.mstrQVocMx
            Half.mstrSentMx = Abf.mstrQSentMx
        Else
            Half.mstrVocMx = Abf.mstrAVocMx
            Half.mstrSentMx = Abf.mstrASentMx
        End If

        ' -1 switches off the stepwise sentence reveal in EnableSent. Word blocks start at 0 when
        ' mshoDispSentAbf is 1 or 2, so sentences are then revealed one at a time.
        Half.mintShowTillSent = -1
        If Half.meintBlock = clsAbf.menuBlock.Wrd And (gOptionsOpt.mshoDispSentAbf = 1 Or gOptionsOpt.mshoDispSentAbf = 2) Then
            Half.mintShowTillSent = 0
        End If
        If Half.meintCont = clsAbf.menuCont.FormOrGap And Half.meintCT = genuCT.AN Then
            Half.GapContent(clsHalf.menuGapContentType.OnlyKeywords)
        End If

        ' Each view gets a fresh entry object and new fill-ins. The full view is recomposed as a
        ' first-time call, and the miniature is drawn on the card at once.
        mblnPicTextClear(vintIHalf) = True
        mVP(vintIHalf).VEntry = New clsVEntry(Half.mshoLang, Half.mstrText, True, True, True, True, mVF, gOptionsOpt.mshoDispInfoAbf, False, "")
        mVP(vintIHalf).CreateNewFillIns()
        CalcVP(vintIHalf, True, -1, True)

        mblnPicTextMiniClear(vintIHalf) = True
        mVPMini(vintIHalf).VEntry = New clsVEntry(Half.mshoLang, Half.mstrText, True, True, True, True, mVF, gOptionsOpt.mshoDispInfoAbf, False, "")
        mVPMini(vintIHalf).CreateNewFillIns()
        CalcVPMini(vintIHalf, True)
    End Sub

    ''' <summary>
    ''' Shows or hides a player's column and sets the active flag that ShowPlayer, NextPlayer,
    ''' cmdPlayer_Click and mmuCancel_Click read. The join button appears in a free slot only when
    ''' multiplayer is allowed.
    ''' </summary>
    Friend Sub PlayerVisible(ByVal vintIPlayer As Integer, ByVal vblnVis As Boolean)
        lblName(vintIPlayer).Visible = vblnVis
        cmdExit(vintIPlayer).Visible = vblnVis
        lblPoints(vintIPlayer).Visible = vblnVis
        lblPointsText(vintIPlayer).Visible = vblnVis
        lblFound(vintIPlayer).Visible = vblnVis
        lblFoundText(vintIPlayer).Visible = vblnVis
        cmdPlayer(vintIPlayer).Visible = Not vblnVis And gShow.Memo_MultiPlayer
        mblnPlayerActive(vintIPlayer) = vblnVis
    End Sub

    ''' <summary>
    ''' Acts on key-down only. A mapped shortcut triggers its button handler only if the button is
    ''' clickable, and then marks the key handled. Solve, Wrong, Right, Learned, Record and Replay
    ''' keys are matched but do nothing in this game.
    ''' </summary>
    Private Sub KeyCommand(ByVal e As System.Windows.Forms.KeyEventArgs, ByVal vblnKeyDown As Boolean)
        If Not vblnKeyDown Then Exit Sub

        Select Case gOptionsOpt.Key(e)
        Case clsOptionsOpt.menuKey.None
        Case clsOptionsOpt.menuKey.Solve, clsOptionsOpt.menuKey.Wrong, clsOptionsOpt.menuKey.Right, clsOptionsOpt.menuKey.Learned
        Case clsOptionsOpt.menuKey.Solve2, clsOptionsOpt.menuKey.Wrong2, clsOptionsOpt.menuKey.Right2, clsOptionsOpt.menuKey.Learned2
        Case clsOptionsOpt.menuKey.AddInfoQ1
            If IsClickable(cmdAddInfoQ1) Then
                cmdAddInfo_Click(cmdAddInfoQ1, New System.EventArgs)
                e.Handled = True
            End If
        Case clsOptionsOpt.menuKey.AddInfoA1
            If IsClickable(cmdAddInfoA1) Then
                cmdAddInfo_Click(cmdAddInfoA1, New System.EventArgs)
                e.Handled = True
            End If
        Case clsOptionsOpt.menuKey.AddSentQ1
            If IsClickable(cmdAddSentQ1) Then
                cmdAddSent_Click(cmdAddSentQ1, New System.EventArgs)
                e.Handled = True
            End If
        Case clsOptionsOpt.menuKey.AddSentA1
            If IsClickable(cmdAddSentA1) Then
                cmdAddSent_Click(cmdAddSentA1, New System.EventArgs)
                e.Handled = True
            End If
        Case clsOptionsOpt.menuKey.AddInfoQ2
            If IsClickable(cmdAddInfoQ2) Then
                cmdAddInfo_Click(cmdAddInfoQ2, New System.EventArgs)
                e.Handled = True
            End If
        Case clsOptionsOpt.menuKey.AddInfoA2
            If IsClickable(cmdAddInfoA2) Then
                cmdAddInfo_Click(cmdAddInfoA2, New System.EventArgs)
                e.Handled = True
            End If
        Case clsOptionsOpt.menuKey.AddSentQ2
            If IsClickable(cmdAddSentQ2) Then
                cmdAddSent_Click(cmdAddSentQ2, New System.EventArgs)
                e.Handled = True
            End If
        Case clsOptionsOpt.menuKey.AddSentA2
            If IsClickable(cmdAddSentA2) Then
                cmdAddSent_Click(cmdAddSentA2, New System.EventArgs)
                e.Handled = True
            End If
        Case clsOptionsOpt.menuKey.Record, clsOptionsOpt.menuKey.Replay
        Case clsOptionsOpt.menuKey.AudioQ1
            If IsClickable(cmdAudioQ1) Then
                cmdAudioQ1_Click(cmdAudioQ1, New System.EventArgs)
                e.Handled = True
            End If
        Case clsOptionsOpt.menuKey.AudioA1
            If IsClickable(cmdAudioA1) Then
                cmdAudioA1_Click(cmdAudioA1, New System.EventArgs)
                e.Handled = True
            End If
        Case clsOptionsOpt.menuKey.AudioQ2
            If IsClickable(cmdAudioQ2) Then
                cmdAudioQ2_Click(cmdAudioQ2, New System.EventArgs)
                e.Handled = True
            End If
        Case clsOptionsOpt.menuKey.AudioA2
            If IsClickable(cmdAudioA2) Then
                cmdAudioA2_Click(cmdAudioA2, New System.EventArgs)
                e.Handled = True
            End If
        End Select
    End Sub

    Private Sub ControlVis()
        Dim blnTextHidden As Boolean
        Dim shoShowMode As Short

        ' The show mode is passed to the control block together with whether the text boxes are
        ' hidden (text size 0 %).
        shoShowMode = IIfSho(True, 3, 2)
        blnTextHidden = (CurTextSizePerc = 0)
        mControlBlock.ShowInfoAndSent(gOptionsOpt, shoShowMode, blnTextHidden)
    End Sub

    Friend Sub Pause()
        PauseBegin()
        frmPause.CallShow()
        PauseEnd()
    End Sub

    Private Sub PauseBegin()
        ' Pauses the turn stopwatch and remembers when the pause began, for PauseEnd.
        mStopWatchQA.SWPause()
        mdtmPauseBeginDate = Now
    End Sub

    Private Sub PauseEnd()
        Dim tspPause As TimeSpan

        ' The pause length is rounded to whole seconds by CInt and added to the unit's exam
        ' offset; a pause of 90.6 s adds 91. The stopwatch then resumes.
        tspPause = Now.Subtract(mdtmPauseBeginDate)
        mUnitOpt.ExamOffsetAdd(CInt(tspPause.TotalSeconds))
        mStopWatchQA.SWResume()
    End Sub

    Private Sub CalcExp()
        ' Recomputes scale and alignment for the large boxes from the options and styles, and the
        ' fixed small scale and alignment for the card faces.
        mVPLayoutScale.CalcExpAbf(mVF, gOptionsOpt)
        mVPLayoutArgs(0).SetAlignmentAbf(gOptionsOpt, mVF.Stys(clsStys.menuParaFactType.MemoCross))
        mVPLayoutArgs(1).SetAlignmentAbf(gOptionsOpt, mVF.Stys(clsStys.menuParaFactType.MemoCross))
        mSmVPLayoutScale.CalcExpMemoSmall(mVF)
        mSmVPLayoutArgs.SetAlignmentMemoSmall()
    End Sub

    Private Sub SaveUnitLocal()
        ' Progress and the time sum are refreshed before saving. The save date stamped at the end
        ' is what AutoSaveCheck measures from.
        CalcProgress()
        mUnitOpt.Save(gNotify.Train_mstrSaveUnitPathFile, mAct.mTutorial, True)
        If mUnitOpt.mblnThisIsTutUnit Then
            mAct.SaveVFOpt(True, True)
        Else
            mAct.SaveVFOpt(False, True)
        End If
        gNotify.Train_mdtmSaveUnitDate = Now
    End Sub

    ''' <summary>
    ''' Copies the side and image number of the block's top-left card vintN to every cell of the
    ''' block, clipped at the grid edges. A 2-wide block starting at column 4 of a 5-column grid
    ''' fills only column 4.
    ''' </summary>
    Private Sub CalcGameFillBlocks(ByVal vintIX As Integer, ByVal vintIY As Integer, ByVal vintXBlock As Integer, ByVal vintYBlock As Integer, ByVal vintN As Integer)
        Dim intIRowFrom As Integer
        Dim intIColFrom As Integer
        Dim intX As Integer
        Dim intY As Integer
        Dim intICard As Integer

        intIRowFrom = vintIY
        For intY = intIRowFrom To intIRowFrom + vintYBlock - 1
            If intY < mCards.mintYCards Then
                intIColFrom = vintIX
                For intX = intIColFrom To intIColFrom + vintXBlock - 1
                    If intX < mCards.mintXCards Then
                        intICard = intY * mCards.mintXCards + intX + 1
                        With mCards.mCard(intICard)
                            .mshoPart = mCards.mCard(vintN).mshoPart
                            .mshoWmfNum = mCards.mCard(vintN).mshoWmfNum
                        End With
                    End If
                Next intX
            End If
        Next intY

    End Sub
    Friend Sub CalcProgress()


        ' Progress is the share of pairs already removed, clamped to 0..100; 20 entries with 5
        ' pairs left give 100 - 25 = 75. With no entries it is 0.
        If mAbfs.Count > 0 Then
            mUnitOpt.msngProgress = MinMaxSng(100 - mCards.mintNPairs / mAbfs.Count * 100, 0, 100)
        Else
            mUnitOpt.msngProgress = 0
        End If

        ' The time sum is rebuilt from all per-player times, so repeated calls do not add it
        ' twice.
        mUnitOpt.mintTimeSum = 0
        For intI As Integer = 0 To mintM_PLAYER - 1
            mUnitOpt.mintTimeSum += mPlayer.mintTimeSumUser(intI)
        Next

    End Sub

    '=================================================================================Karten und Kartentexte

    Private Sub picText_Paint(ByVal sender As Object, _
                              ByVal e As System.Windows.Forms.PaintEventArgs) _
                              Handles picText_0.Paint, picText_1.Paint

        ' Draws one text box. The picture index comes from the box's name, and the half from
        ' mintHalfOfPic.
        Dim vshoIPic As Short
        Dim intIHalf As Integer

        vshoIPic = IndexOfName(CType(sender, PictureBox).Name)
        intIHalf = mintHalfOfPic(vshoIPic)

        ' A cleared half only gets its background colour, which blanks the box until CalcVP clears
        ' the flag again.
        If mblnPicTextClear(intIHalf) Then
            e.Graphics.Clear(picText(vshoIPic).BackColor)
            Exit Sub
        End If

        mVP(intIHalf).Paint(mHalf(intIHalf).meintCT, False, e.Graphics, _
        vsbText(vshoIPic), 0, 0, mVPLayoutArgs(vshoIPic), clsVPPaintArgs.menuOutOfCanvasAction.PrintIfPartlyVisible, _
        picText(vshoIPic).ClientRectangle.Width, picText(vshoIPic).ClientRectangle.Height, False, _
        mHalf(intIHalf).mstrTransMx, mHalf(intIHalf).mstrTransMx, False, False, True, True, 1, _
        picText(vshoIPic).BackColor, Nothing, -1, Nothing, 0, 1, 1, Nothing)

    End Sub

    Private Sub picCard_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picCard.Paint
        ' The desk is always cleared first; while mblnPicCardClear is set, nothing else is drawn.
        e.Graphics.Clear(gColors(clsColors.menuType.MemoDesk))
        If mblnPicCardClear Then Exit Sub

        ' Card bounds are recomputed on every paint, so they follow the current size of picCard.
        CalcCardBounds()

        If pnlPlayer.Visible Then
            ' The miniature views are recomposed before drawing, without drawing themselves, since
            ' the loop below draws every card.
            CalcVPMini(1, False)
            CalcVPMini(2, False)
        End If

        For intICard As Integer = 1 To mCards.mintXYCards
            DrawCard(e.Graphics, intICard)
        Next
    End Sub
    Private Sub DrawOrInvalidateCard(ByVal pic As System.Windows.Forms.PictureBox, ByVal vintICard As Integer)
        ' Depending on clsMonoProblem.CreateGraphicsProblem, the card's rectangle is either
        ' invalidated for the next picCard_Paint or drawn at once with CreateGraphics.
        If clsMonoProblem.CreateGraphicsProblem() Then
            pic.Invalidate(mCards.mCard(vintICard).InvalidationRectangle())
        Else
            DrawCard(pic.CreateGraphics(), vintICard)
        End If
    End Sub
    ''' <summary>
    ''' Paints the card body (hatch or image), then, for turned cards, the miniature text of the
    ''' half holding this card, inset by Pix(4) like the face in CalcCardBounds. The miniature is
    ''' skipped while its clear flag is set.
    ''' </summary>
    Private Sub DrawCard(ByVal g As Graphics, ByVal vintICard As Integer)
        Dim blnDrawHatch As Boolean
        Dim intIHalf As Integer
        Dim Card As clsMemoCard

        Card = mCards.mCard(vintICard)
        blnDrawHatch = mmuCardsHatch.Checked Or Not frmMemoImages.HasImages
        Card.Paint(g, blnDrawHatch)

        Select Case Card.meintState
        Case clsMemoCard.menuState.Turned, clsMemoCard.menuState.TurnedAndRight
            If mintNHalf <= 0 Then Exit Sub
            For intIHalf = 1 To mintNHalf
                If mintCardOfHalf(intIHalf) = vintICard And Not mblnPicTextMiniClear(intIHalf) Then
                    mVPMini(intIHalf).Paint(mHalf(intIHalf).meintCT, False, g, Nothing, Card.mintFLeft, Card.mintFTop, _
                    mSmVPLayoutArgs, clsVPPaintArgs.menuOutOfCanvasAction.PrintIfClipable, Card.mintFWidth - Pix(4), Card.mintFHeight - Pix(4), False, _
                    mHalf(intIHalf).mstrTransMx, mHalf(intIHalf).mstrTransMx, False, False, True, False, 1, _
                    picText(mshoPicOfHalf(intIHalf)).BackColor, Nothing, -1, Nothing, 0, 1, 1, Nothing)
                End If
            Next intIHalf
        Case Else
            'Wie gewohnt behandeln.
        End Select

    End Sub
    '=================================================================================sonstige Ereignisroutinen

    Private Sub vsbText_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsbText_0.ValueChanged, vsbText_1.ValueChanged
        Dim shoIPic As Short

        ' Scroll changes are ignored before initialisation and while the global changing-scrollbar
        ' flag is set; otherwise the box repaints at the new position.
        If Not mblnInitializeDone Then Exit Sub
        If gNotify.All_mblnChangingVsb Then Exit Sub

        shoIPic = IndexOfName(CType(sender, VScrollBar).Name)
        picText(shoIPic).Invalidate()

    End Sub
    '=================================================================================
    Friend Sub PreOutputFrame(ByVal vSelection As clsSelection)

        ' Pending edits are validated and turn time paused while output runs. The selection
        ' receives the unit's entries and its topic as caption. PostOutputFrame must follow,
        ' because PauseEnd measures from the begin date stored here.
        ValidateControls(Me)
        PauseBegin()

        vSelection.GetFromAbfs(mVF, mAbfs)
        vSelection.mstrCaption = mUnitOpt.mstrTopic
    End Sub

    Friend Sub PostOutputFrame()

        ' Ends the pause begun in PreOutputFrame and adds its length to the exam offset.
        PauseEnd()
    End Sub

    Friend Sub ClearVP()
        ' Releases the content of all four views. mmuCancel_Click calls this while closing.
        mVP(1).Clear()
        mVP(2).Clear()
        mVPMini(1).Clear()
        mVPMini(2).Clear()
    End Sub

    Private Sub mmuControlAddInfoQ1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuControlAddInfoQ1.Click
        ' Menu items forward to the matching button handler only when that button is clickable,
        ' mirroring KeyCommand.
        If IsClickable(cmdAddInfoQ1) Then cmdAddInfo_Click(cmdAddInfoQ1, e)
    End Sub

    Private Sub mmuControlAddInfoQ2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuControlAddInfoQ2.Click
        If IsClickable(cmdAddInfoQ2) Then cmdAddInfo_Click(cmdAddInfoQ2, e)
    End Sub

    Private Sub mmuControlAddInfoA1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuControlAddInfoA1.Click
        If IsClickable(cmdAddInfoA1) Then cmdAddInfo_Click(cmdAddInfoA1, e)
    End Sub

    Private Sub mmuControlAddInfoA2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuControlAddInfoA2.Click
        If IsClickable(cmdAddInfoA2) Then cmdAddInfo_Click(cmdAddInfoA2, e)
    End Sub

    Private Sub mmuControlAddSentQ1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuControlAddSentQ1.Click
        If IsClickable(cmdAddSentQ1) Then cmdAddSent_Click(cmdAddSentQ1, e)
    End Sub

    Private Sub mmuControlAddSentQ2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuControlAddSentQ2.Click
        If IsClickable(cmdAddSentQ2) Then cmdAddSent_Click(cmdAddSentQ2, e)
    End Sub

    Private Sub mmuControlAddSentA1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuControlAddSentA1.Click
        If IsClickable(cmdAddSentA1) Then cmdAddSent_Click(cmdAddSentA1, e)
    End Sub

    Private Sub mmuControlAddSentA2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuControlAddSentA2.Click
        If IsClickable(cmdAddSentA2) Then cmdAddSent_Click(cmdAddSentA2, e)
    End Sub

    Private Sub mmuControlAudioQ1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuControlAudioQ1.Click
        If IsClickable(cmdAudioQ1) Then cmdAudioQ1_Click(cmdAudioQ1, e)
    End Sub

    Private Sub mmuControlAudioQ2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuControlAudioQ2.Click
        If IsClickable(cmdAudioQ2) Then cmdAudioQ2_Click(cmdAudioQ2, e)
    End Sub

    Private Sub mmuControlAudioA1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuControlAudioA1.Click
        If IsClickable(cmdAudioA1) Then cmdAudioA1_Click(cmdAudioA1, e)
    End Sub

    Private Sub mmuControlAudioA2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuControlAudioA2.Click
        If IsClickable(cmdAudioA2) Then cmdAudioA2_Click(cmdAudioA2, e)
    End Sub

    Private Sub cmdAudioQ1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAudioQ1.Click
        ' The first audio buttons replay media from the replay stack of the question or answer
        ' side.
        clsMedia.ReplayFromStack(genuCT.QU)

    End Sub

    Private Sub cmdAudioA1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAudioA1.Click
        clsMedia.ReplayFromStack(genuCT.AN)
    End Sub

    Private Sub cmdAudioQ2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAudioQ2.Click
        Dim intCP As Integer

        ' The second question-audio button plays half 1's first media item again with the question
        ' type; cmdAudioA2_Click does the same for half 2 with the answer type.
        intCP = mintHALF_1
        clsMedia.PlayFirstMx3(mAct, mVF, mVP(intCP), mHalf(intCP).mshoLang, genuCT.QU, mHalf(intCP).mstrVocMx, mHalf(intCP).mstrSentMx, True, True, False, mHalf(intCP).meintCont, True, mUnitOpt, gOptionsOpt, genuCT.Irrelevant, Nothing, TriState.True, False, Nothing)

    End Sub

    Private Sub cmdAudioA2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAudioA2.Click
        Dim intCP As Integer

        intCP = mintHALF_2
        clsMedia.PlayFirstMx3(mAct, mVF, mVP(intCP), mHalf(intCP).mshoLang, genuCT.AN, mHalf(intCP).mstrVocMx, mHalf(intCP).mstrSentMx, True, True, False, mHalf(intCP).meintCont, True, mUnitOpt, gOptionsOpt, genuCT.Irrelevant, Nothing, TriState.True, False, Nothing)

    End Sub

End Class
