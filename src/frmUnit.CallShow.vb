' Builds and shows the settings dialog for a single unit before it starts. The constructor maps
' designer controls into indexed arrays and wraps the numeric text boxes in clsTxtNum objects.
' CallShow resolves the trainer type and the common and specific options through a fallback chain:
' action options, then vocabulary file, then user, then training defaults. It fills the lists,
' then either shows the dialog through gfrmFrame.ShowWithCmdGen or starts the unit at once when
' nothing needs choosing. mblnCancel, set True at the start of every call, decides whether
' CallShow returns Nothing or mUnitOpt.
Partial Friend Class frmUnit
	Inherits System.Windows.Forms.Form

#Region "Properties"

	''' <summary>
	''' Six wrappers created in the constructor. Entries 0 to 2 share one set of numeric arguments.
	''' Entries 3 to 5 use finer steps (0.1 and 1 instead of 1 and 10). CallShow relabels the unit
	''' labels of entries 4 and 5 per language.
	''' </summary>
	Friend mTxtSuperTime(5) As clsTxtNum
	''' <summary>
	''' Indexed by genuLearnMode cast from 0 to 2, so the enum's first three values must stay 0, 1
	''' and 2.
	''' </summary>
	Friend mTxtTimeAll(2) As clsTxtNum
	Friend mTxtTimeVoc(2) As clsTxtNum
	Friend mTxtTimeSent(2) As clsTxtNum

	Private mGraphState As New clsGraphState

	''' <summary>
	''' Rebuilt on every CallShow call for the resolved trainer type, one entry for each index 0 and
	''' 1.
	''' </summary>
	Private mCurUnitOptSpecific(1) As clsUnitOptSpecific
	''' <summary>
	''' One flag per content block 0 to 5; only blocks whose flag is True are offered in
	''' cboContBlock.
	''' </summary>
	Private mblnHasContBlock(5) As Boolean

	''' <summary>
	''' Per-index visibility flags; CallShow reads mblnDirecVis to decide whether the direction
	''' boxes still offer a choice.
	''' </summary>
	Private mblnBlockVis(1) As Boolean, mblnDirecVis(1) As Boolean, mblnPnlShowAddVis(1) As Boolean, mblnPnlAskVis(1) As Boolean
	''' <summary>
	''' mblnOptAltMisGenVis and mblnChkGapMisGenUseVis start True, while mblnPnlHAPIVis starts
	''' False; CallShow reads mblnPnlHAPIVis to block a direct start.
	''' </summary>
	Private mblnOptAltMisGenVis As Boolean = True, mblnChkGapMisGenUseVis As Boolean = True, mblnPnlHAPIVis As Boolean
	Private mblnLblModVis(1) As Boolean
	Private mblnChkShowFormsVis(1) As Boolean, mblnChkShowOtherBlockVis(1) As Boolean, mblnChkShowOtherBlockFVis(1) As Boolean
	Private mblnChkAskSeplyVis(1) As Boolean, mblnChkShowRestVis(1) As Boolean, mblnLimitUseVis(1) As Boolean, mblnChkLimitFirstVis(1) As Boolean
	Private mblnLblAskVis(1) As Boolean, mblnLblShowAddVis(1) As Boolean
	Private mblnOptAltOtherEntriesVis As Boolean = True

	''' <summary>
	''' Per-index current direction character and the string of possible directions.
	''' </summary>
	Friend mchrDirecCur(1) As Char, mstrDirecPoss(1) As String

	''' <summary>
	''' Two-element control arrays filled in the constructor; index 0 takes the _0 or ...Wrd
	''' controls and index 1 the _1 or ...Phr controls.
	''' </summary>
	Private lblDirec(1) As Label, lblDirecBlock(1) As Label, cboDirec(1) As ComboBox
	Private lblMod(1) As Label
	Private pnlShowAdd(1) As Panel
	Private lblShowAdd(1) As Label
	Private pnlAsk(1) As Panel
	Friend chkShowRest(1) As CheckBox, chkShowForms(1) As CheckBox, chkShowOtherBlock(1) As CheckBox, chkShowOtherBlockF(1) As CheckBox
	Private lblAsk(1) As Label
	Friend chkAskSeply(1) As CheckBox
	Friend chkLimitUse(1) As CheckBox, chkLimitFirst(1) As CheckBox
	Private lblGapPerc(2) As Label
	Friend hsbGapPerc(2) As HScrollBar
	Private txtSuperTime(5) As TextBox
	Private lblSuperTimeUnit(5) As Label
	Private txtLimit(1) As TextBox

#End Region

	''' <summary>
	''' Runs InitializeComponent2 right after the designer setup, then fills the control arrays
	''' before anything reads them by index.
	''' </summary>
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		clsMonoProblem.InitializeComponent2(Me)

		' Without these assignments the arrays stay Nothing and any indexed access to them fails.
		lblDirec(0) = lblDirec_0
		lblDirec(1) = lblDirec_1
		lblDirecBlock(0) = lblDirecBlock_0
		lblDirecBlock(1) = lblDirecBlock_1
		cboDirec(0) = cboDirec_0
		cboDirec(1) = cboDirec_1
		lblMod(0) = lblMod_0
		lblMod(1) = lblMod_1
		pnlShowAdd(0) = pnlShowAddWrd
		pnlShowAdd(1) = pnlShowAddPhr
		pnlAsk(0) = pnlAskWrd
		pnlAsk(1) = pnlAskPhr
		lblShowAdd(0) = lblShowAdd_0
		lblShowAdd(1) = lblShowAdd_1
		chkShowRest(0) = chkShowRest_0
		chkShowRest(1) = chkShowRest_1
		chkShowForms(0) = chkShowForms_0
		chkShowForms(1) = chkShowForms_1
		chkShowOtherBlock(0) = chkShowOtherBlock_0
		chkShowOtherBlock(1) = chkShowOtherBlock_1
		chkShowOtherBlockF(0) = chkShowOtherBlockF_0
		chkShowOtherBlockF(1) = chkShowOtherBlockF_1
		lblAsk(0) = lblAsk_0
		lblAsk(1) = lblAsk_1
		chkAskSeply(0) = chkAskSeply_0
		chkAskSeply(1) = chkAskSeply_1
		chkLimitUse(0) = chkLimitUse_0
		chkLimitUse(1) = chkLimitUse_1
		chkLimitFirst(0) = chkLimitFirst_0
		chkLimitFirst(1) = chkLimitFirst_1
		lblGapPerc(0) = lblGapPerc_0
		lblGapPerc(1) = lblGapPerc_1
		lblGapPerc(2) = lblGapPerc_2
		hsbGapPerc(0) = hsbGapPerc_0
		hsbGapPerc(1) = hsbGapPerc_1
		hsbGapPerc(2) = hsbGapPerc_2
		txtLimit(0) = txtLimitWrd
		txtLimit(1) = txtLimitPhr
		txtSuperTime(0) = txtSuperTime0
		txtSuperTime(1) = txtSuperTime1
		txtSuperTime(2) = txtSuperTime2
		txtSuperTime(3) = txtSuperTime3
		txtSuperTime(4) = txtSuperTime4
		txtSuperTime(5) = txtSuperTime5
		lblSuperTimeUnit(0) = lblSuperTimeUnit_0
		lblSuperTimeUnit(1) = lblSuperTimeUnit_1
		lblSuperTimeUnit(2) = lblSuperTimeUnit_2
		lblSuperTimeUnit(3) = lblSuperTimeUnit_3
		lblSuperTimeUnit(4) = lblSuperTimeUnit_4
		lblSuperTimeUnit(5) = lblSuperTimeUnit_5

		' The X and Y field sizes receive identical arguments, so both axes behave the same.
		mTxtPuzzleFieldSizeX = New clsTxtNum(txtPuzzleFieldSizeX, True, True, True, 5, 200, 1, 10, 32, "", "", False, -1, False)
		mTxtPuzzleFieldSizeY = New clsTxtNum(txtPuzzleFieldSizeY, True, True, True, 5, 200, 1, 10, 32, "", "", False, -1, False)
		mTxtConWrongL = New clsTxtNum(txtConWrongL, True, False, False, 0, -1, 1, 10, 0, "", "", False, -1, False)
		mTxtConWrongR = New clsTxtNum(txtConWrongR, True, False, False, 0, -1, 1, 10, 0, "", "", False, -1, False)
		mTxtGapAddWrong = New clsTxtNum(txtGapAddWrong, True, True, False, 0, 300, 1, 10, 50, "", "", False, -1, False)
		mTxtGapFixAltNum = New clsTxtNum(txtGapFixAltNum, True, True, False, 2, 20, 1, 10, 5, "", "", False, -1, False)
		mTxtLimitWrd = New clsTxtNum(txtLimitWrd, True, True, False, 1, 99, 1, 10, 1, "", "", False, -1, False)
		mTxtLimitPhr = New clsTxtNum(txtLimitPhr, True, True, False, 1, 99, 1, 10, 1, "", "", False, -1, False)
		mTxtSuperTime(0) = New clsTxtNum(txtSuperTime0, True, True, False, 0.2F, 300, 1, 10, 4, "", "", False, -1, False)
		mTxtSuperTime(1) = New clsTxtNum(txtSuperTime1, True, True, False, 0.2F, 300, 1, 10, 4, "", "", False, -1, False)
		mTxtSuperTime(2) = New clsTxtNum(txtSuperTime2, True, True, False, 0.2F, 300, 1, 10, 4, "", "", False, -1, False)
		mTxtSuperTime(3) = New clsTxtNum(txtSuperTime3, True, True, False, 0, 3, 0.1F, 1, 0.5F, "", "", False, -1, False)
		mTxtSuperTime(4) = New clsTxtNum(txtSuperTime4, True, True, False, 0, 100, 0.1F, 1, 5, "", "", False, -1, False)
		mTxtSuperTime(5) = New clsTxtNum(txtSuperTime5, True, True, False, 0, 100, 0.1F, 1, 5, "", "", False, -1, False)

		Dim intCont As Integer
		' eintMode indexes both the wrapper arrays and the txtTime* controls, keeping them aligned
		' per learn mode.
		For intMode As Integer = 0 To 2
			Dim eintMode As genuLearnMode = CType(intMode, genuLearnMode)
			mTxtTimeAll(eintMode) = New clsTxtNum(txtTimeAll(eintMode), True, False, False, 1, 9999, 1, 10, 10, "", "", False, -1, False)
			' In Traz mode the vocabulary argument is 10 instead of 20, and the sentence argument
			' on the next line is 22 instead of 45.
			mTxtTimeVoc(eintMode) = New clsTxtNum(txtTimeVoc(eintMode), True, False, False, 1, 9999, 1, 10, IIfInt(eintMode = genuLearnMode.Traz, 10, 20), "", "", False, -1, False)
			mTxtTimeSent(eintMode) = New clsTxtNum(txtTimeSent(eintMode), True, False, False, 1, 9999, 1, 10, IIfInt(eintMode = genuLearnMode.Traz, 22, 45), "", "", False, -1, False)
		Next intMode
		mTxtMcnAlt = New clsTxtNum(txtMCnAlt, True, True, False, 1, 19, 1, 10, 4, "", "", False, -1, False)
		mNudConPairs = New clsTxtNum(nudConPairs, True, True, False, 2, 20, 1, 10, 8, "", "", False, -1, False)
		mNudViewPairs = New clsTxtNum(nudViewPairs, True, True, False, 1, 20, 1, 10, 8, "", "", False, -1, False)

		' Each list text holds its items separated by '#', and index 0 is selected.
		CboFill(cboLearnMode, Ty("Lernsystem#Prüfung§07138§"), 0)
		CboFill(cboDialect, Ty("Britisch#Amerikanisch§07139§"), 0)
		CboFill(cboPuzzleFieldForm, Ty("Quadratisch#Sechseckig#Achteckig§07140§"), 0)

		' Starts from EarlyInitializeDone and only becomes True at the end. Size and ClientSize
		' setters that run during construction therefore pass the earlier value to the scaling
		' helpers.
		mblnInitializeDone = EarlyInitializeDone()
		' Graph data is built with the system highlight colour.
		mGraphData = New clsGraphData(gColors(clsColors.menuType.SystemHighlight))
		mCurUnitOptCommon = Nothing
		' Both specific option slots start as Nothing until CallShow creates them.
		For intCont = 0 To 1
			mCurUnitOptSpecific(intCont) = Nothing
		Next intCont

		Ty(Me, ToolTip1, genuForm.Unit, Ty("Einstellungen für die Lektion§03945§"), clsUserInterface.menuResolveMode.FirstTime)
		lblMisGenWarn.Text = Ty("WARNUNG: Der Rechtschreibfehler- Generator zeigt falsch geschriebene V+n{{keywords}} an.§03946§") & " " & Ty("Diese Funktion ist nur sinnvoll, um zu überprüfen, wie sicher Ihre Rechtschreibung ist, nicht um Rechtschreibung zu trainieren!§03947§")
		lblDispSent.Text = Ty("Hinweis: Mit dem Menü 'Einstellungen / Optionen', Registerkarte 'Anzeige' können Sie einstellen, ob Beispielsätze sofort oder erst auf Wunsch angezeigt werden.§03948§")
		' The warning labels get their colours after NewColors runs, so the following assignments
		' are the values that remain.
		gColors.NewColors(Me, genuForm.Unit, clsColors.menuResolveMode.FirstTime)
		lblWarning.BackColor = gColors(clsColors.menuType.Warning)
		lblWarning.ForeColor = gColors(clsColors.menuType.WarningText)
		lblDispSent.BackColor = gColors(clsColors.menuType.Warning)
		lblDispSent.ForeColor = gColors(clsColors.menuType.WarningText)
		lblMisGenWarn.BackColor = gColors(clsColors.menuType.Warning)
		lblMisGenWarn.ForeColor = gColors(clsColors.menuType.WarningText)
		mblnInitializeDone = True
	End Sub

    '******************************************************************************************************************************************************************************
    Friend Function CallShow(ByVal vAct As clsAct, ByVal vblnTutUnit As Boolean, ByVal veintTrainType As genuTT, ByVal veintLearnMode As clsTaskFrame.menuLearnMode) As clsUnitOpt
        '--- Zeigt sich via ShowWithCmdGen an.
        '   Parameter: vAct: Aktion,
        '              vblnTutUnit: Soll für eine Lektion des Tutoriums geöffnet werden? (Dann wird der Trainer aktiviert.),
        '              veintTrainType: Für welchen Trainertyp soll die Einstellung geöffnet werden? (-->genuTT.None: die zuletzt gewählte)
        '   Rückgabe:  Einstellungen für die Lektion; Nothing: Abbruch. Gibt es nichts einzustellen, wird die Lektion sofort gestartet,
        '              ohne dass das Fenster angezeigt wird.
        Dim dt As DataColumn
        Dim intBlock As Integer, intCont As Integer, intLang As Integer
        Dim blnStartDirect As Boolean
        Dim strArg() As String

        '--- Konstanten und Kopien für Inhalte vorbereiten.
        mAct = vAct : mblnTutUnit = vblnTutUnit : mVF = vAct.mVF
        ' A fresh clsUnitOpt per call means options from an earlier call are never returned again;
        ' mAbfs then points at this object's mAbfs.
        mUnitOpt = New clsUnitOpt : mUnitOpt.mblnThisIsTutUnit = mblnTutUnit 'Gibt den Nicht-Tutoriums-Inhalten Zugriff aufs Tutorum
        mAbfs = mUnitOpt.mAbfs
        ' Holds the passed value, possibly genuTT.None, until the fallback chain below replaces
        ' it.
        meintCurTrainType = veintTrainType 'Initialisierung (nur CalcDataTypes gibt diesen Wert an die folgenden Methoden weiter)
        mblnCall_LearnModeTraz = (veintLearnMode = clsTaskFrame.menuLearnMode.Traz)
        If mblnCall_LearnModeTraz Then meintCurLearnMode = genuLearnMode.Traz
        If vblnTutUnit Then mTutSysGroup = mAct.mTutorial.SysGroup Else mTutSysGroup = Nothing
        ' Starts True, so the exception path and any path that does not clear it return Nothing.
        mblnCancel = True
        ' Receives the original veintTrainType, before the None fallback below is applied.
        CalcDataTypes(mAct.mVF, mAct, veintTrainType)
        cmdCheat.Visible = False
        cmdPrefs.Visible = gShow.Unit_Prefs
        Try
            '**** Titel:
            If mblnTutUnit Then
                ' The title depends on the selection: tutorial unit, exactly one filtered entry,
                ' or a count inserted as ~1 via Tx.
                SetFrmTitle(Me, genuForm.Unit, Ty("Einstellungen für die Tutoriumslektion§03949§"))
            ElseIf mAct.mOpt.mintFiltered = 1 Then
                SetFrmTitle(Me, genuForm.Unit, Ty("Einstellungen für eine einzelne Lektion. Auswahl: 1 V+eintrag§03950§"))
            Else
                ReDim strArg(0)
                strArg(0) = CultStr(mAct.mOpt.mintFiltered)
                SetFrmTitle(Me, genuForm.Unit, Tx(Ty("Einstellungen für eine einzelne Lektion. Auswahl: ~1 V+einträge§03951§"), strArg))
            End If
            ' Language 1 labels entry 4 and language 2 labels entry 5, through the index intLang +
            ' 3.
            For intLang = 1 To 2
                ReDim strArg(0)
                strArg(0) = mAct.mVF.Lang(intLang).Caption
                lblSuperTimeUnit(intLang + 3).Text = Tx(Ty("Sekunden / 100 Zeichen ~1§03934§"), strArg)
            Next


            ' For example, if the caller passes None and the action stores None, the vocabulary
            ' file's value is used. If that is also None, the user's value is tried, then the
            ' training default.
            If meintCurTrainType = genuTT.None Then
                '   Falls nicht angegeben, neuen Wert bestimmen.
                meintCurTrainType = mAct.mOpt.meintCurTrainType
                If meintCurTrainType = genuTT.None Then
                    meintCurTrainType = mVF.meintCurTrainType
                    If meintCurTrainType = genuTT.None Then meintCurTrainType = gUser.meintCurTrainType
                    If meintCurTrainType = genuTT.None Then meintCurTrainType = gTrainDef.meintCurTrainType
                End If
            End If
            ' ValidTrainType is the last guard after the chain, so meintCurTrainType holds
            ' whatever it returns before any option lookup.
            meintCurTrainType = ValidTrainType(CInt(meintCurTrainType), False) '   Falls immer noch Nothing angegeben (unwahrscheinlich, aber sicher ist sicher), auf SuT setzen.

            '**** Wesentliche Einstellungen (v.a. Zeiten etc.) ermitteln:
            mCurUnitOptCommon = New clsUnitOptCommon
            ' The first source whose options are active wins and is copied into a new object, so
            ' the dialog edits mCurUnitOptCommon rather than the source.
            If mAct.mOpt.mUnitOptCommon.IsActive Then
                mCurUnitOptCommon.CopyFrom(mAct.mOpt.mUnitOptCommon)
            ElseIf mVF.mUnitOptCommon.IsActive Then
                mCurUnitOptCommon.CopyFrom(mVF.mUnitOptCommon)
            ElseIf gUser.mUnitOptCommon.IsActive Then
                mCurUnitOptCommon.CopyFrom(gUser.mUnitOptCommon)
            Else
                mCurUnitOptCommon.CopyFrom(gTrainDef.mUnitOptCommon)
            End If
            For intCont = 0 To 1
                ' The same priority is applied separately for index 0 and 1, keyed by the resolved
                ' trainer type, so each index may come from a different source.
                mCurUnitOptSpecific(intCont) = New clsUnitOptSpecific(meintCurTrainType, intCont)
                If mAct.mOpt.mUnitOptSpecific(meintCurTrainType, intCont).IsActive Then
                    mCurUnitOptSpecific(intCont).CopyFrom(mAct.mOpt.mUnitOptSpecific(meintCurTrainType, intCont))
                ElseIf mVF.mUnitOptSpecific(meintCurTrainType, intCont).IsActive Then
                    mCurUnitOptSpecific(intCont).CopyFrom(mVF.mUnitOptSpecific(meintCurTrainType, intCont))
                ElseIf gUser.mUnitOptSpecific(meintCurTrainType, intCont).IsActive Then
                    mCurUnitOptSpecific(intCont).CopyFrom(gUser.mUnitOptSpecific(meintCurTrainType, intCont))
                Else
                    mCurUnitOptSpecific(intCont).CopyFrom(gTrainDef.mUnitOptSpecific(meintCurTrainType, intCont))
                End If
            Next intCont

            cboContBlock.Items.Clear()
            ' Example: if only flags 1 and 4 are True, the combo holds two elements and SetCbo
            ' selects the one for block 1.
            For intBlock = 0 To 5
                If mblnHasContBlock(intBlock) Then cboContBlock.Items.Add(New clsUnitContBlockElement(CType(intBlock, menuContBlock), meintCurTrainType))
            Next intBlock
            SetCbo(cboContBlock, 0)
			' The counter is raised only for the duration of ToCbo and lowered right after, so it
			' returns to its previous value.
			mintChanging = mintChanging + 1
			gLearnSystems.ToCbo(cboLearnSys, mTutSysGroup)
			mintChanging = mintChanging - 1

            '**** Listen füllen: Zuordnung -----------------------------------------------------------------------------------------------------------------------------------------------------
            lstCatMatch.Items.Clear()
            ' Selection reference columns contribute the name of their referenced table. Numeric,
            ' text and attribute selection columns contribute their own name, and every other
            ' field type is skipped.
            For Each dt In mVF.mdtabVoc.Columns
                Select Case mVF.GetFieldType(dt)
                    Case genuFT.SelRef
                        lstCatMatch.Items.Add(clsVF.TableOfIDRefColumn(dt.ColumnName))
                    Case genuFT.SelNum, genuFT.SelText, genuFT.SelAttr
                        lstCatMatch.Items.Add(dt.ColumnName)
                End Select
            Next dt

            ' Called after the options and lists are prepared, since the option values are taken
            ' from the resolved objects above.
            OptionsSet(True)
            ' The colon puts both SetChk calls under the If, so the capitals box is cleared only
            ' when style sensitivity is suggested.
            If mblnSuggestStyleSens Then SetChk(chkPuzzleStyleSens, True) : SetChk(chkPuzzleCapitals, False)
            ' Only non-tutorial units reset this flag.
            If mblnTutUnit = False Then gNotify.Training_mblnCheat = False 'Möglicherweise angefallenes Lektionsende-genuTraining (mblnCheat) kann nun abgeschlossen werden.

        Catch exp As Exception
            ' Any failure while preparing the dialog reports the error and returns Nothing without
            ' showing the form.
            ErrorMsg(genuErrorLevel.Medium, exp, "", Ty("Fehler{{error}} bei der Vorbereitung der Lektion§03965§"))
            Return Nothing
        End Try

        '--- Fenster anzeigen.
        ShowControls()
        ' The first remaining tab is selected, so the single-tab test below sees tpgContent when
        ' it is the only page.
        If tabUnit.TabPages.Count > 0 Then tabUnit.SelectedTab = tabUnit.TabPages(0)

        blnStartDirect = False
        ' A direct start needs the content tab to be the only page and no visible control offering
        ' a choice. For example, with a visible content panel and two blocks in cboContBlock, the
        ' dialog is shown. All operands use And, so every comparison is evaluated.
        If tabUnit.TabPages.Count = 1 And tabUnit.SelectedTab Is tpgContent Then 'Nur noch "Inhalte".
            '   Geht, wenn keiner der anderen Tabs angezeigt wird.
            blnStartDirect = True
            If mblnPnlContVis = True And cboContBlock.Items.Count <> 1 Then blnStartDirect = False
            If mblnDirecVis(0) = True And cboDirec(0).Items.Count <> 1 Then blnStartDirect = False
            If mblnDirecVis(1) = True And cboDirec(1).Items.Count <> 1 Then blnStartDirect = False
            If mblnPnlLearnModeVis Or mblnPnlHAPIVis Or mblnPnlPuzzleFormVis Or mblnPnlPuzzleSizeVis Then blnStartDirect = False
            If mblnLblWarningVis Then blnStartDirect = False
        End If

        If blnStartDirect = False Then
            gfrmFrame.ShowWithCmdGen(Me, genuForm.Unit)
        Else
            ' A failed direct start keeps the call cancelled, so Nothing is returned.
            If StartUnit() = False Then mblnCancel = True
        End If

        ' mUnitOpt is returned only when mblnCancel is False at this point.
        If mblnCancel Then Return Nothing Else Return mUnitOpt

    End Function

#Region "Event Methods"

	''' <summary>
	''' Hides the base Size so every assignment first passes through SetAutoScaleModeOfSize with the
	''' current mblnInitializeDone, then reaches the base property.
	''' </summary>
	Public Overloads Property Size() As System.Drawing.Size
		Set(ByVal Value As System.Drawing.Size)
			SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.Unit, False)
			MyBase.Size = Value
		End Set
		Get
			Size = MyBase.Size
		End Get
	End Property

	''' <summary>
	''' Works like Size, but routes through the client-size scaling helper.
	''' </summary>
	Public Overloads Property ClientSize() As System.Drawing.Size
		Set(ByVal Value As System.Drawing.Size)
			SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.Unit, False)
			MyBase.ClientSize = Value
		End Set
		Get
			ClientSize = MyBase.ClientSize
		End Get
	End Property

	Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
		' Passes each activation to the shared form handler under the Unit form id.
		BTFActivated(Me, genuForm.Unit)
	End Sub

	''' <summary>
	''' After the shared handler runs, the cursor is reset, the help topic is set for this form, and
	''' focus moves to cmdStartUnit.
	''' </summary>
	Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        BTFShown(Me, genuForm.Unit)
        MousePointerDefault()
		gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

		SecureSetFocus(cmdStartUnit)
	End Sub

#End Region

End Class
