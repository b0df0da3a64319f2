' Runs a crossword or word-search training view. The constructor gathers the designer controls
' into arrays indexed by direction and builds four question panels plus an answer panel. CallShow
' then prepares a unit: it picks the crossword or search layout, fills the search lists, sizes the
' grid and places the cursor. CalcVP and CallPPP compose a question into one of the four text
' pictures, with EnableSent deciding which sentence characters are released. The solve commands
' share mblnCalculating as a reentrancy guard and read and write the shared mField, mState and
' mCAbfs, which CallShow reads but does not build.
Partial Friend Class uctCrossword

	Inherits System.Windows.Forms.UserControl

    Friend mCAbfs As New clsCrossAbfs
    Friend mField As New clsCrossField
    Private mDisplay As New clsCrossDisplay
    Friend mState As New clsCrossState
    ''' <summary>
    ''' Indexed 1 to 4 like mVP; the constructor fills only those slots, so element 0 stays Nothing.
    ''' </summary>
    Private mHalf(4) As clsHalf
    Private mVP(4) As clsVP
    Private mVPPaintBorderOfHalf(4) As clsVPPaintBorderArgs
    Private mStopWatchQA As New clsStopWatch

    ''' <summary>
    ''' The two arrays are inverse maps: the constructor sends half i to picture i-1, so half 1
    ''' shows in picText(0) and mshoHalfOfPic(0) gives back 1.
    ''' </summary>
    Private mshoHalfOfPic(3) As Short
    Private mshoPicOfHalf(4) As Short
    Private mVPLayoutArgs As New clsVPLayoutArgs(genuCT.QU)
    Private mVPLayoutScale As New clsVPLayoutScale
    ''' <summary>
    ''' Indexed by picture 0 to 3; True means the picture holds no composed question, and CalcVP
    ''' sets it False after laying one out.
    ''' </summary>
    Private mblnPicTextClear(4) As Boolean

    Friend mUctInfo As clsUctInfo

    ''' <summary>
    ''' These arrays are filled in the constructor from the separately named designer controls, so
    ''' code can address a direction's button, label, picture or scroll bar by index 0 to 3.
    ''' </summary>
    Private cmdDirec(3) As Button
    Friend mmuFontSize(5) As ToolStripMenuItem
    Friend mmuTextPos(3) As ToolStripMenuItem
    Friend mmuTextSize(4) As ToolStripMenuItem
    Private lblWordsLeft(3) As Label
    Private picText(3) As PictureBox
    Private vsbText(3) As VScrollBar

	Public Sub New()
        MyBase.New()

		' This call is required by the Windows Form Designer.
		InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        cmdDirec(0) = cmdDirec_0
        cmdDirec(1) = cmdDirec_1
        cmdDirec(2) = cmdDirec_2
        cmdDirec(3) = cmdDirec_3

        mmuFontSize(0) = mmuFontSize_0
        mmuFontSize(1) = mmuFontSize_1
        mmuFontSize(2) = mmuFontSize_2
        mmuFontSize(3) = mmuFontSize_3
        mmuFontSize(4) = mmuFontSize_4
        mmuFontSize(5) = mmuFontSize_5

        mmuTextPos(0) = mmuTextPos_0
        mmuTextPos(1) = mmuTextPos_1
        mmuTextPos(2) = mmuTextPos_2
        mmuTextPos(3) = mmuTextPos_3

        mmuTextSize(0) = mmuTextSize_0
        mmuTextSize(1) = mmuTextSize_1
        mmuTextSize(2) = mmuTextSize_2
        mmuTextSize(3) = mmuTextSize_3
        mmuTextSize(4) = mmuTextSize_4

        lblWordsLeft(0) = lblWordsLeft_0
        lblWordsLeft(1) = lblWordsLeft_1
        lblWordsLeft(2) = lblWordsLeft_2
        lblWordsLeft(3) = lblWordsLeft_3

        picText(0) = picText_0
        picText(1) = picText_1
        picText(2) = picText_2
        picText(3) = picText_3

        vsbText(0) = vsbText_0
        vsbText(1) = vsbText_1
        vsbText(2) = vsbText_2
        vsbText(3) = vsbText_3

        Dim i As Short

        mSpecialChar = New clsSpecialChar(picSpecialChar)
        ' Starts from the early initialization flag and is set True only after menus, tooltips and
        ' colors are applied; the Size and ClientSize setters pass it on while scaling.
        mblnInitializeDone = modMain.EarlyInitializeDone

		' Builds the four panels and their half state and fills both half/picture maps in the same
		' pass, so they always agree.
		For i = 1 To 4
            mVP(i) = New clsVP
            mHalf(i) = New clsHalf(genuCT.Irrelevant, False)
            mshoPicOfHalf(i) = CShort(i - 1)
            mshoHalfOfPic(mshoPicOfHalf(i)) = i
		Next i
        mVPAnswer = New clsVP
        mHalfAnswer = New clsHalf(genuCT.Irrelevant, False)

        mVPLayoutArgs.SetInsetCrossword()

		For i = 0 To 3
			mblnPicTextClear(i) = True
		Next i

        mUctInfo = New clsUctInfo(Me, genuForm.Crossword, clsUctInfo.menuParentForm.Frame, "", mnsMain)
		' Mono lays the control out when a menu text changes; before CallShow there is nothing to lay out.
		SuspendLayout()
		modMain.Ty(Me, Me.ToolTip1, genuForm.Crossword, clsUserInterface.menuResolveMode.FirstTime)
		ResumeLayout(False)
		gColors.NewColors(Me, genuForm.Crossword, clsColors.menuResolveMode.FirstTime)

		picText(0).Cursor = Cursors.Default
		picText(1).Cursor = Cursors.Default
		picText(2).Cursor = Cursors.Default
		picText(3).Cursor = Cursors.Default

		mblnInitializeDone = True

	End Sub

    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vUnitOpt As clsUnitOpt, ByVal vblnContinueUnit As Boolean)
        Dim i As Short
        Dim intWu As Integer
        Dim intQuestionHash() As Integer
        Dim vWord As clsCrossAbf
        Dim vCheck As clsCrossAbf
        Dim lng As Integer

        ' Act, vocabulary file, unit options and question list are stored first because every
        ' later step, including OptionsSet and the display calculation, reads them from fields.
        mAct = vAct
        mVF = vAct.mVF
        mUnitOpt = vUnitOpt
        mAbfs = vUnitOpt.mAbfs

        For i = 0 To 3
            mblnPicTextClear(i) = True
        Next i

        ' The border is one pixel wide, converted by Pix, in the system control text color.
        mVP_PAINT_BORDER = New clsVPPaintBorderArgs(Pix(1), gColors(clsColors.menuType.SystemControlText))

        OptionsSet()
        gfrmFrame.HelpOnFileRefresh()

        mmuSettings.Visible = gShow.Options
        mmuOptions.Visible = gShow.Options


        ' Falls in Unit weitergefahren wird: neuen Füllungs-/Fehlerzustand aufzeichnen
		If vblnContinueUnit Then
			mDisplay.Refresh()
			mField.ClearPreview()
		End If

        ' Resets all four direction panes: scroll bar hidden, no question displayed (index 0), and
        ' a zero word count whose label number is the direction index plus 2.
        For i = 0 To 3
            mblnPicTextClear(i) = True
            vsbText(i).Visible = False
            mState.mintDispText(i) = 0
            lblWordsLeft(i).Text = Tx(Ty("0 Wörter (F~1)§00446§"), CultStr(i + 2, False))
        Next i

        ' Each panel is shown only for its own train type, so for any other type both stay hidden.
        pnlCrossword.Visible = mUnitOpt.meintTrainType = genuTT.Cross
        pnlSearchPuzzle.Visible = mUnitOpt.meintTrainType = genuTT.Search

        picCrossword.Visible = True

        If mUnitOpt.meintTrainType = genuTT.Cross Then
            mSpecialChar.Initialize(mVF)
        End If


        ' menuText aktivieren und sichtbar machen, falls Vergrößerung oder Verkleinerung des Kreuzworts möglich ist
        mmuText.Visible = gShow.Crossword_TextPos And gShow.Crossword_TextSize
        For i = 0 To 4
            mmuTextSize(CType(i, Integer)).Visible = gShow.Crossword_TextSize
        Next i
        mmuSepTextSize.Visible = gShow.Crossword_TextPos And gShow.Crossword_TextSize
        mmuMistakes.Visible = gShow.Crossword_ShowMistakes
        mmuShowMistakes.Visible = gShow.Crossword_ShowMistakes

        If mUnitOpt.meintTrainType = genuTT.Search Then

            Me.lstToFind.Items.Clear()
            Me.lstFound.Items.Clear()

            ' menuFontSize aktivieren und sichtbar machen
            mmuFont.Visible = gShow.Crossword_FontSize

            ' menuTextPos aktivieren und sichtbar machen
            For i = 0 To 3
                ' In search mode only the first two text position items can appear, and only if
                ' text positions are allowed at all.
                mmuTextPos(CType(i, Integer)).Visible = gShow.Crossword_TextPos And i < 2
            Next i

            Me.SetFontSize()
            Me.SetLstStyle()

            ' Slots at or below mintToEnter are not used.
            ReDim intQuestionHash(mAbfs.Count)
            For lng = mCAbfs.mintToEnter + 1 To mAbfs.Count
                intQuestionHash(lng) = mCAbfs.mCAbf(lng).mstrQuestion.GetHashCode
            Next lng

            ' Makes every question text unique before it is added to a list. When a question
            ' equals an earlier one, a space is appended, its hash is refreshed and the scan
            ' restarts from the first slot, so the new text is checked against all earlier ones
            ' again. Example: three questions "dog" become "dog", "dog " and "dog  "; the third
            ' gains a space on the first match and a second space on the next pass.
            For lng = mCAbfs.mintToEnter + 1 To mAbfs.Count
                vWord = mCAbfs.mCAbf(lng)
                If lng > mCAbfs.mintToEnter + 1 Then
                    Do
                        For intWu = mCAbfs.mintToEnter + 1 To lng - 1
                            If intQuestionHash(intWu) = intQuestionHash(lng) Then
                                If mCAbfs.mCAbf(intWu).mstrQuestion = vWord.mstrQuestion Then
                                    vWord.mstrQuestion &= " "
                                    intQuestionHash(lng) = vWord.mstrQuestion.GetHashCode
                                    Continue Do
                                End If
                            End If
                        Next intWu
                        Exit Do
                    Loop

                End If
                ' A word whose stored position is 0,0 has not been found yet and goes to the
                ' to-find list; any other position puts it on the found list.
                If vWord.mintCPosX = 0 And vWord.mintCPosY = 0 Then
                    lstToFind.Items.Add(vWord.mstrQuestion)
                Else
                    lstFound.Items.Add(vWord.mstrQuestion)
                End If
            Next lng
            SearchShowStat()
        Else
            ' menuFontSize deaktivieren und unsichtbar machen
            mmuFont.Visible = False

            ' menuTextPos aktivieren und sichtbar machen
            For i = 0 To 3
                mmuTextPos(CType(i, Integer)).Visible = gShow.Crossword_TextPos
            Next i

            ' In crossword mode a direction's picture, label and button show only if mField marks
            ' that direction as used.
            For i = 0 To 3
                picText(i).Visible = mField.mblnDirec(i)
                lblWordsLeft(i).Visible = mField.mblnDirec(i)
                SetImageKey(i, False)
                cmdDirec(i).Visible = mField.mblnDirec(i)
            Next i
        End If

        ' Fenstergröße je nach System-Optionen setzen
        If gOptionsOpt.mshoWindowMaximize > 0 Then
            gfrmFrame.WindowState = FormWindowState.Maximized
        End If

        ' MoveElements runs before mDisplay.Calc because Calc sizes the grid from picCrossword's
        ' current client rectangle.
        MoveElements()

        mDisplay.Calc(mVF.Stys, mField, picCrossword.ClientRectangle.Width, picCrossword.ClientRectangle.Height)

        If Not vblnContinueUnit Then
            ' A new unit starts with no highlighted words; a continued unit keeps its count.
            mState.mintNLight = 0
        End If

        ' mStopWatchQA nicht starten sondern auf Null setzen (die aufgelaufene Zeit zählt nicht)
		mStopWatchQA.SWSet(0)
        If Not vblnContinueUnit Then
            mUnitOpt.mintTimeSum = 0
            mUnitOpt.mdtmBeginDateTime = Now
        End If
		mUnitOpt.mdtmExamOffsetDateTime = Now

		mblnCalculating = False

        ' letztes Wort suchen
		If Not vblnContinueUnit Then
			If mUnitOpt.meintTrainType = genuTT.Search Then
				mField.PositionTopLeft(mState.mintCurX, mState.mintCurY)
				mState.ClearFix()
			Else
				vCheck = mCAbfs.mCAbf(mAbfs.Count)
				If MoveBackward(vCheck) Then
					vCheck.GetLastPos(mState.mintCurX, mState.mintCurY)
				Else
					vCheck.GetFirstPos(mState.mintCurX, mState.mintCurY)
				End If
                mState.SetDiff(vCheck.mintDx, vCheck.mintDy)
                mState.meintCurDirec = vCheck.meintDirec
			End If

            mState.mblnDeleteBridge = False
		End If

        gfrmFrame.ShowWithCmdGen(Me, genuForm.Crossword)


	End Sub

    ''' <summary>
    ''' Shadows Size so auto-scale mode is adjusted before the base size changes; the same applies
    ''' to ClientSize below.
    ''' </summary>
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.Crossword)
            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.Crossword)
            MyBase.ClientSize = Value
        End Set
    End Property

    ''' <summary>
    ''' After the form is shown, the help topic is set, the cursor position is displayed and focus
    ''' goes to the grid picture, in that order.
    ''' </summary>
    Friend Sub FormShown()
        BTFShown(Me, genuForm.Crossword)
        MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, mUnitOpt, genuVersion.V1, clsSystems.menuType.Learn)
        ShowPosition(True)
        SetFocusToPic()
    End Sub

    ''' <summary>
    ''' Initializes the four question panels and the answer panel with the same options and style;
    ''' the slot-0 entries are not touched.
    ''' </summary>
    Private Sub InitializeVP()
        Dim i As Integer

        For i = 1 To 4
            mVP(i).Initialize(mVF, mUnitOpt, gOptionsOpt, gColors, gSpellWrong, gUser, clsPicStyle.menuType.MemoCross)
        Next i
        mVPAnswer.Initialize(mVF, mUnitOpt, gOptionsOpt, gColors, gSpellWrong, gUser, clsPicStyle.menuType.MemoCross)
    End Sub

    ''' <summary>
    ''' vshoVsbPosition selects the scroll start: 0 puts the text at the top, 1 at the end, and any
    ''' other value keeps the current relative position.
    ''' </summary>
    Private Sub CalcVP(ByVal vshoIHalf As Short, ByVal vshoVsbPosition As Short, ByVal vblnFirstTime As Boolean)

        If mVP(vshoIHalf).VEntry Is Nothing Then
            UnexpectedCase("")
            Exit Sub
        End If

        Dim vblnTrans As Boolean
        Dim vshoIPic As Short
        Dim single_Old_Position As Single

        vblnTrans = mHalf(vshoIHalf).meintCont = clsAbf.menuCont.Translation
        vshoIPic = mshoPicOfHalf(vshoIHalf)
        Select Case vshoVsbPosition
            Case 0
                single_Old_Position = 0
            Case 1
                single_Old_Position = 1
            Case Else
                single_Old_Position = 0
                If mVP(vshoIHalf).mblnUseVsb Then
                    ' Abfrage geht hinunter, alter Wert wird übergeben
                    single_Old_Position = CSng(vsbText(vshoIPic).Value / (vsbText(vshoIPic).Maximum - vsbText(vshoIPic).LargeChange + 1))
                End If
        End Select


        ' ProgramParameters-Call
        CallPPP(vshoIHalf, vblnFirstTime)

		mVPLayoutScale.CalcExpAbf(mVF, gOptionsOpt)

        ' Layout
        mVP(vshoIHalf).Layout(mHalf(vshoIHalf).meintCT, picText(mshoPicOfHalf(vshoIHalf)), mVPLayoutArgs, _
                mVPLayoutScale, Not vblnTrans, gColors)

        ' The scroll bar is rebuilt after the layout because its range depends on the new text
        ' height, and the saved fraction is reapplied.
        mVP(vshoIHalf).MakeVsbText(vsbText(vshoIPic), single_Old_Position)

        mblnPicTextClear(vshoIPic) = False
        picText(vshoIPic).Invalidate()

        ' The chapter is shown only when this picture belongs to the direction the cursor is
        ' currently moving in.
        If vshoIPic = CShort(mState.meintCurDirec) Then
            mVF.ShowChapter(mAct, mAbfs.mAbf(mHalf(vshoIHalf).mintAbfNum).mintVocID, mUnitOpt, gOptionsOpt, gUser)
        End If

    End Sub

    ''' <summary>
    ''' Maps a half index to its half state and panel.
    ''' </summary>
    Friend Sub CallPPP(ByVal vshoIHalf As Short, ByVal vblnFirstTime As Boolean)
        CallPPP(mHalf(vshoIHalf), mVP(vshoIHalf), vblnFirstTime)
    End Sub

	''' <summary>
	''' Builds the compose format for one panel and composes it. EnableSent first derives the
	''' released vocabulary and sentence matrices. Translation halves get empty gaps and no
	''' fill-ins, followed by a separate translation fill. Other halves keep the current gap content
	''' and let the gap wizard create fill-ins. Both paths store a new translation matrix on the
	''' half.
	''' </summary>
	Friend Sub CallPPP(ByVal vHalf As clsHalf, ByVal vVP As clsVP, ByVal vblnFirstTime As Boolean)
		Dim vintEnableSentCount As Integer
		Dim vVPComposeFormat As clsVPComposeFormat
		Dim vstrVocMx As String
		Dim vstrSentMx As String

		If vVP.VEntry Is Nothing Then
			UnexpectedCase("")
			Exit Sub
		End If

		' ProgramParameters
		vstrVocMx = ""
		vstrSentMx = ""
		EnableSent(vHalf, vintEnableSentCount, vstrVocMx, vstrSentMx)
		vVPComposeFormat = New clsVPComposeFormat
		vVPComposeFormat.Clear()
        vVPComposeFormat.SetLinMainForTrain(vVP.VEntry, vstrVocMx, vstrSentMx)
        vVPComposeFormat.SetLinAddForTrain(mVF.Stys)
        vVPComposeFormat.SetLinMediaForTrain(mUnitOpt.mblnHapiUse, mUnitOpt.mblnShowIPAQU, gOptionsOpt.mblnHideIPAPhr, _
                gOptionsOpt.mblnShowMedSymbolAud Or mUnitOpt.mblnHideTextQU, mVF.Stys)
        vVPComposeFormat.SetMedStyle(True, False, clsVP.menuMedStyle.SmallSymbol, clsVP.menuIPAStyle.Text, True, _
                clsVP.menuSortStyle.Delete, "")

        If vHalf.meintCont = clsAbf.menuCont.Translation Then

            vVPComposeFormat.SetGapStyle(False, True, clsVP.menuGapCont.Empty, clsVP.menuGapStyle.Block, "", "")
            vVP.Compose(genuCT.Irrelevant, vVPComposeFormat, clsVP.menuGapWizard.DontUse, vintEnableSentCount, vHalf.meintCont, mUnitOpt.mblnHideTextQU)

            '  ErzeugeTransMx
            vHalf.mstrTransMx = vVP.VEntry.TransMatrix(vHalf.mstrVocMx, vHalf.mstrSentMx)
            vVP.FillInForTranslation(vHalf.mshoLang, vHalf.meintBlock, vHalf.mstrTransMx, mVF, gOptionsOpt, 0, 0, Nothing, "", Nothing, "")

        Else


            vVPComposeFormat.SetGapStyle(True, True, clsVP.menuGapCont.Current, clsVP.menuGapStyle.Block, "", "")
            vVP.Compose(genuCT.QU, vVPComposeFormat, clsVP.menuGapWizard.CreateFillIns, vintEnableSentCount, vHalf.meintCont, mUnitOpt.mblnHideTextQU)
            vHalf.mstrTransMx = vVP.VEntry.TransMatrix(vHalf.mstrVocMx, vHalf.mstrSentMx)


        End If

        ' The info symbol count is computed but this call discards it.
        EnableInfo(vVP, 0)

	End Sub



    ''' <summary>
    ''' Copies the half's matrices and applies the sentence display option, changing only the
    ''' copies. Anything other than word blocks returns them unchanged with a count of 0. Only
    ''' positions after mintShowTillSent are scanned, and only when mintShowTillSent is between 0
    ''' and the matrix length minus 1. Positions where StrContainsAt reports "0" are skipped; each
    ''' other position adds one to the count, and with option value 2 it is also set to "4".
    ''' </summary>
    Private Sub EnableSent(ByVal vHalf As clsHalf, Optional ByRef rintEnableSentCount As Integer = 0, Optional ByRef rstrVocMx As String = "", Optional ByRef rstrSentMx As String = "")
        Dim i As Integer
        Dim intLen As Integer

        ' nur im Fall des Wortmodus gibt es Begleitsatznachschub
        rstrVocMx = vHalf.mstrVocMx
        rstrSentMx = vHalf.mstrSentMx
        rintEnableSentCount = 0
        If vHalf.meintBlock = clsAbf.menuBlock.Wrd Then
            If vHalf.mintShowTillSent >= 0 And vHalf.mintShowTillSent < Len(rstrSentMx) Then
                For i = vHalf.mintShowTillSent + 1 To Len(rstrSentMx)
                    If StrContainsAt(rstrSentMx, i, "0", True, 0) Then
                        ' Zeichen ist bereits freigeschaltet
                        Continue For
                    End If
                    rintEnableSentCount = rintEnableSentCount + 1
                    If gOptionsOpt.mshoDispSentAbf = 2 Then
                        Mid(rstrSentMx, i, 1) = "4"
                    End If
                Next i
            End If

            ' Option 0 turns every sentence character to "0". Option 1 keeps the first
            ' mintShowTillSent characters and sets the rest to "0"; for example, a 5-character
            ' matrix with mintShowTillSent 2 keeps 2 characters and appends "000". Other values
            ' leave the matrix as the loop above left it.
            Select Case gOptionsOpt.mshoDispSentAbf
                Case 0
                    ' gesamter Antwortsatz unsichtbar
                    If Len(rstrSentMx) > 0 Then
                        rstrSentMx = New String(CChar("0"), Len(rstrSentMx))
                    Else
                        rstrSentMx = ""
                    End If
                Case 1
                    intLen = vHalf.mintShowTillSent
                    If intLen >= 0 And intLen < Len(rstrSentMx) Then
                        rstrSentMx = Strings.Left(rstrSentMx, intLen) & New String(CChar("0"), Len(rstrSentMx) - intLen)
                    End If

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Counts the panel's pre-print entries, 1 to mintNPrePrin, whose content is an info symbol,
    ''' and returns the count through the optional ByRef parameter.
    ''' </summary>
    Private Sub EnableInfo(ByVal vVP As clsVP, Optional ByRef rintEnableInfoCount As Integer = 0)
        Dim i As Integer
        Dim intEnableInfoCount As Integer

        intEnableInfoCount = 0
        For i = 1 To vVP.mintNPrePrin
            If vVP.mPrePrin(i).meintCont = clsVP.menuCont.SymbolInf Then
                intEnableInfoCount = intEnableInfoCount + 1
            End If
        Next i
        rintEnableInfoCount = intEnableInfoCount
    End Sub

    Friend Sub cmdAutoFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAutoFind.Click
		Dim blnFound As Boolean

		' Ignores the click while another solve step runs; AddSomeTime is called before the
		' search, and the button hides once a word has been found.
		If mblnCalculating Then
			Exit Sub
		End If

		mblnCalculating = True
		AddSomeTime()

		blnFound = AutoFindCurWord(True)

		If blnFound Then
			cmdAutoFind.Visible = False
		End If

		mblnCalculating = False
        SetFocusToPic()

    End Sub


    ''' <summary>
    ''' Reveals the stored character at the cursor. A block cell only plays the error sound. If the
    ''' entered text differs, the stored character is written in, the cell repainted, and every
    ''' question currently shown in one of the four panes (display index above 0) gets a mistake
    ''' counted. If it already matches, the sound plays unless the cell is a space.
    ''' </summary>
    Friend Sub SolveChar()
        Dim c As Char
        Dim dx As Integer, dy As Integer

        If mblnCalculating Then
            Exit Sub
        End If

        mblnCalculating = True

        ' Position der Last Character Help auf die Position des Cursors setzen
        c = mField(mState.mintCurX, mState.mintCurY)
        If Not c = clsCrossField.FieldCharBlock Then

            mState.mintLastCharHelpX = mState.mintCurX
            mState.mintLastCharHelpY = mState.mintCurY

            If c <> mField.FieldText(mState.mintCurX, mState.mintCurY) Then
                Dim j, curDispText As Integer
                mField.FieldText(mState.mintCurX, mState.mintCurY) = c
                mField.FieldStatus(mState.mintCurX, mState.mintCurY) = clsCrossField.menuStatus.Cursor
                mDisplay.PaintOrInvalidateField(picCrossword, mVF.Stys, mField, mState.mintCurX, mState.mintCurY, mmuShowMistakes.Checked, mState.mblnDeleteBridge, mUnitOpt)
                For j = 0 To 3
                    curDispText = mState.mintDispText(j)
                    If curDispText > 0 Then
                        ' aufzeichnen, dass Fehler bei dieser (der momentanen Abfrage) vorkam
                        mCAbfs.mCAbf(curDispText).mintMis += 1
                    End If
                Next j

            Else
                If c <> clsCrossField.FieldCharSpace Then
                    ' Ton ausgeben, dass das gewählte Zeichen schon eingetragen ist
                    clsAudio.PlayErrorSound()
                End If
            End If

            ' Cursor und Hilfslinien ggf. weiterrücken
            If MoveBackward(mState) Then
                dx = -mState.mintCurDx
                dy = -mState.mintCurDy
            Else
                dx = mState.mintCurDx
                dy = mState.mintCurDy
            End If
            If mField.FieldText(mState.mintCurX + dx, mState.mintCurY + dy) <> clsCrossField.FieldCharBlock Then
                mState.mintCurX += dx
                mState.mintCurY += dy
            End If

            ' falls dadurch ein Wort richtig gelöst wurde, das Ergebnis dem Lernenden zuschreiben
            CheckWords()
            ShowPosition(True)
            PlayCrossAn()

        Else
            clsAudio.PlayErrorSound()
        End If
        SetFocusToPic()
        AutoSaveCheck()

        mblnCalculating = False
    End Sub

    ''' <summary>
    ''' Validates the controls and pauses before the selection is copied from the questions for
    ''' output; PostOutputFrame ends the pause.
    ''' </summary>
    Friend Sub PreOutputFrame(ByVal vSelection As clsSelection)

        ValidateControls(Me)

        PauseBegin()
        vSelection.GetFromCAbfs(mVF, mCAbfs)
        vSelection.mstrCaption = mUnitOpt.mstrTopic

    End Sub

    Friend Sub PostOutputFrame()

        PauseEnd()

    End Sub

	''' <summary>
	''' Solves the whole puzzle after a Yes in the confirmation dialog. No is the default button,
	''' and No or Cancel leaves without changes. The guard flag is set only after the dialog, so a
	''' busy check happens before it is shown.
	''' </summary>
	Friend Sub SolveAll()
		Dim x As String
		Dim i As Integer
        Dim PS As Integer
        Dim blnFound As Boolean

		If mblnCalculating Then
			Exit Sub
		End If

		ValidateControls(Me)

        Select Case mUnitOpt.meintTrainType

            Case genuTT.Cross

                x = Ty("Diese Funktion zeigt die Auflösung des Kreuzworträtsels an; Ihre eigenen Eingaben werden dabei vollständig überschrieben.§00447§") & " "
                x &= Ty("(Verwenden Sie dagegen das Menü 'Fehler / Anzeigen', um Fehler in Ihren Eingaben rot markieren zu lassen bzw. diese Markierung auszuschalten.)§00448§") & vbNewLine & vbNewLine
                x &= Ty("Möchten Sie das gesamte Rätsel jetzt auflösen lassen?§00449§")
                If MsgBoxNormal((x), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton2, Ty("Kreuzworträtsel auflösen§00450§")) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If

            Case genuTT.Search

                x = Ty("Diese Funktion löst alle noch gesuchten Begriffe.§00451§") & vbNewLine & vbNewLine
                x &= Ty("Möchten Sie das gesamte Rätsel jetzt auflösen lassen?§00452§")
                If MsgBoxNormal((x), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton2, Ty("Suchrätsel auflösen§00453§")) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If

        End Select

		mblnCalculating = True

        picCrossword.Refresh()
        MousePointerHourglass()

        Select Case mUnitOpt.meintTrainType

            Case genuTT.Cross

                ' Crossword mode solves questions 1 to Count in order and shows the speaker symbol
                ' for each one whose sound PlayCrossAn reports as played; the grid is repainted
                ' once at the end.
                For i = 1 To mAbfs.Count
                    SolveWord(i)
                    ' Sound spielen
                    If PlayCrossAn(i, False, True) Then
                        ShowSpeaker(i, False)
                    End If
                Next i

                mDisplay.Refresh()
                picCrossword.Invalidate()

                ShowPosition(True)
                SetFocusToPic()

            Case genuTT.Search

                ' Search mode repeatedly selects the first remaining item and lets AutoFindCurWord
                ' find it.
                Do While lstToFind.Items.Count > 0

                    PS = lstToFind.Items.Count

                    ' mblnChanging is set only while SetLst selects the item; the selection
                    ' handler is then called directly with True.
                    mblnChanging = True
                    SetLst(lstToFind, 0)
                    mblnChanging = False
                    LstToFindSelectedIndexChanged(True)

                    blnFound = AutoFindCurWord(False)

                    lstToFind.Refresh()
                    lstFound.Refresh()

                    ' If a pass leaves the to-find list the same length, no progress was made and
                    ' the loop stops instead of repeating forever.
                    If lstToFind.Items.Count = PS Then
                        Exit Do
                    End If

                Loop

        End Select

        MousePointerDefault()

        mblnCalculating = False
    End Sub

    ''' <summary>
    ''' Solves the question displayed for the current direction and sets the highlight count to 1
    ''' before updating position, sound, focus and the autosave check.
    ''' </summary>
    Friend Sub SolveWord()
        If mblnCalculating Then
            Exit Sub
        End If

        mblnCalculating = True

        SolveWord(mState.DispTextOfCurDirec())

        mState.mintNLight = 1

        ShowPosition(True)
        PlayCrossAn()
        SetFocusToPic()
        AutoSaveCheck()

        mblnCalculating = False
    End Sub


End Class
