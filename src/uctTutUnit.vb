' Shows the current tutorial unit and lets the user size it, skip it, give it up or leave for the
' filter screens. CallShow stores the act, its mVF and its tutorial and hands the control to
' gfrmFrame; FormShown then runs ActivateForm, which loads the tutorial results through mAct,
' shows the state and, when gNotify.TutUnit_mblnNextUnit is set, calls NextUnit. NextUnit asks
' mTutorial for the next unit: the Leitner model uses the new and repeat counts, and the other
' models use the unit size. It then builds the chapter directory in picChapDir and draws the box
' graph in picBox through RefreshGraph. The counter mintChanging makes the input and scroll
' handlers return while the control changes its own controls. mblnShowTutEnd lets a caller run
' TutEnd after the showing path has returned, instead of in the middle of it.
#Region "Option"
Option Strict On
Option Explicit On
#End Region

Friend Class uctTutUnit
    Inherits System.Windows.Forms.UserControl
    '========================================================================================
    Private Const meintForm As genuForm = genuForm.TutUnit
    '-----------------------------------------------------------------------------------------
    Private mblnInitializeDone As Boolean
    ''' <summary>
    ''' Created in New for genuForm.TutUnit with a Frame parent kind. UIChanged writes its Title.
    ''' </summary>
    Friend mUctInfo As clsUctInfo

    ''' <summary>
    ''' Set by CallShow and cleared by cmdBack_Click. Most handlers use it without a Nothing check.
    ''' </summary>
    Private mAct As clsAct
    Private mVF As clsVF
    ''' <summary>
    ''' Must be the same object as mAct.mTutorial when ActivateForm runs, or ActivateForm reports
    ''' UnexpectedCase. The ActivateForm overload is the only other place that replaces it.
    ''' </summary>
    Private mTutorial As clsTutorial
    ''' <summary>
    ''' Pixel widths for pnlTutUnit. frmTutUnit_Layout passes both through NewWidth and keeps the
    ''' panel width between the minimum and this value.
    ''' </summary>
    Private Const mintPNL_TUT_UNIT_WIDTH_PX As Integer = 649
    Private Const mintPNL_TUT_UNIT_WIDTH_MIN_PX As Integer = 400
    ''' <summary>
    ''' Upper limit for the three number boxes. ShowState also caps mTxtSel.msngMaxValue at this
    ''' value.
    ''' </summary>
    Private Const mintTUT_UNIT_SIZE_MAX As Integer = 1000
    Private Const mintTUT_UNIT_SIZE_PREF As Integer = 30
    ''' <summary>
    ''' Set by NextUnit when a unit cannot be built while the form is being activated. CallShow, the
    ''' ActivateForm overload and cmdTutUnitOpt_Click check it afterwards and run TutEnd.
    ''' </summary>
    Private mblnShowTutEnd As Boolean
    Private mTxtSel As clsTxtNum
    Private mTxtNewVocs As clsTxtNum
    Private mTxtRepeatVocs As clsTxtNum
    ''' <summary>
    ''' Caches the box count and picBox client size used by its last Calc, so RefreshGraph
    ''' recalculates only when one of them changes.
    ''' </summary>
    Private mGraphData As clsGraphData
    ''' <summary>
    ''' Per-box counts drawn by picBox_Paint. mblnVisible is cleared whenever the graph must not be
    ''' shown.
    ''' </summary>
    Private mGraphState As New clsGraphState
    Private mChapDirs As clsChapDirs
    Private mblnPicChapDirActive As Boolean
    ''' <summary>
    ''' Counts confirmed skips since the last FormShown. The skip question is asked while this is
    ''' below 2, so the first two skips ask and the third goes through without a question.
    ''' </summary>
    Private mintSkipWarning As Integer
    ''' <summary>
    ''' Re-entry counter. Code that changes controls itself raises it and lowers it again, and the
    ''' text box, skip, filter and scroll handlers return while it is above 0. Every early exit in
    ''' ActivateForm lowers it before leaving.
    ''' </summary>
    Private mintChanging As Integer
    Private mblnChanging As Boolean
    '
    '
    Public Sub New()
        InitializeComponent()
        ' Funktionen der Erweiterungsdateien 'clsMonoProblem.vb':
        clsMonoProblem.InitializeComponent2(Me)
        '
        mblnInitializeDone = EarlyInitializeDone()
        ' The two Leitner boxes below pass 0 where this box passes 1. They start from 5 and 0
        ' where this box starts from mintTUT_UNIT_SIZE_PREF.
        mTxtSel = New clsTxtNum( _
                    txtSel, True, False, False, 1, mintTUT_UNIT_SIZE_MAX, 1, 10, mintTUT_UNIT_SIZE_PREF)
        mTxtNewVocs = New clsTxtNum( _
                    txtNewVocs, True, False, False, 0, mintTUT_UNIT_SIZE_MAX, 1, 10, 5)
        mTxtRepeatVocs = New clsTxtNum( _
                    txtRepeatVocs, True, False, False, 0, mintTUT_UNIT_SIZE_MAX, 1, 10, 0)
        mGraphData = New clsGraphData(gColors(clsColors.menuType.SystemHighlight))
        mChapDirs = New clsChapDirs(clsChapDirs.menuDirType.ChapDir, picChapDir, vsbChapDir)
        mUctInfo = New clsUctInfo( _
                        Me, genuForm.TutUnit, clsUctInfo.menuParentForm.Frame, "", Nothing)
        ' Both run in their first-time modes before mblnInitializeDone is set. ColorsChanged
        ' therefore skips the graph refresh, which happens only in RefreshFromTag mode.
        UIChanged(clsUserInterface.menuResolveMode.FirstTimeStoreIDs)
        ColorsChanged(clsColors.menuResolveMode.FirstTimeStoreColors)
        ' From here on, ExitLayout lets the layout handlers run and vsbChapDir_ValueChanged react,
        ' unless EarlyInitializeDone had already returned True.
        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Stores the act and the objects taken from it before the control is shown, because the
    ''' activation path reads mAct and mTutorial.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct)
        mAct = vAct
        mVF = vAct.mVF
        mTutorial = vAct.mTutorial
        cmdCheat.Visible = False
        ' Reset before showing, so that only a NextUnit failure raised while ShowWithCmdGen runs
        ' triggers TutEnd below.
        mblnShowTutEnd = False
        gfrmFrame.ShowWithCmdGen(Me, genuForm.TutUnit)
        If mblnShowTutEnd Then TutEnd()
    End Sub

    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' The auto-scale helper is told whether construction has finished before the base size
            ' changes. The ClientSize setter below does the same.
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.TutUnit)
            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.TutUnit)
            MyBase.ClientSize = Value
        End Set
    End Property

    Friend Sub UIChanged(ByVal veintMode As clsUserInterface.menuResolveMode)
        mUctInfo.Title = Ty("Tutor§07127§")
        Ty(Me, ToolTip1, genuForm.TutUnit, veintMode)
    End Sub

    ''' <summary>
    ''' Applies the palette to the whole control, then recolours the buttons and picChapDir
    ''' explicitly.
    ''' </summary>
    Friend Sub ColorsChanged(ByVal veintMode As clsColors.menuResolveMode)
        gColors.NewColors(Me, genuForm.TutUnit, veintMode)
        cmdTutor.BackColor = gColors(clsColors.menuType.SystemHighlight)
        cmdTutor.ForeColor = gColors(clsColors.menuType.SystemHighlightText)
        cmdChapDir.BackColor = gColors(clsColors.menuType.SystemControl)
        cmdChapDir.ForeColor = gColors(clsColors.menuType.SystemControlText)
        cmdCrit.BackColor = gColors(clsColors.menuType.SystemControl)
        cmdCrit.ForeColor = gColors(clsColors.menuType.SystemControlText)
        picChapDir.BackColor = gColors(clsColors.menuType.ChapDir)
        ' When the palette is refreshed while visible, the cached box count is set to 0.
        ' RefreshGraph then finds it differs from TutSys.mintNBox (for example 0 against 5) and
        ' recalculates mGraphData with picBox's new back colour.
        If veintMode = clsColors.menuResolveMode.RefreshFromTag And Me.Visible Then
            '
            ' Box-Info ganz löschen
            mGraphData.mintNBox = 0
            RefreshGraph()
            Me.Refresh()
        End If
    End Sub

    Friend Sub ProgramLevelChanged()
        ShowControls()
    End Sub

    ''' <summary>
    ''' Resetting the counter makes the skip question appear again for the first two skips after
    ''' each showing.
    ''' </summary>
    Friend Sub FormShown()
        BTFShown(Me, meintForm)
        mintSkipWarning = 0
        ActivateForm()
    End Sub

    'Überladung
    Friend Sub ActivateForm(ByVal vActWithChangedTutorial As clsAct)
        ' Only the tutorial is replaced; mAct stays. The given act's tutorial must therefore be
        ' the one mAct.mTutorial now holds, or ActivateForm reports UnexpectedCase.
        mTutorial = vActWithChangedTutorial.mTutorial
        ActivateForm()
        If mblnShowTutEnd Then
            mblnShowTutEnd = False
            TutEnd()
        End If
    End Sub

    Private Sub ActivateForm()
        ' Keeps the picBox and picChapDir layout handlers from using the old directory until
        ' NextUnit rebuilds it.
        mblnPicChapDirActive = False
        If mTutorial IsNot mAct.mTutorial Then
            UnexpectedCase()
        End If
        MousePointerHourglass()
        ' Raised for the whole activation so the text box Validating handlers do not call NextUnit
        ' while focus moves to picChapDir below.
        mintChanging += 1
        SecureSetFocus(picChapDir)
        ' The cheat flag set by cmdCheat_Click lasts only until the next activation.
        gNotify.Training_mblnCheat = False
        ' When a new unit is about to be built, the title is reset and lblDone cleared before the
        ' Refresh, so the old unit's text is not shown during loading.
        If gNotify.TutUnit_mblnNextUnit Then
            ShowTitle(mAct)
            lblDone.Text = ""
        End If
        Me.Refresh()

        ' A negative load result ends the activation: the error is shown, the act's selection form
        ' is switched to Filter, and nothing further is displayed. Zero and positive results fall
        ' through.
        Select Case mAct.LoadTutResultsAndTutorial()
            Case Is < 0
                MsgBoxWithProgramTitle(Ty( _
                        "Fehler{{error}} beim Laden des Tutoriums!§03818§"))
                mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Filter
                MousePointerDefault()
                mintChanging -= 1
                Exit Sub
        End Select
        gfrmFrame.TutPicShow(mTutorial)
        ' True clears the box graph. It is drawn again by NextUnit or RefreshGraph below.
        ShowState(True)
        If gNotify.TutUnit_mblnNextUnit Then
            gNotify.TutUnit_mblnNextUnit = False
            ' The tutorial was just loaded, so NextUnit does not load it again. Passing True makes
            ' a failure set mblnShowTutEnd instead of calling TutEnd. In that case activation
            ' stops here without remarks or saving.
            NextUnit(True, True)
            If mblnShowTutEnd Then
                MousePointerDefault()
                mintChanging -= 1
                Exit Sub
            End If
        Else
            RefreshGraph()
        End If
        ' Remarks appear at most once per login session: only when the session of the last remark
        ' is older than gUser.mintSessionAtLogin.
        If gWinOpt.mblnTuUnShowRemarks _
            And mAct.mOpt.mintSessionOfLastTutRemark < gUser.mintSessionAtLogin Then
            gfrmFrame.TutShowRemark()
        End If
        mAct.SaveVFOpt(False)
        '
        MousePointerDefault()
        mintChanging -= 1
    End Sub

    ''' <summary>
    ''' Nothing gives the generic caption used while hidden, or an empty one. With an act, the
    ''' caption is either the generic lesson text or mAct's folder and file name joined by the ~1 -
    ''' ~2 pattern.
    ''' </summary>
    Private Sub ShowTitle(ByVal vAct As clsAct)
        If vAct Is Nothing Then
            If gShow.TutUnit_UnitNumber Then
                lblNextUnit.Text = Ty("Tutoriums-Lektion§03827§")
            Else
                lblNextUnit.Text = ""
            End If
        ElseIf gShow.TutUnit_UnitNumber Then
            lblNextUnit.Text = Ty("Tutoriums-Lektion§03817§")
        Else
            lblNextUnit.Text = Tx( _
                        Ty("~1 - ~2§08421§"), _
                        mAct.mstrFolder, mAct.FileWithoutSuffix(True))
        End If
    End Sub

    ''' <summary>
    ''' CloseForm loads and saves before mAct and mVF are cleared, because it needs both. The frame
    ''' then saves and disposes and returns to menu step 2.
    ''' </summary>
    Friend Sub cmdBack_Click()
        ValidateControls(Me)
        CloseForm()
        mAct = Nothing
        mVF = Nothing
        gfrmFrame.SaveVFOptAndDispose()
        gfrmFrame.SetMenuStep(False, 2, False)
    End Sub

    ''' <summary>
    ''' Opens the tutorial start form with the entries currently in the tutorial, then reactivates
    ''' this control with whatever the start form changed.
    ''' </summary>
    Private Sub cmdChangeTut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeTut.Click
        Dim objSelection As clsSelection
        Dim blnEntryExists() As Boolean
        Dim intVocID As Integer
        '
        If mintChanging > 0 Then Exit Sub
        ' Reloaded first so that mAct.mTutResults reflects the stored state before the selection
        ' is built from it.
        mAct.LoadTutResultsAndTutorial()
        '
        ' Selection definieren: Nicht gefilterte (evtl. lernsystemstörende)
        ' V+Ids, die aber zur Laufzeit für das Training zugelassen sind:
        objSelection = New clsSelection
        ' Indexed by VocID from 1 to mVF.mintVocIDMax. IDs without an entry are skipped.
        blnEntryExists = mVF.EntryExistsArray()
        For intVocID = 1 To mVF.mintVocIDMax
            If Not blnEntryExists(intVocID) Then Continue For
            Dim objTutResult As clsTutResult
            objTutResult = mAct.mTutResults.ItemOfVocID(intVocID, False)
            If objTutResult Is Nothing Then Continue For
            ' Example: with IDs 1 to 4, where 2 has no entry and 3 is new, only 1 and 4 can be
            ' added, and only if each has a result that is not out. Count is then 2.
            If objTutResult.IsNew _
                Or objTutResult.IsOut Then Continue For
            objSelection.Add(mVF, intVocID)
        Next intVocID
        blnEntryExists = Nothing
        '
        mAct.mOpt.mintFiltered = objSelection.Count
        gStatus.mintSelected = objSelection.Count
        MousePointerHourglass()
        If gShow.TutStartComplex Then
            frmTutStart.CallShow(mAct, False, objSelection, mTutorial.Model)
        ElseIf gShow.TutStartSimple Then
            frmTutStartSimple.CallShow(mAct, False, objSelection, mTutorial.Model)
        Else
            UnexpectedCase()
        End If
        '
        ActivateForm()
    End Sub

    ''' <summary>
    ''' Saves through CloseForm, then opens the filter screen on its chapter tab. Tab index 0
    ''' matches ChapDir here, and cmdCrit_Click uses 1 for Crit.
    ''' </summary>
    Friend Sub cmdChapDir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChapDir.Click
        If mintChanging > 0 Then Exit Sub
        ValidateControls(Me)
        CloseForm()
        '
        mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Filter
        mAct.mOpt(uctFilter.menuClient.Frame) = clsVFUserOpt.menuSelectionTab.ChapDir
        gWinOpt.mshoFiltFilterTab = 0
        gfrmFrame.SetMenuStep(False, 3, False)
    End Sub

    Private Sub cmdCheat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCheat.Click
        ' Read by the training code. ActivateForm clears it again.
        gNotify.Training_mblnCheat = True
    End Sub

    Friend Sub cmdCrit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCrit.Click
        If mintChanging > 0 Then Exit Sub
        ValidateControls(Me)
        CloseForm()
        '
        mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Filter
        mAct.mOpt(uctFilter.menuClient.Frame) = clsVFUserOpt.menuSelectionTab.Crit
        gWinOpt.mshoFiltFilterTab = 1
        gfrmFrame.SetMenuStep(False, 3, False)
    End Sub

    ''' <summary>
    ''' Ends the tutorial for good after a Yes/No question whose default button is No. Any answer
    ''' but Yes leaves everything unchanged.
    ''' </summary>
    Friend Sub GiveUp()
        Dim strText As String
        '
        If mintChanging > 0 Then Exit Sub

        ' MsgBox-Text erzeugen:
        strText = Ty( _
                    "Warnung: Mit dieser Funktion wird das Tutorium endgültig abgeschlossen " & _
                    "und ausgewertet.§03819§") & " "
        strText &= Ty( _
                    "Es kann später nicht mehr fortgesetzt werden!§03820§") & vbNewLine & vbNewLine
        strText &= Ty( _
                    "Möchten Sie das Tutorium wirklich aufgeben?§03821§")
        '
        ' MsgBox anzeigen
        If MsgBoxNormal(strText, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, _
                        Ty("Tutorium aufgeben§03822§")) <> MsgBoxResult.Yes Then Exit Sub
        ' The results are reloaded before TutEnd so the tutorial is closed from the stored state.
        mAct.LoadTutResultsAndTutorial()
        TutEnd()
    End Sub

    ''' <summary>
    ''' Skips the pending unit, saves, checks the calendar and builds the next unit without ending
    ''' the form activation.
    ''' </summary>
    Private Sub cmdSkip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSkip.Click
        Dim intVocID As Integer
        Dim objFilterSort As clsFilterSort
        Dim objAbfEvals As clsAbfEvals
        '
        If mintChanging > 0 Then Exit Sub
        '
        ' MsgBox-Text...:
        If mintSkipWarning < 2 Then
            Dim strText As String = Ty( _
                    "Wenn Sie eine Lektion überspringen, geht der Tutor davon aus, dass Sie " & _
                    "alle V+einträge dieser Lektion gut beherrschen, und rückt diese V+einträge " & _
                    "im Tutorsystem jeweils ein Feld weiter.§03823§") & vbNewLine & vbNewLine
            strText &= Ty( _
                    "Sind Sie sicher, dass Sie die anstehende Tutoriums-Lektion überspringen " & _
                    "möchten?§03824§")
            ' MsgBox anzeigen:
            If MsgBoxNormal( _
                    strText, MsgBoxStyle.YesNoCancel, Ty("Lektion überspringen§03825§")) _
                    <> MsgBoxResult.Yes Then Exit Sub
        End If
        mintSkipWarning += 1
        '
        MousePointerHourglass()
        'FilterSorts abgleichen, aber nur FilterSort.Filter ändern, nicht Sort!
        mVF.CalcVocIDMax()
        mTutorial.SetFilter(mAct.mFilterSorts)
        ' objAbfEvals definieren:
        objAbfEvals = New clsAbfEvals
        ' Collects every VocID whose FilterSort has Filter set after SetFilter, that is, the
        ' current unit's entries. IDs without a FilterSort are ignored.
        For intVocID = 1 To mVF.mintVocIDMax
            objFilterSort = mAct.mFilterSorts.ItemOfVocID(intVocID, False)
            If (objFilterSort Is Nothing) Then Continue For
            If Not objFilterSort.Filter Then Continue For
            objAbfEvals.Add(intVocID)
        Next intVocID
        ' Ergebnis der Selection, die den Kapiteltabs zu Grunde liegt, übernehmen:
        mTutorial.WriteToAsk(objAbfEvals, False, 1, False)
        '
        ' Vok+Opt speichern:
        mAct.SaveVFOpt(True)
        '
        gTutor.CheckCalendar(gUser.mstrPathTrain, gUser.mstrName)
        '
        ' Anzeige Progress und Kalender updaten:
        ShowState(False)
        ' NextUnit-Dir und aktuellen Kalender anzeigen
        NextUnit(True, False)
    End Sub

    ''' <summary>
    ''' Returns whether the current unit has entries. Other code decides from this whether the
    ''' selection is used.
    ''' </summary>
    Friend Function MakeSelection() As Boolean
        ValidateControls(Me)
        SecureSetFocus(cmdTutor)
        MousePointerHourglass()
        ' For the non-Leitner models, the typed size is kept as the user's unit size only below
        ' the box maximum. Example: ShowState set the maximum to MinInt(120, 1000) = 120; typing
        ' 80 stores 80, typing 120 stores nothing.
        If mTutorial.Model <> clsTutorial.menuModel.Leitner _
            AndAlso mTxtSel.ToInt < CInt(mTxtSel.msngMaxValue) Then mTutorial.UsersUnitSize = mTxtSel.ToInt
        mAct.SaveVFOpt(True)
        gStatus.mintSelected = mTutorial.UnitSelCount
        gStatus.mstrTopic = lblNextUnit.Text
        gStatus.Show(mAct, gUser)
        ' An empty Leitner unit gets a message and focus on txtNewVocs. The function still returns
        ' False.
        If mTutorial.UnitSelCount = 0 _
            AndAlso mTutorial.Model = clsTutorial.menuModel.Leitner Then
            MsgBoxWithProgramTitle( _
                    Ty("Bitte stellen Sie ein, wie viele V+einträge Sie neu aufnehmen " & _
                            "oder wiederholen möchten!§03826§"))
            SecureSetFocus(txtNewVocs)
        End If
        Return mTutorial.UnitSelCount > 0
    End Function

    Friend Sub PreOutputFrame(ByVal vSelection As clsSelection)
        ValidateControls(Me)
        ' Fills the given selection from the filter state and gives it the current unit title as
        ' caption.
        vSelection.GetFromFilter(mVF, mAct, False)
        vSelection.mstrCaption = lblNextUnit.Text
    End Sub

    '''''''''''''''''''''''''''''''' Alle Forms: ''''''''''''''''''''''''''''''

    Private Sub pnlTarget_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTarget.MouseMove
        ' Moving over areas other than picStatus resets the two "do next" labels through
        ' mTutorial. picStatus_MouseMove calls StatusMove instead.
        mTutorial.StatusReset(lblDoNextCapt, lblDoNext)
    End Sub

    Friend Sub frmTutUnit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Keys are passed to the frame's common key handling.
        gfrmFrame.GenKeyPress(e, False)
    End Sub

    Friend Sub frmTutUnit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub

    Friend Sub frmTutUnit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
    End Sub

    Private Sub frmTutUnit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        mTutorial.StatusReset(lblDoNextCapt, lblDoNext)
    End Sub

    ''' <summary>
    ''' Builds the next unit and shows it. The Boolean flags tell it whether to reload the tutorial
    ''' and whether a failure ends the tutorial now or through mblnShowTutEnd.
    ''' </summary>
    Private Sub NextUnit(ByVal vblnTutorialJustLoaded As Boolean, ByVal vblnFromActivated As Boolean)
        ' Static in an instance method is kept per instance. It blocks a nested NextUnit from the
        ' handlers it triggers, and both exits reset it.
        Static sblnNextUnitRunning As Boolean
        Dim blnSuccess As Boolean
        '
        If sblnNextUnitRunning Then Exit Sub
        sblnNextUnitRunning = True
        If Not vblnTutorialJustLoaded Then
            mAct.LoadTutResultsAndTutorial()
        End If
        ' Beginnt mit dem jeweils frühesten Balken-Typ:
        If mTutorial.AdvanceTutPos Then mAct.SaveVFOpt(True)
        '
        Dim eintSort As clsChapDirs.menuGroupByTut
        '
        Dim intZero As Integer = 0
        '
        If mTutorial.Model = clsTutorial.menuModel.Leitner Then
            blnSuccess = mTutorial.NextUnit( _
                    mTxtNewVocs.ToInt, mTxtRepeatVocs.ToInt, intZero, _
                    gWinOpt, gLearnSystems, lblNextUnit)
        Else
            blnSuccess = mTutorial.NextUnit( _
                    mTxtSel.ToInt, intZero, gWinOpt, gLearnSystems, lblNextUnit)
        End If

        ' Sobald eine gültige Auswahl getroffen wurde, ist der Button sichtbar.
        cmdChangeTut.Visible = True
        ' No unit could be built. During activation TutEnd is deferred to the caller through
        ' mblnShowTutEnd; otherwise it runs immediately.
        If Not blnSuccess Then
            If vblnFromActivated Then
                mblnShowTutEnd = True
            Else
                TutEnd()
            End If
            sblnNextUnitRunning = False
            Exit Sub
        End If
        ' The ID range and filter flags are refreshed before the chapter directory is built from
        ' them.
        mVF.CalcVocIDMax()
        mTutorial.SetFilter(mAct.mFilterSorts)
        If gWinOpt.mblnTuUnGroupByTutBox Then
            eintSort = clsChapDirs.menuGroupByTut.SupplyAndBox
        Else
            eintSort = clsChapDirs.menuGroupByTut.None
        End If
        ' Raised while the directory is rebuilt and the scroll bar is reset, so
        ' vsbChapDir_ValueChanged ignores the Value change below.
        mintChanging += 1
        mChapDirs.Create( _
                            0, 100, 0, 9999, 0, 999, True, gWinOpt.mblnFiltShowId, _
                            mVF, mAct, gUser.mTrainResults, gWinOpt, _
                            eintSort, gWinOpt.mblnTuUnGroupByChapters, _
                            clsChapDirs.menuPreSelect.CurTutSelection)
        ' Option values 0 to 2 are passed on as a level, 3 and 4 open the chapters with False and
        ' True, and any other value opens nothing.
        Select Case gWinOpt.mintTuUnChapDirOpen
            Case 0 To 2
                mChapDirs.OpenChaps(False, gWinOpt.mintTuUnChapDirOpen)
            Case 3
                mChapDirs.OpenChaps(False)
            Case 4
                mChapDirs.OpenChaps(True)
        End Select
        mChapDirs.CalcDirPos(False, True, gDirStyles)
        vsbChapDir.Value = vsbChapDir.Minimum
        mintChanging -= 1
        If ShowChapDir() Then mChapDirs.RefreshVsbChapDir(False, True, mblnChanging, gDirStyles)
        ' Setting blnMade lets the paint and mouse handlers of picChapDir use the directory.
        ' mblnPicChapDirActive lets the layout handlers refresh it.
        mChapDirs.blnVisible = True
        mChapDirs.blnMade = True
        picChapDir.Invalidate()
        mblnPicChapDirActive = True
        '
        mAct.mOpt.mintFiltered = mTutorial.UnitSelCount
        gStatus.mintSelected = mTutorial.UnitSelCount
        gStatus.Show(mAct, gUser)
        '
        RefreshGraph()
        '
        MousePointerDefault()
        sblnNextUnitRunning = False
    End Sub

    ''' <summary>
    ''' Layout events that arrive before construction has finished are ignored.
    ''' </summary>
    Private Function ExitLayout() As Boolean
        If Not mblnInitializeDone Then Return True
        '
        Return False
    End Function

    Private Sub frmTutUnit_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        Dim intPnlTutUnitWidth As Integer
        '
        If ExitLayout() Then Exit Sub
        If Not LayoutAffectsControl(e, Me) Then Exit Sub
        ' Höhe setzen
        pnlTutUnit.Height = Me.ClientRectangle.Height - pnlTutUnit.Top - Pix(1)
        ' Breite setzen:
        intPnlTutUnitWidth = MinMaxInt( _
                Me.ClientRectangle.Width - pnlTutUnit.Left, _
                NewWidth(mintPNL_TUT_UNIT_WIDTH_MIN_PX, gfrmFrame, True), _
                NewWidth(mintPNL_TUT_UNIT_WIDTH_PX, gfrmFrame, True))
        If pnlTutUnit.Width <> intPnlTutUnitWidth _
            Then pnlTutUnit.Width = intPnlTutUnitWidth
        '
        mintChanging += 1
        ShowControls()
        lblNextUnit.BringToFront()
        mintChanging -= 1
    End Sub

    ''' <summary>
    ''' Once NextUnit has built the directory, a resize of picChapDir refreshes its scroll bar and
    ''' repaints it.
    ''' </summary>
    Private Sub picChapDir_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles picChapDir.Layout
        If ExitLayout() Then Exit Sub
        If Not LayoutAffectsControl(e, picChapDir) Then Exit Sub
        mintChanging += 1
        If mblnPicChapDirActive AndAlso mChapDirs IsNot Nothing Then
            If ShowChapDir() Then
                mChapDirs.RefreshVsbChapDir(False, True, mblnChanging, gDirStyles)
                picChapDir.Invalidate()
            End If
        End If
        mintChanging -= 1
    End Sub

    Private Sub lblCalendar_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblCalendar.MouseMove
        mTutorial.StatusReset(lblDoNextCapt, lblDoNext)
    End Sub

    Private Sub lblDoMove_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' nur von Testsystem verwendet
    End Sub

    Private Sub picChapDir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picChapDir.Click
        ' von Databox-Mitte geerbt
    End Sub

    Private Sub picChapDir_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picChapDir.MouseDown
        ' Mouse input is forwarded only after NextUnit has built the directory.
        If mChapDirs.blnMade Then
            mChapDirs.pic_MouseDown(sender, e, gDirStyles, mblnChanging, False)
        End If
    End Sub

    Private Sub picChapDir_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picChapDir.MouseEnter
        ' bewirkt ungewolltes Ermitteln testKeys_GotFocus, beim Klicken auf vsb_ValueChanged
        ' demnach auch Aufruf von Dir.ShowTrainItem freq. Current -> Programmabsturz ???
        ' bewirkt beim Öffnen eines SubDir von MouseDown, dass der Inhalt im Eintragsfenster (Infos) gelöscht
        ' wird, da TrainItem2 = TrainItem gesetzt wird. GGF. Sort = None und is ChapDir.New setzen if ChapDir.TrainItem,
        ' TrainItem vergleichen ???
        If gfrmFrame.ContainsFocus Then SecureSetFocus(vsbChapDir)
    End Sub

    Private Sub picChapDir_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picChapDir.MouseMove
        mTutorial.StatusReset(lblDoNextCapt, lblDoNext)
        If mChapDirs.blnMade Then
            mChapDirs.pic_MouseMove(sender, e, gDirStyles, False, gWinOpt.mblnFiltStatsLeft, mblnChanging, ToolTip1)
        End If
    End Sub

    Private Sub picBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picBox.MouseMove
        mTutorial.StatusReset(lblDoNextCapt, lblDoNext)
    End Sub

    Private Sub picStatus_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picStatus.MouseMove
        ' The status strip reports details for the mouse position, instead of the reset the other
        ' areas do.
        mTutorial.StatusMove(Me, e)
    End Sub

    ''' <summary>
    ''' Fills the progress and calendar labels and the number boxes from mTutorial. True also hides
    ''' and redraws the box graph.
    ''' </summary>
    Private Sub ShowState(ByVal vblnClearBox As Boolean)
        Dim intNewVocs As Integer
        Dim intRepeatVocs As Integer
        '
        Dim vocDayAll As Integer
        Dim vocDayLeft As Integer
        Dim vocDayToday As Integer
        Dim vocDayNext As Integer
        '
        If mTutorial.Model = clsTutorial.menuModel.Leitner Then
            ' For Leitner the suggested new and repeat counts come back by reference and are
            ' written into their boxes.
            mTutorial.ShowState(lblDone, lblCalendar, intNewVocs, intRepeatVocs)
            mTxtNewVocs.FromInt(intNewVocs, True)
            mTxtRepeatVocs.FromInt(intRepeatVocs, True)
        Else
            mTutorial.ShowState(gWinOpt, lblDone, lblDoToday, lblDoNext, lblDoNextCapt, lblCalendar, _
                    vocDayToday, vocDayNext, vocDayLeft, vocDayAll)
            ' The unit size cannot exceed the entries still due in total or mintTUT_UNIT_SIZE_MAX.
            ' Example: 1500 entries left gives a maximum of 1000, and 40 gives 40.
            mTxtSel.msngMaxValue = MinInt(vocDayAll, mintTUT_UNIT_SIZE_MAX)
            ' Options 0, 1 and 2 suggest today's, the next day's or the remaining count. Any other
            ' value leaves the box unchanged.
            Select Case gWinOpt.mintTuUnSuggestTutUnitSize
                Case 0
                    mTxtSel.FromInt(vocDayToday, True)
                Case 1
                    mTxtSel.FromInt(vocDayNext, True)
                Case 2
                    mTxtSel.FromInt(vocDayLeft, True)
            End Select
        End If
        If mTutorial.Model = clsTutorial.menuModel.EndDate Then
            mTutorial.StatusReset(lblDoNextCapt, lblDoNext)
        End If
        If vblnClearBox Then
            mGraphState.mblnVisible = False
            picBox.Refresh()
        End If
        ShowControls()
    End Sub

    ''' <summary>
    ''' Sets visibility and positions from gShow, gWinOpt and the tutorial model, and shares the
    ''' space between the box graph and the chapter directory.
    ''' </summary>
    Private Sub ShowControls()
        Dim intNormalNumberWidth As Integer
        Dim intLeitnerInputsWidth As Integer
        Dim intLeft As Integer
        Dim intBottom As Integer
        Dim intTop As Integer
        '
        intNormalNumberWidth = Pix(408)
        intLeitnerInputsWidth = Pix(624)
        cmdTutor.Visible = gShow.FilterNormal Or gShow.Filter_Crit
        cmdChapDir.Visible = gShow.FilterNormal
        cmdCrit.Visible = gShow.Filter_Crit
        '
        ' Untere Buttons:
        intLeft = cmdShowProgress.Left
        cmdShowProgress.Visible = gShow.TutProgress
        If gShow.TutProgress Then intLeft += cmdShowProgress.Width + Pix(16)
        cmdTutUnitOpt.Visible = gShow.TutUnitOpt
        If gShow.TutUnitOpt Then
            SetBoundsLocation(cmdTutUnitOpt, intLeft, cmdShowProgress.Top)
            intLeft += cmdTutUnitOpt.Width + Pix(8)
        End If
        SetBoundsLocation(cmdChangeTut, intLeft, cmdTutUnitOpt.Top)
        cmdSkip.Visible = gShow.TutUnit_Skip
        '
        intTop = pnlLeitner.Bottom + Pix(8)
        intBottom = cmdTutUnitOpt.Top - Pix(8)
        ' Each model shows its own input panel: EndDate and VocsPerDay use the unit size panel,
        ' Leitner its count panel. Any other model is reported as unexpected.
        Select Case mTutorial.Model
            Case clsTutorial.menuModel.EndDate
                pnlTarget.Visible = gShow.TutUnit_Target
                pnlTarget.Refresh()
                pnlUnitSize.Visible = True
                pnlLeitner.Visible = False
                If gShow.TutUnit_ProgressPerc Or gShow.TutUnit_Target Then
                    SetBoundsSize(lblCalendar, intNormalNumberWidth, Pix(56))
                Else
                    SetBoundsSize(lblCalendar, intNormalNumberWidth, Pix(56))
                End If
                picStatus.Visible = gWinOpt.mblnTuUnShowStatus
                If gWinOpt.mblnTuUnShowStatus Then
                    picStatus.Invalidate()
                    intBottom = picStatus.Top - Pix(4)
                End If
                If gShow.TutUnit_Target Then
                    lblProgress.Top = pnlTarget.Top - Pix(24)
                Else
                    lblProgress.Top = pnlUnitSize.Top + lblSel.Top
                End If
                lblDone.Top = lblProgress.Top
                '
            Case clsTutorial.menuModel.VocsPerDay
                pnlTarget.Visible = False
                pnlUnitSize.Visible = True
                pnlLeitner.Visible = False
                SetBoundsSize(lblCalendar, intNormalNumberWidth, Pix(56))
                picStatus.Visible = False
                lblProgress.Top = pnlUnitSize.Top + lblSel.Top
                lblDone.Top = lblProgress.Top
                '
            Case clsTutorial.menuModel.Leitner
                pnlTarget.Visible = False
                pnlUnitSize.Visible = False
                pnlLeitner.Visible = True
                SetBoundsSize(lblCalendar, intLeitnerInputsWidth, Pix(32))
                picStatus.Visible = False
                lblProgress.Top = pnlLeitner.Top + lblRepeatVocs.Top
                lblDone.Top = lblProgress.Top
                '
            Case Else
                UnexpectedCase()
        End Select
        lblProgress.Visible = gShow.TutUnit_ProgressPerc
        lblDone.Visible = gShow.TutUnit_ProgressPerc

        ' Tutor-Anzeige
        If gWinOpt.mblnTuUnShowTutSys _
            And intTop + 264 <= intBottom Then
            ' Tutorsystem anzeigen, 264 nötig
            If ShowChapDir() Then
                ' ChapDir anzeigen
                SetBoundsYAndHeight(picBox, intTop, 264)
                ' With the directory shown, the graph sits at the top. The directory fills the
                ' rest, and MaxInt keeps its height from going below 0.
                picChapDir.Top = picBox.Bottom + Pix(16)
                picChapDir.Height = MaxInt(intBottom - picChapDir.Top, 0)
                SetBoundsYAndHeight(vsbChapDir, picChapDir.Top, picChapDir.Height)
            Else
                ' ChapDir nicht anzeigen. Tutor-System groß anzeigen
                SetBoundsYAndHeight(picBox, intBottom - Pix(8) - Pix(264), 264)
            End If
            picBox.Visible = True
        Else
            picBox.Visible = False
            SetBoundsYAndHeight(picChapDir, intTop, intBottom - intTop)
            SetBoundsYAndHeight(vsbChapDir, picChapDir.Top, picChapDir.Height)
        End If
        ' ShowChapDir decides the directory's visibility last, whatever the branch above set. The
        ' scroll bar is hidden with it.
        picChapDir.Visible = ShowChapDir()
        If Not ShowChapDir() Then vsbChapDir.Visible = False
    End Sub

    Private Sub tabTutUnit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        mTutorial.StatusReset(lblDoNextCapt, lblDoNext)
    End Sub

    ''' <summary>
    ''' Resets the title to the generic caption and stops graph drawing and directory layout
    ''' refreshes until the next activation.
    ''' </summary>
    Private Sub HideForm()
        FormHide(Me, meintForm)
        ShowTitle(Nothing)
        mGraphState.mblnVisible = False
        mblnPicChapDirActive = False
    End Sub

    ''' <summary>
    ''' Loads and saves the tutorial state and drops any pending next-unit request. Any exception
    ''' from these is caught and discarded, and Finally hides the control in every case.
    ''' </summary>
    Friend Sub CloseForm()
        Try
            mAct.LoadTutResultsAndTutorial()
            mAct.SaveVFOpt(True)
            gNotify.TutUnit_mblnNextUnit = False
        Catch ex As Exception
        Finally
            HideForm()
        End Try
    End Sub

    Private Sub picChapDir_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picChapDir.Paint
        ' Draws the directory only after NextUnit has built it.
        If mChapDirs.blnMade Then
            mChapDirs.Show( _
                    e.Graphics, gDirStyles, False, True, False, mblnChanging, _
                    Nothing, gWinOpt, mVF, gUser.mTrainResults)
        End If
    End Sub

    Private Sub picStatus_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picStatus.Paint
        mTutorial.StatusPaint(e.Graphics, picStatus)
    End Sub

    Private Sub cmdShowProgress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShowProgress.Click
        MousePointerHourglass()
        ' Opens the progress window for the current tutorial. No pointer reset follows here.
        frmTutProgress.CallShow(mTutorial)
    End Sub

    ''' <summary>
    ''' Hides the inputs and shows the end dialog while mAct still holds the tutorial. Afterwards
    ''' the act is marked inactive, the tutorial is removed, and the options are saved with the
    ''' selection form set to Filter.
    ''' </summary>
    Private Sub TutEnd()
        MousePointerDefault()
        picBox.Visible = False
        picChapDir.Visible = False
        vsbChapDir.Visible = False
        pnlUnitSize.Visible = False
        pnlLeitner.Visible = False
        '
        lblCalendar.Text = ""
        Me.Refresh()
        '
        frmTutEnd.CallShow(mAct)
        mAct.mOpt.mblnTutActive = False
        mAct.KillTutorial()
        mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Filter
        ' Vok+Opt speichern:
        mAct.SaveVFOpt(False)
        HideForm()
        gfrmFrame.RefreshFileDir(True)
        ' With the normal filter the frame goes to menu 3 and the filter screen is kept. Otherwise
        ' the frame saves and disposes and goes to menu 2.
        If gShow.FilterNormal Then
            ' frmFilter unverändert lassen!
            gfrmFrame.ShowMenu(3, 3)
        Else
            gfrmFrame.SaveVFOptAndDispose()
            gfrmFrame.ShowMenu(2, 2)
        End If
    End Sub

    ''' <summary>
    ''' Enter builds a new unit from the typed size at once. Other keys go to mTxtSel for its own
    ''' key handling.
    ''' </summary>
    Private Sub txtSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSel.KeyDown
        If mintChanging > 0 Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            NextUnit(False, False)
        Else
            mTxtSel.KeyDownChange(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box validates the value and builds a new unit, unless the change came from this
    ''' control's own code.
    ''' </summary>
    Private Sub txtSel_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSel.Validating
        If mintChanging > 0 Then Exit Sub
        mTxtSel.Validating(sender, e)
        NextUnit(False, False)
    End Sub

    ''' <summary>
    ''' Same key handling as txtSel, for the Leitner count of new entries.
    ''' </summary>
    Private Sub txtNewVocs_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNewVocs.KeyDown
        If mintChanging > 0 Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            NextUnit(False, False)
        Else
            mTxtNewVocs.KeyDownChange(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Validates the new-entry count and rebuilds the unit, as for txtSel.
    ''' </summary>
    Private Sub txtNewVocs_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNewVocs.Validating
        If mintChanging > 0 Then Exit Sub
        mTxtNewVocs.Validating(sender, e)
        NextUnit(False, False)
    End Sub

    ''' <summary>
    ''' Same key handling as txtSel, for the Leitner count of repeated entries.
    ''' </summary>
    Private Sub txtRepeatVocs_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRepeatVocs.KeyDown
        If mintChanging > 0 Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            NextUnit(False, False)
        Else
            mTxtRepeatVocs.KeyDownChange(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Validates the repeat count and rebuilds the unit, as for txtSel.
    ''' </summary>
    Private Sub txtRepeatVocs_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRepeatVocs.Validating
        If mintChanging > 0 Then Exit Sub
        mTxtRepeatVocs.Validating(sender, e)
        NextUnit(False, False)
    End Sub

    Private Sub pnlTutUnit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTutUnit.MouseMove
        mTutorial.StatusReset(lblDoNextCapt, lblDoNext)
    End Sub

    ''' <summary>
    ''' After the options dialog the user is saved and a new unit is requested through gNotify. A
    ''' NextUnit failure during ActivateForm is turned into TutEnd here.
    ''' </summary>
    Private Sub cmdTutUnitOpt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTutUnitOpt.Click
        If Not gShow.TutUnitOpt Then Exit Sub
        frmTutUnitOpt.CallShow()
        SaveUser(gUser)
        MousePointerHourglass()
        gNotify.TutUnit_mblnNextUnit = True
        ActivateForm()
        If mblnShowTutEnd Then
            mblnShowTutEnd = False
            TutEnd()
        End If
    End Sub

    ''' <summary>
    ''' Repaints the directory on scroll, but not during construction, not while this control
    ''' changes the value itself, and not while the directory is being drawn.
    ''' </summary>
    Private Sub vsbChapDir_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsbChapDir.ValueChanged
        If Not mblnInitializeDone Then Exit Sub
        If mintChanging > 0 Then Exit Sub
        ' ggf. für kurz vorher an gewechselten Forms, 
        'bei denen ChapDir sichtbar ist:
        If mChapDirs.blnShowChapDirRunning Then Exit Sub
        picChapDir.Invalidate()
    End Sub

    Private Sub RefreshGraph()
        Dim blnDifferent As Boolean
        ' Cleared first, so that the early exit below leaves the graph hidden.
        mGraphState.mblnVisible = False
        If mTutorial.GraphState Is Nothing Then Exit Sub
        ' Recalculates mGraphData only when the box count or picBox's client size differ from the
        ' cached values.
        blnDifferent =
                mTutorial.TutSys.mintNBox <> mGraphData.mintNBox _
                Or picBox.ClientRectangle.Width _
                        <> mGraphData.mintClientRectWidth_px _
                Or picBox.ClientRectangle.Height _
                        <> mGraphData.mintClientRectHeight_px
        If blnDifferent Then mGraphData.Calc(gGraphStyleTut, _
                mTutorial.TutSys.mintNBox, True, True, _
                picBox.ClientRectangle.Width, picBox.ClientRectangle.Height, _
                picBox.BackColor, 4)
        mGraphState.CopyVocCount(mTutorial.GraphState, mTutorial.TutSys)
        ' Die beim Wiederholen ausgelassenen V+ dürfen nicht wiederholt werden.
        ' Die Anzahl wird in N.0 gezählt. Diese ist aber auch in N.1 berücksichtigt.
        ' Sie wird also abgezogen und nach Box 1 verschoben.
        Dim intToday As Integer = mGraphState.mintVocMarkCount(0)
        mGraphState.mintVocMarkCount(0) = 0
        mGraphState.mintVocMarkCount(1) += intToday
        With mGraphState
            .mintVocCount(0) -= intToday
            .mintVocCount(1) += intToday
            .mintHighlightBox = -1
            .DisposeJump()
            .mblnVisible = True
        End With
        picBox.Invalidate()
        ToolTip1.SetToolTip( _
                picBox, Tx(Ty("Tutorsystem: ~1.§08422§"), mTutorial.TutSys.NameTranslated) _
                        & vbNewLine & Ty( _
                        "Die für die Tutoriumslektion ausgewählten V+einträge sind " _
                        & "farblich hervorgehoben.§03828§"))
    End Sub

    ''' <summary>
    ''' After NextUnit has activated the directory, resizing picBox redraws the graph for the new
    ''' size.
    ''' </summary>
    Private Sub picBox_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles picBox.Layout
        If ExitLayout() Then Exit Sub
        If Not LayoutAffectsControl(e, picBox) Then Exit Sub
        If mblnPicChapDirActive AndAlso mChapDirs IsNot Nothing Then
            RefreshGraph()
        End If
    End Sub

    Private Sub picBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picBox.Paint
        ' Bild als Voll-Bild zeichnen:
        mGraphState.Paint(e.Graphics, mGraphData, gGraphStyleTut, mTutorial.TutSys, True, False)
    End Sub

    ''' <summary>
    ''' The directory is shown only when the program level allows it and the user option enables it.
    ''' </summary>
    Private Function ShowChapDir() As Boolean
        Return gShow.TutUnit_ChapDir And gWinOpt.mblnTuUnShowChapDir
    End Function

End Class
