' A form control for configuring and producing a printed table of chapter directories with
' training-result statistics. CallShow stores the action, fills the font list and tab pages,
' applies saved preferences through OptionsSet and draws the page preview. Edits to orientation,
' borders, columns and row spacing call RefreshDraft. RefreshDraft reads the form into mOpt, fixes
' the page orientation and writes the values back, using mblnChanging to block re-entry. Print and
' ShowPreview first save the form into the action's preference string, then have CreatePrintDoc
' build a clsPrintDoc, pass it to another form and dispose it.
Option Explicit On

Imports System.ComponentModel

Friend Class uctPrintDoc
	
	Private Const meintForm As genuForm = genuForm.PrintDoc
	
	''' <summary>
	''' Stays False while the constructor runs, apart from the early value from EarlyInitializeDone;
	''' the Size and ClientSize setters and the orientation handler read it, and it is forced True
	''' only after the combo is filled.
	''' </summary>
	Private mblnInitializeDone As Boolean
	
	Friend mUctInfo As clsUctInfo
	
    ''' <summary>
    ''' Page size in centimetres, starting as A4 portrait; RefreshDraft swaps width and height
    ''' whenever their proportion disagrees with the chosen orientation, and picPage_Paint scales
    ''' the draft from them.
    ''' </summary>
    Friend msngPageWidth_cm As Single = 21
	Friend msngPageHeight_cm As Single = 29.7!
	
	''' <summary>
	''' Has a single member; every Select Case on meintType sends any other value to UnexpectedCase.
	''' </summary>
	Friend Enum menuType
		Results
	End Enum
	
	Private meintType As menuType
	Private mAct As clsAct
	Private mVF As clsVF
	
    ''' <summary>
    ''' The constructor fills indices 1 to 64 and leaves index 0 as Nothing. CreatePrintDoc reads 1
    ''' and 2 directly and takes 3 to 6 through cboFontTable, copying each into a six-slot array by
    ''' its mintType.
    ''' </summary>
    Friend mFont(64) As clsPrintDocFont   ' DO NOT REDIM PRESERVE THIS ARRAY MORE THAN ONCE;
    '                                     0     is not used
    '                                     1     TitelFont
    '                                     2     FussFont
    '                                     3     VoklisteVokFont           ' ( DfltGroesse: 11pt)
    '                                     4     VoklisteFachFont          ' ( DfltGroesse: 11pt, fett)
    '                                     5     VoklisteKapFont1          ' ( DfltGroesse: 11pt)
    '                                     6     VoklisteKapFont2          ' ( DfltGroesse: 11pt, fett)
    '                                     7     ErgebnisTutorKapFont      ' ( DfltGroesse: 6pt)
    '                                     8     ErgebnisVokFont           ' ( DfltGroesse: 7pt)
    '                                     9     ErgebnisKapFont0          ' ( DfltGroesse: 7pt, fett)
    '                                     10    ErgebnisKapFont1          ' ( DfltGroesse: 7pt, fett)
    '                                     11    ErgebnisKapFont2          ' ( DfltGroesse: 7pt, fett)
	
    Friend mTxtBrdLeft As clsTxtNum
    ''' <summary>
    ''' Each numeric text box is wrapped in a clsTxtNum built in New; its Validating handler
    ''' forwards to the wrapper and then redraws the draft.
    ''' </summary>
    Friend mTxtBrdRight As clsTxtNum
    Friend mTxtBrdTop As clsTxtNum
    Friend mTxtBrdBottom As clsTxtNum
    Friend mTxtCols As clsTxtNum
    Friend mTxtRowDist As clsTxtNum
	
	Private mOpt As New clsPrintDocOpt
	
	''' <summary>
	''' Re-entry guard: RefreshDraft holds it True while it writes values back to the controls, so
	''' change and validating events raised by that write do not start another refresh.
	''' </summary>
	Friend mblnChanging As Boolean
	
    Friend Const mintN_TYPE As Integer = 1

    ''' <summary>
    ''' Builds all 64 font slots, wraps the six numeric boxes, registers with clsUctInfo, then
    ''' applies translated texts and colours in first-time mode before the chapter-depth combo is
    ''' filled.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        Dim i As Integer
        For i = 1 To 64
            mFont(i) = New clsPrintDocFont(Nothing, i)
        Next

        mTxtBrdLeft = New clsTxtNum(txtBrdLeft, True, True, False, 0.0!, 20.0!, 0.1!, 1.0!, 3.0!, "", "", False, -1, False)
        mTxtBrdRight = New clsTxtNum(txtBrdRight, True, True, False, 0.0!, 20.0!, 0.1!, 1.0!, 2.0!, "", "", False, -1, False)
        mTxtBrdTop = New clsTxtNum(txtBrdTop, True, True, False, 0.0!, 20.0!, 0.1!, 1.0!, 2.0!, "", "", False, -1, False)
        mTxtBrdBottom = New clsTxtNum(txtBrdBottom, True, True, False, 0.0!, 20.0!, 0.1!, 1.0!, 2.0!, "", "", False, -1, False)
        mTxtCols = New clsTxtNum(txtCols, True, True, False, 1.0!, 4.0!, 1.0!, 1.0!, 1.0!, "", "", False, -1, False)
        mTxtRowDist = New clsTxtNum(txtRowDist, True, True, False, -5.0!, 5.0!, 0.1!, 1.0!, 0.2!, "", "", False, -1, False)

        mUctInfo = New clsUctInfo(Me, genuForm.PrintDoc, clsUctInfo.menuParentForm.OutputFrame, Ty("Tabelle drucken§09216§"), Nothing)

        ' Taken from EarlyInitializeDone before Ty and NewColors run, so size changes they cause
        ' pass the right flag to the auto-scale helpers.
        mblnInitializeDone = EarlyInitializeDone()
        Ty(Me, ToolTip1, genuForm.PrintDoc, clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.PrintDoc, clsColors.menuResolveMode.FirstTime)

        ' The five '#'-separated entries follow, in order, the values 0 to 4 that CreatePrintDoc
        ' handles for mOpt.mintChapDirOpen.
        CboFill(cboChapDirOpen, Ty("Nur die oberste Kapitelebene#" & _
                        "Zwei Kapitelebenen#" & _
                        "Drei Kapitelebenen#" & _
                        "Alle Kapitelebenen, aber keine V+einträge#" & _
                        "Alle Kapitelebenen und V+einträge§09217§"), 1)

        mblnInitializeDone = True
    End Sub
	
    ''' <summary>
    ''' vAct must not be Nothing, because mVF is read from it straight away. Order matters here: the
    ''' standard settings load first, OptionsSet then lets a stored preference string override them,
    ''' and only then is the draft refreshed and the control shown.
    ''' </summary>
    Friend Sub CallShow(ByVal veintType As menuType, ByVal vAct As clsAct)

        meintType = veintType
        mAct = vAct
        mVF = vAct.mVF

        Select Case meintType

            Case menuType.Results
                pnlResults.Visible = True
                ' The tutor panel appears only when the action has tutor mode switched on.
                pnlResultsTut.Visible = mAct IsNot Nothing AndAlso mAct.mOpt.mblnTutActive

                ' Only the four table fonts are offered; the title and footer fonts have their own
                ' buttons.
                With cboFontTable.Items
                    .Clear()

                    .Add(mFont(3)) ' VoklisteVokFont
                    .Add(mFont(4)) ' VoklisteFachFont
                    .Add(mFont(5)) ' VoklisteKapFont1
                    .Add(mFont(6)) ' VoklisteKapFont2
                End With

            Case Else
                UnexpectedCase("")
        End Select

        ' Preselecting the first font makes the table-font label and button visible in
        ' ShowControlsAndFontDescriptions.
        If cboFontTable.Items.Count > 0 Then
            SetCbo(cboFontTable, 0)
        End If

        ' Tab pages are rebuilt on every call, so changes to the gShow flags take effect; the
        ' settings page is always present.
        tabDoc.TabPages.Clear()

        tabDoc.TabPages.Add(tpgSettings)

        If gShow.PrintDoc_Results_Fonts Then tabDoc.TabPages.Add(tpgFonts)
        If gShow.PrintDoc_Results_Layout Then tabDoc.TabPages.Add(tpgLayout)

        ' The flag is cleared before loading, so the standard settings are applied only once per
        ' request.
        If gNotify.PrintDoc_mblnLoadStandard Then
            gNotify.PrintDoc_mblnLoadStandard = False
            StandardLoadOrSet()
        End If

        OptionsSet()
        RefreshDraft()

        gfrmOutputFrame.ShowWithCmdGen(Me, genuForm.PrintDoc)
	End Sub
	
	Public Overloads Property Size() As System.Drawing.Size
		Get
			Return MyBase.Size
		End Get
		Set(ByVal Value As System.Drawing.Size)
			' The helper runs before the base size changes and receives the init flag, so sizing
			' during construction is handled differently.
			SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.PrintDoc)
			MyBase.Size = Value
		End Set
	End Property
	
	Public Overloads Property ClientSize() As System.Drawing.Size
		Get
			Return MyBase.ClientSize
		End Get
		Set(ByVal Value As System.Drawing.Size)
			SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.PrintDoc)
			MyBase.ClientSize = Value
		End Set
	End Property
	
	Friend Sub FormShown()
		
		BTFShown(Me, genuForm.PrintDoc)
		MousePointerDefault()
		
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
	End Sub
	
	Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
		mOpt.SetPrefs()
		
    End Sub
	
    Friend Sub FormClosing()
		
		CloseForm()
	End Sub
	
	''' <summary>
	''' Both radio buttons raise CheckedChanged on a switch; acting only for the one that became
	''' checked gives a single refresh.
	''' </summary>
	Private Sub optLANDSCAPE_OR_PORTRAIT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLandscape.CheckedChanged, optPortrait.CheckedChanged
		
		If Not mblnInitializeDone Then Exit Sub
		
		If DirectCast(sender, RadioButton).Checked Then
			If Not mblnChanging Then RefreshDraft()
		End If
	End Sub
	
	Private Sub txtBrdBottom_Validating(ByVal sender As System.Object, ByVal e As CancelEventArgs) Handles txtBrdBottom.Validating
		
		' The same pattern is used by all six numeric boxes: the wrapper validates the text, then
		' the draft is redrawn unless a refresh is already writing values.
		mTxtBrdBottom.Validating(sender, e)
		If Not mblnChanging Then RefreshDraft()
	End Sub
	
	Private Sub txtBrdLeft_Validating(ByVal sender As System.Object, ByVal e As CancelEventArgs) Handles txtBrdLeft.Validating
		
		mTxtBrdLeft.Validating(sender, e)
		If Not mblnChanging Then RefreshDraft()
	End Sub
	
	Private Sub txtBrdRight_Validating(ByVal sender As System.Object, ByVal e As CancelEventArgs) Handles txtBrdRight.Validating
		
		mTxtBrdRight.Validating(sender, e)
		If Not mblnChanging Then RefreshDraft()
	End Sub
	
	Private Sub txtBrdTop_Validating(ByVal sender As System.Object, ByVal e As CancelEventArgs) Handles txtBrdTop.Validating
		
		mTxtBrdTop.Validating(sender, e)
		If Not mblnChanging Then RefreshDraft()
	End Sub
	
	''' <summary>
	''' Example: in portrait with left 3, top 2, right 2 and bottom 2 cm, choosing landscape turns
	''' the 21 x 29.7 page into 29.7 x 21 and gives left 2, top 3, right 2 and bottom 2.
	''' </summary>
	Private Sub RefreshDraft()
		
		If mblnChanging Then Exit Sub
        ' The form is read before the guard is set, so the values the user just entered are the
        ' ones that get swapped.
        mOpt.GetFromFrm(Me)
		
		mblnChanging = True
		
		' The landscape preview box is half the height of the portrait box and placed lower under
		' lblPage.
		If mOpt.mblnLandscape Then
			picPage.SetBounds(picPage.Left, lblPage.Bottom + Pix(58), Pix(153), Pix(108))
		Else
			picPage.SetBounds(picPage.Left, lblPage.Bottom + Pix(7), Pix(153), Pix(216))
		End If
		
		' The swap happens only on a mismatch, so repeated refreshes with the same orientation
		' leave the values unchanged.
		If (msngPageWidth_cm > msngPageHeight_cm And Not mOpt.mblnLandscape) Or (msngPageWidth_cm < msngPageHeight_cm And mOpt.mblnLandscape) Then
			' if you use a standard page format, but the proportions on the screen are not having portrait but landscape proportions or vice versa, then change width and height
			SwapSng(msngPageWidth_cm, msngPageHeight_cm)
			SwapSng(mOpt.msngBrdLeft_cm, mOpt.msngBrdTop_cm)
			SwapSng(mOpt.msngBrdRight_cm, mOpt.msngBrdBottom_cm)
		End If

        ' Writing back is needed because the swapped borders would otherwise exist only in mOpt.
        mOpt.SetToFrm(Me)

		mblnChanging = False
		
		' Repainting runs picPage_Paint, which draws the draft with the possibly swapped page
		' size.
		picPage.Invalidate()
    End Sub	
	
	''' <summary>
	''' An empty preference string leaves the form unchanged; otherwise the string is parsed in V5
	''' format and shown. The font descriptions are refreshed in either case.
	''' </summary>
	Private Sub OptionsSet()
		
		Dim strOptToString As String = ""
		
		Select Case meintType
			Case menuType.Results
				strOptToString = mAct.mOpt.mstrPrintDocResultsPref
				
			Case Else
				UnexpectedCase("")
		End Select
		
		If Not String.IsNullOrEmpty(strOptToString) Then
            mOpt.FromStringV(genuVersion.V5, strOptToString)
			mOpt.SetToFrm(Me)
		End If

        ShowControlsAndFontDescriptions()

	End Sub
	
    ''' <summary>
    ''' The reverse of OptionsSet: the form is read into mOpt and serialised back into the action's
    ''' preference string, so the settings persist per action.
    ''' </summary>
    Friend Sub OptionsGet()
		
        mOpt.GetFromFrm(Me)
		
		Select Case meintType
			Case menuType.Results
				mAct.mOpt.mstrPrintDocResultsPref = mOpt.ToStringV
			Case Else
				UnexpectedCase("")
		End Select
    End Sub
    ''' <summary>
    ''' Closing only hides the control, so its fields and fonts survive until the next CallShow.
    ''' </summary>
    Friend Sub CloseForm()

		HideForm()
	End Sub
	
	Private Sub HideForm()
		
		FormHide(Me, genuForm.PrintDoc)
	End Sub
	
	Friend Sub Form_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		gfrmOutputFrame.GenKeyPress(e, True)
	End Sub
	
	Friend Sub Form_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Select Case e.KeyCode
			
		End Select
	End Sub
	
	Friend Sub Form_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
		Select Case e.KeyCode
			
		End Select
	End Sub
	
    ''' <summary>
    ''' Unlike Print, this step does not validate the controls or refresh the draft; it uses
    ''' whatever values the controls hold. The document is disposed as soon as frmPreview.CallShow
    ''' returns.
    ''' </summary>
    Friend Sub ShowPreview(ByVal vSelection As clsSelection)

        Dim pt As frmPreview.menuTask
        Select Case meintType

            Case menuType.Results
                pt = frmPreview.menuTask.PrintDoc_Results

            Case Else
                UnexpectedCase("")

        End Select

        OptionsGet()

        Dim objPrintDoc As clsPrintDoc = CreatePrintDoc(vSelection)

        frmPreview.CallShow(mAct, vSelection, pt, Nothing, objPrintDoc)

        objPrintDoc.Dispose()
    End Sub
    Friend Sub Print(ByVal vSelection As clsSelection)

        ' Forcing validation first makes pending text-box edits pass through their Validating
        ' handlers. RefreshDraft then reconciles the orientation before the settings are saved and
        ' the document is built.
        ValidateControls(Me)

        RefreshDraft()

        OptionsGet()

        MousePointerHourglass()

        Dim objPrintDoc As clsPrintDoc = CreatePrintDoc(vSelection)

        frmPrintListInfo.CallShow(objPrintDoc, mAct, vSelection, False)

        objPrintDoc.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the optional footer and title tables, then a main table with a header row and one row
    ''' per visible chapter directory. In mode 4 it adds one extra row for each data item under a
    ''' directory.
    ''' </summary>
    Private Function CreatePrintDoc(ByVal vSelection As clsSelection) As clsPrintDoc
        Dim blnQueryChapEntry As Boolean
        Dim i As Integer
        Dim intKarteienGroupByTut As clsChapDirs.menuGroupByTut
        Dim intNRows As Integer
        Dim objChapDirs As clsChapDirs

        Dim objPrintDoc As New clsPrintDoc(mOpt)

        ' Heute, in Tagen dargestellt
        Dim intToday As Integer = IntOfDtm(Now)

        ' ---------------- Objektvariable definieren
        objChapDirs = New clsChapDirs(clsChapDirs.menuDirType.ChapDir, Nothing, Nothing)

        ' ---------------- Karteien suchen: SuchKriterien festlegen
        If mAct.mOpt.mblnTutActive And mOpt.mblnChapDirGroupByTutor Then
            intKarteienGroupByTut = clsChapDirs.menuGroupByTut.SupplyAndBox
            blnQueryChapEntry = mOpt.mblnChapDirGroupByChapters
        Else
            intKarteienGroupByTut = clsChapDirs.menuGroupByTut.None
            blnQueryChapEntry = True
        End If

        ' ---------------- Karteien suchen: Suchen
        With objChapDirs
            .Create(vSelection, _
                 gWinOpt.mblnFiltShowId, mVF, mAct, gUser.mTrainResults, gWinOpt, _
                 intKarteienGroupByTut, _
                 blnQueryChapEntry, _
                 clsChapDirs.menuPreSelect.AllOpenNoneSelected, False, Nothing, 0)

            ' ---------------- Karteien suchen: Offenstatus einstellen
            Select Case mOpt.mintChapDirOpen
                Case 0, 1, 2
                    .OpenChaps(False, mOpt.mintChapDirOpen)
                Case 3
                    .OpenChaps(False, Integer.MaxValue)
                Case 4
                    .OpenChaps(True, Integer.MaxValue)
            End Select
        End With


        Dim sngShiftLeft As Single
        ' Indents item captions past the deepest chapter-name inset of 0.15 + 0.5 × level; with
        ' MaxLevel 2 it gives 0.15 + 1.0 + 0.8 = 1.95 cm.
        sngShiftLeft = 0.15! + objChapDirs.MaxLevel * 0.5! + 0.8!

        ' Slots 1 and 2 hold title and footer, and slots 3 to 6 are filled from the combo items.
        ' FontEmpty, at Arial 6 pt, is used for the header row.
        Dim Font(6) As clsPrintDocStyle
        Dim FontEmpty As New clsPrintDocStyle(NewSecureFont("Arial", 6))

        Font(1) = mFont(1).ToPrintDocStyle
        Font(2) = mFont(2).ToPrintDocStyle

        For i = 0 To cboFontTable.Items.Count - 1
            Dim strFont As clsPrintDocFont = CType(cboFontTable.Items(i), clsPrintDocFont)

            Font(strFont.mintType) = strFont.ToPrintDocStyle
        Next

        ' Fußzeilen
        Dim ObjTable As clsPrintDocTable
        Dim objRow As clsPrintDocRow
        Dim objCell As clsPrintDocCell

        ' ~1 to ~5 take the user name, the folder, mAct(False), the "Stand" label and the current
        ' date/time. The same text is used as the title line.
        Const strFOOTER As String = "~1: ~2 - ~3, ~4 ~5"
        Dim strFooterText As String

        strFooterText = Tx(strFOOTER, gUser.mstrName, mAct.mstrFolder, mAct(False), Ty("Stand§09218§"), CultStr(Now, False))

        If mOpt.mblnShowFooter Then
            ObjTable = New clsPrintDocTable(objPrintDoc, clsPrintDocTable.menuType.Footer, 1)

            objRow = New clsPrintDocRow(ObjTable)
            objRow.msngPrecedingSpaceY_cm = 0.5

            objCell = New clsPrintDocCell(objRow, strFooterText, Font(2), 1)

            ' "[[Page]]" is passed as a literal placeholder inside the translated "page" text and
            ' is right-aligned.
            objCell = New clsPrintDocCell(objRow, Tx(Ty("Seite ~1§09219§"), "[[Page]]"), Font(2), 1)
            objCell.meintAlignX = clsTextRendererMultiLine.menuAlignX.Right
        End If

        ' Titel
        If mOpt.mblnShowTitle Then
            ObjTable = New clsPrintDocTable(objPrintDoc, clsPrintDocTable.menuType.Body, 1)

            objRow = New clsPrintDocRow(ObjTable)

            objCell = New clsPrintDocCell(objRow, strFooterText, Font(1), 1)
            objRow.msngFollowingSpaceY_cm = 1
        End If

        ' Stays Nothing when frames are off, so each later mFrame assignment then sets no frame.
        Dim Frame As clsPrintDocFrame

        If mOpt.mblnFrame Then
            Frame = New clsPrintDocFrame(1, 1, 1, 1)
        End If

        ObjTable = New clsPrintDocTable(objPrintDoc, clsPrintDocTable.menuType.Body, mOpt.mintColumns)

        ObjTable.mblnLineBetweenColumns = mOpt.mblnLineBetweenColumns

        ' The header starts with a cell passing 2, matching the two one-unit caption cells of item
        ' rows. It then adds one header per non-hidden statistics column; data rows repeat the
        ' same visibility test so their cells line up.
        objRow = New clsPrintDocRow(ObjTable)

        objRow.msngPrecedingSpaceY_cm = mOpt.msngRowDist_cm
        objCell = New clsPrintDocCell(objRow, "", FontEmpty, 2)

        objCell.mFrame = Frame

        For i = 0 To 5
            With objChapDirs
                If .StatColType(CType(i, clsChapDirs.menuStatsCol), gWinOpt) <> clsChapDirs.menuStatColType.Hidden Then
                    objCell = New clsPrintDocCell(objRow, .mstrColumnHeader(i), FontEmpty, 1)
                    objCell.meintAlignX = clsTextRendererMultiLine.menuAlignX.Centre
                    objCell.mFrame = Frame
                End If
            End With
        Next

        ' ---------------- Für jede Kartei
        For intNRows = 1 To objChapDirs.intNChapDir
            Dim objChapDir As clsChapDir = objChapDirs(intNRows)
            If objChapDir Is Nothing Then GoTo nextobjChapDir_intNRows

            With objChapDir
                If Not .mblnVisib Then
                    '            Kapitel- und Tutor-begrenzen sind in der Kartei nicht érlaubt
                    GoTo nextobjChapDir_intNRows
                End If

                ' ---- bei vielen Dateneinträgen muß der Name wiederholt werden
                Dim intTo As Integer = IIfInt(mOpt.mintChapDirOpen = 4, .mintNItem, 0)

                Dim intS As Integer

                ' ---------------- Bei allen (bei V+ allen) Dateneinträgen

                For intS = 0 To intTo

                    ' ---- Erstelle neue Zeile
                    objRow = New clsPrintDocRow(ObjTable)

                    objRow.msngPrecedingSpaceY_cm = mOpt.msngRowDist_cm

                    ' ---- Zelle (a) vorne;

                    Dim objFont As clsPrintDocStyle

                    ' Item rows use Font(6); directory rows use Font(3), 4 or 5 for levels 0, 1
                    ' and 2 or deeper.
                    If intS > 0 Then
                        objFont = Font(6)
                    Else
                        Select Case .mintLevel
                            Case 0
                                objFont = Font(3)
                            Case 1
                                objFont = Font(4)
                            Case Else
                                objFont = Font(5)
                        End Select
                    End If

                    If intS = 0 Then
                        ' Passed to ShowIconChapDir together with the icon. With iconW 16 the gap
                        ' after the icon becomes (16 + 2) / 10 = 1.8.
                        Dim iconW As Integer = Pix(0)
                        Dim iconH As Integer = Pix(0)

                        objCell = New clsPrintDocCell(objRow, .mstrName, objFont, 2)
                        objCell.msngInsetL_cm = 0.15! + 0.5! * .mintLevel
                        objCell.mimgIcon = objChapDirs.ShowIconChapDir(objChapDir,
                                                                       .mblnOpen,
                                                                       iconW, iconH, gDirStyles)
                        objCell.msngIconGap_cm = (iconW + 2) / 10
                        objCell.mFrame = Frame
                    Else
                        ' The item's vocabulary row is looked up by its key in mVF's vocabulary
                        ' table; its first and second captions fill the two caption cells.
                        Dim dr As DataRow = mVF.mdtabVoc.Rows.Find(.mintVocIDOfItem(intS))

                        objCell = New clsPrintDocCell(objRow, mVF.VCaption(1, dr), objFont, 1)
                        objCell.mFrame = Frame
                        objCell.msngInsetL_cm = sngShiftLeft
                        objCell = New clsPrintDocCell(objRow, mVF.VCaption(2, dr), objFont, 1)
                        objCell.mFrame = Frame
                    End If

                    Dim lngResult As Integer
                    Dim intDtmLastLearned As Integer
                    Dim intUnits As Integer
                    If intS > 0 Then
                        ' An item with no stored result yields an empty result object instead of
                        ' failing.
                        Dim TrainResult As clsTrainResult = gUser.mTrainResults.ItemOfHashOrEmptyItem(.mintHashOfItem(intS))

                        lngResult = TrainResult.Value
                        ' A zero last-learned date is stored as -1; otherwise the value is the
                        ' number of days between today and that date. Units are clamped to 0 to
                        ' 999.
                        If SngOfDtm(TrainResult.LastLearned) = 0 Then
                            intDtmLastLearned = -1
                        Else
                            intDtmLastLearned = intToday - IntOfDtm(TrainResult.LastLearned.Date)
                        End If
                        intUnits = MinMaxInt(TrainResult.Units, 0, 999)
                    End If

                    ' ---- Zelle (b) vorne:

                    Dim intStatCol As Integer
                    For intStatCol = 0 To 5
                        If objChapDirs.StatColType(CType(intStatCol, clsChapDirs.menuStatsCol), gWinOpt) _
                             <> clsChapDirs.menuStatColType.Hidden Then

                            Dim strText As String
                            Dim lngBackColor As Color

                            ' Directory rows take aggregate text; item rows pass the item's
                            ' result, age and units. Either form may return a background colour
                            ' through lngBackColor.
                            If intS = 0 Then
                                strText = .Text(CType(intStatCol, clsChapDirs.menuStatsCol), gWinOpt, gDirStyles, lngBackColor)
                            Else
                                strText = .Text(CType(intStatCol, clsChapDirs.menuStatsCol), intS,
                                                lngResult, intDtmLastLearned, intUnits, gWinOpt,
                                                gDirStyles, lngBackColor)
                            End If

                            objCell = New clsPrintDocCell(objRow, strText, objFont, 1)

                            ' Colour is copied only when the option is on, the column is not a
                            ' text column and a colour was actually returned.
                            If mOpt.mblnChapDirResultsInColor And
                               objChapDirs.StatColType(CType(intStatCol, clsChapDirs.menuStatsCol), gWinOpt) _
                                    <> clsChapDirs.menuStatColType.Text And
                               lngBackColor <> Color.Empty Then
                                objCell.mcolBackColor = lngBackColor
                            End If

                            ' The marker texts "-", "+" and "--" are centred; all other values,
                            ' such as numbers, are right-aligned.
                            Select Case objCell.mstrText
                                Case "-", "+", "--"
                                    objCell.meintAlignX = clsTextRendererMultiLine.menuAlignX.Centre
                                Case Else
                                    objCell.meintAlignX = clsTextRendererMultiLine.menuAlignX.Right
                            End Select

                            objCell.mFrame = Frame
                        End If
                    Next
                Next
            End With
nextobjChapDir_intNRows:
        Next

        Return objPrintDoc
    End Function

    Private Sub picPage_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picPage.Paint
		
        mOpt.PaintDraft(sender, e, picPage.ClientRectangle.Width, picPage.ClientRectangle.Height, msngPageWidth_cm, msngPageHeight_cm)
	End Sub
	
	Private Sub tabDoc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabDoc.SelectedIndexChanged
		
		' Switching tabs redraws the draft so the preview matches the current control values.
		If Not mblnChanging Then RefreshDraft()
	End Sub
	
	Private Sub txtRowDist_Validating(ByVal sender As System.Object, ByVal e As CancelEventArgs) Handles txtRowDist.Validating
		
		mTxtRowDist.Validating(sender, e)
		If Not mblnChanging Then RefreshDraft()
	End Sub
	
	Private Sub txtCols_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txtCols.Validating
		
		mTxtCols.Validating(sender, e)
		If Not mblnChanging Then RefreshDraft()
	End Sub
	
	Private Sub chkLine_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLine.CheckStateChanged
		
		If Not mblnChanging Then RefreshDraft()
	End Sub
	
	Private Sub StandardLoadOrSet()
		
		' Built-in preferences are applied and shown when there is no file list, or when
		' LoadStandard returns a non-zero value.
		If gfrmOutputFrame.mFileList Is Nothing OrElse gfrmOutputFrame.mFileList.LoadStandard() <> 0 Then
			
			mOpt.SetPrefs()
			mOpt.SetToFrm(Me)

			RefreshDraft()
            ShowControlsAndFontDescriptions()
        End If
	End Sub

    ''' <summary>
    ''' V1 to V3 files are rejected through UnexpectedCase. Any other version is loaded into mOpt,
    ''' its description is returned through rstrSettingsDescription and the result is shown. No
    ''' explicit return value is set, so callers receive 0.
    ''' </summary>
    Friend Function LoadSettings(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String, ByRef rstrSettingsDescription As String) As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2, genuVersion.V3
                UnexpectedCase("")
            Case Else
                mOpt.Load(veintVersion, vstrPathFile)

                rstrSettingsDescription = mOpt.mstrFileDescription

                mOpt.SetToFrm(Me)
                RefreshDraft()
                ShowControlsAndFontDescriptions()
        End Select
    End Function
    Friend Function SaveSettings(ByVal vstrPathFile As String) As Integer

        ' The form is read first so that edits not yet saved are included in the saved file; the
        ' result of mOpt.Save is returned unchanged.
        mOpt.GetFromFrm(Me)

        Return mOpt.Save(vstrPathFile)
    End Function

    Private Sub chkFontMULTIPLE_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFontTitle.CheckedChanged, chkFontFooter.CheckedChanged
        ShowControlsAndFontDescriptions()
    End Sub
    Private Sub cboFontTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFontTable.SelectedIndexChanged
        ShowControlsAndFontDescriptions()
    End Sub

    ''' <summary>
    ''' The title and footer labels and buttons follow their check boxes. The table-font label and
    ''' button need a selected item, and the labels show each font's Description.
    ''' </summary>
    Friend Sub ShowControlsAndFontDescriptions()

        lblFontTitle.Visible = BlnOfChk(chkFontTitle)
        cmdFontTitle.Visible = BlnOfChk(chkFontTitle)
        lblFontFooter.Visible = BlnOfChk(chkFontFooter)
        cmdFontFooter.Visible = BlnOfChk(chkFontFooter)

        cboFontTable.Visible = (cboFontTable.Items.Count > 0)
        lblFontTable.Visible = (cboFontTable.SelectedIndex >= 0)
        cmdFontTable.Visible = (cboFontTable.SelectedIndex >= 0)

        lblFontTitle.Text = mFont(1).Description
        lblFontFooter.Text = mFont(2).Description

        If cboFontTable.SelectedItem IsNot Nothing Then
            lblFontTable.Text = DirectCast(cboFontTable.SelectedItem, clsPrintDocFont).Description
        Else
            lblFontTable.Text = ""
        End If

    End Sub

    Private Sub cmdFontTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontTitle.Click
        mFont(1).Change(Me)
    End Sub
    Private Sub cmdFontFooter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontFooter.Click
        mFont(2).Change(Me)
    End Sub
    Private Sub cmdFontTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontTable.Click

        ' Needed because the button can be clicked while the combo has no selection.
        If cboFontTable.SelectedItem Is Nothing Then Exit Sub
        DirectCast(cboFontTable.SelectedItem, clsPrintDocFont).Change(Me)

    End Sub
    Private Sub cmdStandard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStandard.Click

        Dim strMsg As String

        strMsg = Ty("Möchten Sie die Einstellungen zum Drucken auf Standardwerte zurücksetzen?§09220§") & vbNewLine & vbNewLine

        ' With Yes/No/Cancel, vbDefaultButton3 makes Cancel the default, so pressing Enter does
        ' not reset the settings.
        If MsgBoxNormal(strMsg, vbDefaultButton3 + vbYesNoCancel, Ty("Standardeinstellungen§09221§")) = MsgBoxResult.Yes Then
            StandardLoadOrSet()
        End If

    End Sub

End Class
