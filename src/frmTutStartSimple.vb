' Lets the user pick vocabulary entries from a chapter directory and choose one of three
' scheduling models (fixed end date, fixed daily quota, fixed intervals) before a tutorial starts
' or restarts. CallShow copies the caller's selection, builds the chapter tree and a working
' clsTutorial (fresh, or a copy of mAct.mTutorial), then runs RefreshPlan. Once
' gfrmFrame.ShowWithCmdGen returns, CallShow acts on meintResult. Changes to the model combo and
' text boxes go to Estimate, which writes a projected daily load and end date into lblInfo.
' Chapter clicks reach mSelection through the Paint handler and ChapDirShowCount, which then
' re-run RefreshPlan. cmdOK commits the working tutorial into mAct; cmdOK, cmdCancel and every
' close path end in HideForm and FormClose.
Imports VB = Microsoft.VisualBasic

Public Class frmTutStartSimple
    Private Const meintForm As genuForm = genuForm.TutStartSimple

    ''' <summary>
    ''' Set True only at the end of the constructor. Until then, the text and layout handlers and
    ''' Estimate exit early, and the Size and ClientSize setters pass False to the scaling helpers.
    ''' </summary>
    Private mblnInitializeDone As Boolean
    ''' <summary>
    ''' Only txtEndDate_TextChanged checks this flag. CallShow keeps it False while it sets the
    ''' stored model into cboModel.
    ''' </summary>
    Private mblnAllowEvents As Boolean

    ''' <summary>
    ''' Placeholder shown in lblInfo when the end date or the daily count cannot be given.
    ''' </summary>
    Private mstrUnknown As String

    Private mAct As clsAct
    Private mVF As clsVF

    ''' <summary>
    ''' True when a new tutorial is being set up. It chooses a fresh versus copied working tutorial,
    ''' the tutor system, how the graph state is built, how the chapter directory is grouped, and
    ''' what Cancel does.
    ''' </summary>
    Private mblnCall_NewTut As Boolean

    ''' <summary>
    ''' The caller's selection. The form fills its own mSelection from it through CopyFrom and works
    ''' only on mSelection.
    ''' </summary>
    Private mCall_Selection As clsSelection

    Friend mTxtEndDate As clsTxtDate
    Friend mTxtVocsPerDay As clsTxtNum
    Friend mTxtNewVocsPerDayMin As clsTxtNum
    Friend mTxtNewVocsPerDayMax As clsTxtNum

    Private mGraphData As clsGraphData
    ''' <summary>
    ''' Receives the results of Estimate and EstimateLeitner. It is created once per form instance
    ''' and reused on every call.
    ''' </summary>
    Private mGraphState As New clsGraphState
    ''' <summary>
    ''' Working tutorial that the controls and the plan calls edit. It reaches mAct.mTutorial only
    ''' in cmdOK.
    ''' </summary>
    Private mTutorialTemp As clsTutorial

    ''' <summary>
    ''' Day number from clsTutorial.IntOfNow, refreshed on each RefreshPlan. It is the base day for
    ''' the plan calls and for the end date that EstimateShowResult shows.
    ''' </summary>
    Private mintTodayDate As Integer
    ''' <summary>
    ''' Existing tutorials take it from mTutorialTemp.PlanOffset; new tutorials start at 0.
    ''' </summary>
    Private mintPlanOffset As Integer  'Verschiebt den Zeitplan in Richtung Zukunft (mintPlanOffset > 0) oder Vergangenheit (mintPlanOffset < 0).

    Private mChapDirs As clsChapDirs
    Private mSelection As clsSelection

    ''' <summary>
    ''' True while ChapDirPrepare builds the directory and resets the scroll bar, so
    ''' vsbChapDir_ValueChanged does not redraw mid-build. It is also passed to every mChapDirs
    ''' refresh and mouse call.
    ''' </summary>
    Private mblnChanging As Boolean
    ''' <summary>
    ''' Cleared after each ChapDirCallCreate. It is passed to mChapDirs.Show, and
    ''' picChapDir_MouseDown reads it to decide whether an empty directory is rebuilt.
    ''' </summary>
    Private mblnCalcAnew As Boolean
    ''' <summary>
    ''' Stays False until RefreshPlan has set up the plan and the end-date bounds. This makes
    ''' Estimate a no-op when CallShow sets CurModel and the combo handler fires.
    ''' </summary>
    Private mblnAllowEstimate As Boolean

    ''' <summary>
    ''' Tells CallShow where to go after the form closes: the tutorial unit form, or menu step 1/2.
    ''' </summary>
    Friend Enum menuResult As Integer
        frmTutUnit = 0
        MenuStep_1_2 = 1
    End Enum

    ''' <summary>
    ''' Set by cmdOK or cmdCancel just before the form closes, and read by CallShow after
    ''' ShowWithCmdGen returns.
    ''' </summary>
    Private meintResult As menuResult

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für Windows Form-Designer erforderlich.
        InitializeComponent()

        'Dieser Code wird nach dem Aufruf von "Windows Form-Designer InitializeComponent(InitializeComponent)" ausgeführt. Code hier ablegen.
        Call clsMonoProblem.InitializeComponent2(Me)

        ' Resolved once here and reused by EstimateShowResult.
        mstrUnknown = Ty("??§08400§")

        ' The date box starts with fixed placeholder dates. RefreshPlan later overwrites its min,
        ' max and error values from the working tutorial.
        mTxtEndDate = New clsTxtDate(txtEndDate, True, True, False, _
                  CultDtm("1.1.2000"), CultDtm("1.1.2000"), 1, 1, CultDtm("1.1.2000"), True, "", "")
        mTxtVocsPerDay = New clsTxtNum(txtVocsPerDay, True, True, True, _
                  5, 250, 1, 10, 25, _
                  "", "", False, -1, False)
        mTxtNewVocsPerDayMin = New clsTxtNum(txtNewVocsPerDayMin, True, True, True, _
                  0, 250, 1, 10, 5, _
                  "", "", False, -1, False)
        mTxtNewVocsPerDayMax = New clsTxtNum(txtNewVocsPerDayMax, True, True, True, _
                  0, 250, 1, 10, 25, _
                  "", "", False, -1, False)

        ' The chapter directory draws into picChapDir and scrolls with vsbChapDir. Every handler
        ' for those two controls further down forwards to it.
        mChapDirs = New clsChapDirs(clsChapDirs.menuDirType.ChapDir, picChapDir, vsbChapDir)
        mSelection = New clsSelection

        mChapDirs.Clear()

        ' The item order must match CurModel: index 0 is EndDate, 1 is VocsPerDay and 2 is
        ' Leitner.
        With cboModel.Items()
            .Clear()
            .Add(Ty("Festes Zieldatum§09235§") & ": " & Ty("Ich möchte diese V+n{{vocabulary}} komplett beherrschen bis zum:§08401§"))
            .Add(Ty("Festes Tagespensum§09236§") & ": " & Ty("Ich möchte jeden Tag gleich viele V+einträge lernen und wiederholen:§08402§"))
            .Add(Ty("Feste Abfrageintervalle§09237§") & ": " & Ty("Ich möchte jeden V+eintrag in festen steigenden Zeitabständen wiederholen.§09238§"))
        End With

        Call Ty(Me, ToolTip1, genuForm.TutStartSimple, "", clsUserInterface.menuResolveMode.FirstTime)

        Call gColors.NewColors(Me, genuForm.TutStartSimple, clsColors.menuResolveMode.FirstTime)

        mblnInitializeDone = EarlyInitializeDone()
        ' The flag ends True whatever EarlyInitializeDone returned. From here on, the handlers
        ' gated on it run.
        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Entry point for each showing. It sets up state, shows the form through gfrmFrame, and after
    ''' it closes opens the unit form or returns to menu step 1/2.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vblnNewTut As Boolean, ByVal vSelection As clsSelection, ByVal veintModelOld As clsTutorial.menuModel)
        mblnAllowEvents = False

        mAct = vAct
        mVF = vAct.mVF

        mblnCall_NewTut = vblnNewTut

        mCall_Selection = vSelection

        ' mSelection must be filled before CurModel is set, because the combo handler's
        ' ShowControls reads mSelection.Count.
        mSelection = New clsSelection
        mSelection.CopyFrom(mCall_Selection)

        ' Keeps Estimate from running before RefreshPlan has a plan to estimate against.
        mblnAllowEstimate = False

        CurModel = veintModelOld

        mblnAllowEvents = True

        Call SetFrmTitle(Me, genuForm.TutStartSimple, Tx(Ty("~1 - ~2§§§§"), mAct.mstrFolder, mAct.FileWithoutSuffix))

        ' Shows the plural wording with a count of 0 until the first chapter apply supplies the
        ' real count.
        Call ShowCount(0)

        mChapDirs.blnShowChapDirRunning = False
        mChapDirs.blnAllowMouseButton = False
        mChapDirs.Clear()
        Call SecureSetFocus(picChapDir)

        ' ChapDirShowCount(0) inside only clears the cached selection string. The first Apply into
        ' mSelection happens on a later Paint.
        Call ChapDirPrepare()

        ' A new tutorial gets cleared positions and traits plus preferences for the current model,
        ' then reads the current box values. An existing one is copied from mAct.mTutorial and
        ' pushed into the controls.
        If mblnCall_NewTut Then
            mTutorialTemp = New clsTutorial(mAct, clsTutor.mintNTrait, Nothing)
            mTutorialTemp.ClearTutPosAndStat()
            mTutorialTemp.ClearTrait(Nothing)
            mTutorialTemp.SetPrefs(CurModel)
            Call OptionsSet()
            Call mTutorialTemp.GetFromFrm(Me)
        Else
            mTutorialTemp = New clsTutorial(mAct, clsTutor.mintNTrait, mAct.mTutorial)
            Call mTutorialTemp.SetToFrm(Me)
        End If

        ' Builds or keeps the plan, sets the end-date bounds, enables Estimate and runs it once.
        Call RefreshPlan()

        Call gfrmFrame.ShowWithCmdGen(Me, genuForm.TutStartSimple)

        ' Only reached after the form has been hidden and closed by cmdOK or cmdCancel.
        Select Case meintResult
            Case menuResult.frmTutUnit
                Call modForms.frmTutUnit.CallShow(mAct)
            Case menuResult.MenuStep_1_2
                Call gfrmFrame.SaveVFOptAndDispose()
                Call gfrmFrame.ShowMenu(1, 2)
        End Select
    End Sub

    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal vSize As System.Drawing.Size)
            ' Passes whether construction has finished, then applies the size to the base form.
            Call SetAutoScaleModeOfSize(Me, vSize, mblnInitializeDone, genuForm.TutStartSimple, False)

            MyBase.Size = vSize
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal vSize As System.Drawing.Size)
            ' Same order as Size: scaling helper first, then the base ClientSize.
            Call SetAutoScaleModeOfClientSize(Me, vSize, mblnInitializeDone, genuForm.TutStartSimple, False)

            MyBase.ClientSize = vSize
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Call BTFActivated(Me, genuForm.TutStartSimple)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Call BTFShown(Me, genuForm.TutStartSimple)

        Call MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
        ' A new tutorial has no entries selected yet, so focus goes to the select-all button. An
        ' existing tutorial starts on the model combo.
        If mblnCall_NewTut Then
            Call SecureSetFocus(cmdSelAll)
        Else
            Call SecureSetFocus(cboModel)
        End If
    End Sub

    ''' <summary>
    ''' Order matters: tooltip first, then visibility and focus of the model's input, then a fresh
    ''' estimate.
    ''' </summary>
    Private Sub cboModel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboModel.SelectedIndexChanged
        Call ShowModel()
        Call ShowControls()
        Call Estimate()
    End Sub

    Private Sub ShowModel()
        ' Only the input box of the chosen model gets its tooltip. The Else branch is unreachable
        ' because the CurModel getter returns only these three values.
        Select Case CurModel
            Case clsTutorial.menuModel.EndDate
                Call ToolTip1.SetToolTip(txtEndDate, _
                     Ty("Bei aktivierter Zeitplanung errechnet der Tutor automatisch für Sie, wie viele V+einträge Sie an einem Lerntag (in ein oder mehreren Tutoriumslektionen) trainieren müssen, um im Zeitplan zu bleiben.§08406§"))
            Case clsTutorial.menuModel.VocsPerDay
                Call ToolTip1.SetToolTip(txtVocsPerDay, _
                     Ty("Bitte stellen Sie hier ein, wie viele V+einträge Sie durchschnittlich an einem Lerntag trainieren möchten.§08407§"))
            Case clsTutorial.menuModel.Leitner
                Call ToolTip1.SetToolTip(txtNewVocsPerDayMin, _
                     Ty("Bitte geben Sie ein, wie viele V+einträge Sie an jedem Lerntag ganz neu ins Tutorsystem aufnehmen möchten (die Wiederholungen werden dann automatisch vom Tutorsystem vorgegeben).§08408§"))
            Case Else
                Call UnexpectedCase("")
        End Select
    End Sub

    Private Sub ShowControls()
        ' Each model shows only its own input. Leitner shows a panel that holds both the min and
        ' the max box.
        txtEndDate.Visible = (CurModel = clsTutorial.menuModel.EndDate)
        txtVocsPerDay.Visible = (CurModel = clsTutorial.menuModel.VocsPerDay)
        lblVocsPerDayUnit.Visible = (CurModel = clsTutorial.menuModel.VocsPerDay)
        pnlNewVocsPerDay.Visible = (CurModel = clsTutorial.menuModel.Leitner)
        lblNewVocsPerDayUnit.Visible = (CurModel = clsTutorial.menuModel.Leitner)
        Select Case CurModel
            Case clsTutorial.menuModel.EndDate
                Call SecureSetFocus(txtEndDate)
            Case clsTutorial.menuModel.VocsPerDay
                Call SecureSetFocus(txtVocsPerDay)
            Case clsTutorial.menuModel.Leitner
                Call SecureSetFocus(txtNewVocsPerDayMin)
            Case Else
                Call UnexpectedCase("")
        End Select

        ' With an empty selection the model panel is hidden and OK is disabled, so Enter in
        ' Form_KeyPress does nothing.
        Dim vblnView As Boolean =
          mSelection.Count > 0

        pnlModel.Visible = vblnView
        cmdOK.Enabled = vblnView
    End Sub

    ''' <summary>
    ''' A new tutorial uses the tutor system at list index 9. An existing tutorial keeps its own
    ''' system.
    ''' </summary>
    Friend Function CurTutSys() As clsSys
        If mblnCall_NewTut Then
            Return gTutSystems.mSys(clsSysList.SysOfListIndex(clsSystems.menuType.Tut, 9))
        Else
            Return mAct.mTutorial.TutSys
        End If
    End Function

    ''' <summary>
    ''' Returns a new graph state that the caller must dispose. For a new tutorial it is built from
    ''' the selection count alone; otherwise it comes from the tutor boxes of the selected entries.
    ''' </summary>
    Private Function CurGraphState() As clsGraphState
        Dim vGraphState As clsGraphState

        vGraphState = New clsGraphState

        If mblnCall_NewTut Then
            vGraphState.FromNewVocs(mSelection.Count)
        Else
            vGraphState.FromTutBox(mVF, mAct, mTutorialTemp.TutSys, True _
             , mSelection)
        End If

        Return vGraphState
    End Function

    ''' <summary>
    ''' Also reached by Esc, by the close box, and after errors in cmdOK_Click and
    ''' txtEndDate_Validating. Exceptions in the body are swallowed. The Finally block always hides
    ''' and closes the form, leaving meintResult at its previous value if the body failed early for
    ''' an existing tutorial; the default 0 means frmTutUnit.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Validating the controls can run txtEndDate_Validating before the result is chosen.
        Call ValidateControls(Me)
        Try
            ' Cancelling a new tutorial marks it inactive, saves the options and sends CallShow
            ' back to menu step 1/2. Cancelling an existing one asks for the next unit and returns
            ' to the unit form.
            If mblnCall_NewTut Then
                meintResult = menuResult.MenuStep_1_2
                mVF.CalcVocIDMax()
                mAct.mOpt.mblnTutActive = False
                Call mAct.SaveVFOpt(False, True)
            Else
                gNotify.TutUnit_mblnNextUnit = True
                mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Tut
                Call MousePointerHourglass()
                meintResult = menuResult.frmTutUnit
            End If
        Catch ex As Exception
            'DoNothing
        Finally
            HideForm()
            FormClose(Me)
        End Try
    End Sub

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case e.KeyChar
            ' Esc cancels. Enter runs OK only while it is enabled, which requires a non-empty
            ' selection.
            Case ChrW(27)
                Call cmdCancel_Click(Nothing, Nothing)
                e.Handled = True
            Case vbCr
                If cmdOK.Enabled Then Call cmdOK_Click(Nothing, Nothing)
                e.Handled = True
        End Select
    End Sub

    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A close by the user is cancelled here and replaced by the cancel path, which hides and
        ' closes the form itself.
        If UserIsClosing(Me, e) Then
            Call cmdCancel_Click(Nothing, Nothing)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Commits the selection and the chosen model into mAct.mTutorial, saves the options and closes
    ''' the form. Validation problems show a message and leave the form open.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim i As Integer
        Dim s As Integer
        Dim v As Integer

        Dim vblnCalc_EndDateOld As Boolean

        Dim vModelOld As clsTutorial.menuModel
        Dim vModelNew As clsTutorial.menuModel

        Dim vSelection As clsSelection
        Dim vFilterSort As clsFilterSort
        Dim vTutResult As clsTutResult

        Dim vblnNew As Boolean

        Try
            Call ValidateControls(Me)

            Call MousePointerHourglass()

            ' In the end-date model an empty plan means no usable date was chosen, so the user is
            ' asked for one and the form stays open.
            If (CurModel = clsTutorial.menuModel.EndDate) AndAlso mTutorialTemp.PlanIsEmpty(mintPlanOffset) Then
                Call UnexpectedCase("")
                Call MsgBoxWithProgramTitle(Ty("Bitte wählen Sie ein Datum, bis zu dem Sie alle V+einträge beherrschen möchten!§08409§"), MsgBoxStyle.OkOnly)
            Else
                ' Same object as mSelection, so the sort and the filter below change the form's
                ' own selection.
                vSelection = mSelection
                Call vSelection.Sort(mVF, mAct, gUser.mTrainResults, mAct.mOpt.mstrSetSortTut, False)
                Call vSelection.SetToFilter(mAct, False)
                If vSelection.IsEmpty Then
                    Call MousePointerDefault()
                    Call MsgBoxWithProgramTitle(Ty("Das Tutorium kann nicht gestartet werden, da keine V+einträge ausgewählt sind.§08410§"), MsgBoxStyle.OkOnly)
                Else
                    mAct.mOpt.mintFiltered = vSelection.Count
                    gStatus.mintSelected = vSelection.Count

                    ' The ID maximum must be current before the loop below walks IDs 1 through
                    ' mintVocIDMax.
                    mVF.CalcVocIDMax()
                    If mAct.mTutResults Is Nothing Then mAct.mTutResults = New clsVocIDItems(Of clsTutResult)
                    ' For a new tutorial every entry is set out. For an existing one, each entry
                    ' without a filter record or whose filter is off is set out.
                    For v = 1 To mVF.mintVocIDMax
                        vFilterSort = mAct.mFilterSorts.ItemOfVocID(v, False)
                        If mblnCall_NewTut OrElse (vFilterSort Is Nothing) OrElse Not vFilterSort.Filter Then
                            Call mAct.mTutResults.ItemOfVocID(v, True).SetOut()
                        End If
                    Next

                    ' Supply positions count up from 1 in selection order. A new tutorial numbers
                    ' every selected entry; an existing one numbers only entries that are new, out
                    ' or already on supply. Example: three selected entries where the second is
                    ' already in a box give positions 1 and 2 to the first and third.
                    s = 0
                    For i = 1 To vSelection.Count
                        v = vSelection.mItem(i).mintVocID
                        vTutResult = mAct.mTutResults.ItemOfVocID(v, True)
                        With vTutResult
                            vblnNew = (.IsNew Or .IsOut Or .IsOnSupply)
                        End With
                        If mblnCall_NewTut Or vblnNew Then
                            s = s + 1
                            Call vTutResult.SetToSupply(s)
                        End If
                    Next

                    ' Every branch assigns False, so PlanCalc below receives False.
                    If mblnCall_NewTut OrElse (mAct.mTutorial.Model <> clsTutorial.menuModel.EndDate) Then
                        vblnCalc_EndDateOld = False
                    ElseIf mAct.mTutorial.TutSys.mintNBox <> CurTutSys.mintNBox Then
                        vblnCalc_EndDateOld = False
                    Else
                        vblnCalc_EndDateOld = False
                    End If

                    ' A new tutorial adopts the working object and stamps today as the date of
                    ' last change. An existing one copies the working tutorial's settings into
                    ' itself with today's day number.
                    If mblnCall_NewTut Then
                        mAct.mTutorial = mTutorialTemp
                        mAct.mTutorial.SetAllDateOfLastChange(DtmOfInt(mintTodayDate))
                    Else
                        mAct.mTutorial.CopyForTutStart(mTutorialTemp, True, mintTodayDate)
                    End If
                    mAct.mTutorial.GetFromFrm(Me)

                    ' The old model is read before Model is overwritten. Switching from Leitner
                    ' converts next dates into tutor positions, and switching to Leitner converts
                    ' the other way. Example: EndDate to Leitner calls ConvertTutPosToNextDate.
                    vModelOld = mAct.mTutorial.Model
                    vModelNew = CurModel

                    mAct.mTutorial.Model = CurModel

                    If (Not mblnCall_NewTut) Then
                        If (vModelOld = clsTutorial.menuModel.Leitner) And (vModelNew <> clsTutorial.menuModel.Leitner) Then
                            Call mAct.mTutorial.ConvertNextDateToTutPos(clsTutorial.SuggestedThrowBack(CurModel))
                        ElseIf (vModelOld <> clsTutorial.menuModel.Leitner) And (vModelNew = clsTutorial.menuModel.Leitner) Then
                            Call mAct.mTutorial.ConvertTutPosToNextDate()
                        End If
                    End If

                    Select Case CurModel
                        Case clsTutorial.menuModel.EndDate
                            ' The end-date plan is recomputed with the offset that RefreshPlan
                            ' derived.
                            Call mAct.mTutorial.PlanCalc(vblnCalc_EndDateOld, mintPlanOffset)
                        Case clsTutorial.menuModel.Leitner
                            If (Not mblnCall_NewTut) Then
                            End If
                    End Select

                    ' The tutorial is activated and saved before the calendar check, the result
                    ' and the next-unit request.
                    mAct.mOpt.mblnTutActive = True
                    mAct.mOpt.SelectionForm = clsVFUserOpt.menuSelectionForm.Tut
                    Call mAct.SaveVFOpt(True, True)

                    Call gTutor.CheckCalendar(gUser.mstrPathTrain, gUser.mstrName)

                    Call OptionsGet()

                    meintResult = menuResult.frmTutUnit

                    gNotify.TutUnit_mblnNextUnit = True

                    HideForm()
                    FormClose(Me)
                End If
            End If
        Catch ex As Exception
            ' After any failure the error is reported and the cancel path runs, which still hides
            ' and closes the form.
            Call ErrorMsg(genuErrorLevel.Medium, ex, "", Ty("Fehler{{error}} beim Erstellen des Tutoriums§08411§"))
            Call MousePointerDefault()
            Call cmdCancel_Click(Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' True while construction is unfinished or the window is minimized; otherwise it returns the
    ''' default False.
    ''' </summary>
    Private Function ExitLayout() As Boolean
        If (Not mblnInitializeDone) OrElse (WindowState = FormWindowState.Minimized) Then Return True
    End Function

    Private Sub txtVocsPerDay_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVocsPerDay.TextChanged
        If Not mblnInitializeDone Then Exit Sub
        ' Re-estimates on every keystroke. Estimate reads the value through mTxtVocsPerDay.
        Call Estimate()
    End Sub

    Private Sub txtNewVocsPerDayMINMAX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewVocsPerDayMin.TextChanged, txtNewVocsPerDayMax.TextChanged
        If Not mblnInitializeDone Then Exit Sub
        ' Both boxes share this handler. Estimate reads both values and orders them itself.
        Call Estimate()
    End Sub

    Private Sub OptionsSet()
    End Sub

    Private Sub OptionsGet()
    End Sub

    Private Sub txtEndDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
          txtEndDate.KeyPress
        ' Enter applies the date at once through the validation routine, without leaving the box.
        If e.KeyChar = vbCr Then
            Call txtEndDate_Validating(Nothing, Nothing)
            e.Handled = True
        End If

    End Sub

    Private Sub txtEndDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEndDate.TextChanged
        If Not mblnInitializeDone Then Exit Sub
        If Not mblnAllowEvents Then Exit Sub

        If mTutorialTemp Is Nothing Then Exit Sub

        Try
            ' Only a parseable date inside the bounds that RefreshPlan set moves the plan's end
            ' date. Anything else blanks lblInfo, and exceptions are ignored, so half-typed dates
            ' have no effect.
            If Not IsDate(txtEndDate.Text) Then
                lblInfo.Text = ""
                Exit Sub
            Else
                Dim vdtmEndDate As Date = CultDtm(txtEndDate.Text)
                With mTxtEndDate
                    If .mdtmMinValue <= vdtmEndDate And .mdtmMaxValue >= vdtmEndDate Then
                        Call mTutorialTemp.PlanSetEndDate(IntOfDtm(vdtmEndDate), mintTodayDate, mintPlanOffset, 3)
                        Call Estimate()
                    Else
                        lblInfo.Text = ""
                    End If
                End With

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtEndDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEndDate.Validating
        Try
            If IsDate(txtEndDate.Text) Then
                ' An invalid text leaves the plan unchanged. The box is then rewritten from
                ' mTutorialTemp.EndDate, so it always shows the date the plan holds.
                Call mTutorialTemp.PlanSetEndDate(IntOfDtm(CultDtm(txtEndDate.Text)), mintTodayDate, mintPlanOffset, 3)
            End If

            Call mTxtEndDate.FromDate(mTutorialTemp.EndDate, True)
            Call Estimate()
        Catch ex As Exception
            ' On failure a date hint is shown and the cancel path closes the form.
            Call clsHelp.ShowDateErrorHint()
            Call cmdCancel_Click(Nothing, Nothing)
        End Try
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling the event keeps the default help handling from running after the hint.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Recomputes the projected daily load, split into new entries and repeats, and the end date
    ''' for the current model, using the working tutorial and a graph state of the selection. It
    ''' writes the result through EstimateShowResult.
    ''' </summary>
    Private Sub Estimate()
        Dim vintAskCountTotal As Integer
        Dim vintAskCountTotalOnWayBackToday As Integer
        Dim vintVocsInListNumNew As Integer
        Dim vintVocsPerDayMax As Integer
        Dim vintVocsPerDayMinToday As Integer
        Dim vintVocsPerDayMaxToday As Integer
        Dim vsngMaxAskCount As Single
        Dim vGraphStateTut As clsGraphState
        Dim vintEstimatedRemainingDays As Integer
        Dim vintVocsPerDay As Integer
        Dim vintRemainingDays As Integer

        If Not mblnInitializeDone Then Exit Sub
        If Not mblnAllowEstimate Then Exit Sub

        ' The working tutorial takes the current box values and tutor system before it is asked
        ' for counts.
        Call mTutorialTemp.GetFromFrm(Me)
        Call mTutorialTemp.SetTutSys(CurTutSys)

        vGraphStateTut = CurGraphState()
        With vGraphStateTut
            ' The graph state's count at index 0 is used as the number of new entries.
            vintVocsInListNumNew = .mintVocCount(0)
        End With
        vsngMaxAskCount = 15
        Select Case CurModel
            Case clsTutorial.menuModel.EndDate
                vintRemainingDays = mTutorialTemp.RemainingLearnDays(mintTodayDate)
                ' With no remaining learn days, every value is shown as unknown. The fixed 30 is
                ' used only as the daily load for the graph estimate.
                If vintRemainingDays <= 0 Then
                    Call EstimateShowResult(-1, -2, -2, -2, -2)
                    vintVocsPerDay = 30
                Else
                    vintAskCountTotal = mTutorialTemp.EstimatedAskCount(vGraphStateTut, clsTutorial.SuggestedThrowBack(CurModel))
                    ' CInt rounds to the nearest integer. Example: 600 asks over 20 days gives 30
                    ' per day; 100 new entries over the same 20 days gives 5 new per day.
                    vintVocsPerDayMax = CInt(vintAskCountTotal / vintRemainingDays)
                    vintVocsPerDayMinToday = CInt(vintVocsInListNumNew / vintRemainingDays)
                    Call EstimateShowResult(-1, vintRemainingDays, vintVocsPerDayMax, vintVocsPerDayMinToday, vintVocsPerDayMax - vintVocsPerDayMinToday)
                    vintVocsPerDay = vintVocsPerDayMax
                End If
                Call mGraphState.Estimate(mTutorialTemp.TutSys, clsSystems.menuType.Tut, clsTutorial.SuggestedThrowBack(CurModel), False, vsngMaxAskCount, vintVocsPerDay, vintAskCountTotalOnWayBackToday)
            Case clsTutorial.menuModel.VocsPerDay
                vintVocsPerDay = mTxtVocsPerDay.ToInt
                If vintVocsPerDay <= 0 Then
                    Call EstimateShowResult(-1, -2, 0, 0, 0)
                Else
                    vintAskCountTotal = mTutorialTemp.EstimatedAskCount(vGraphStateTut, clsTutorial.SuggestedThrowBack(CurModel))
                    ' Example: 600 asks at 25 per day gives 24 days. Then 100 new entries give
                    ' CInt(4.17) = 4 new per day, so 21 repeats per day.
                    vintEstimatedRemainingDays = CInt(vintAskCountTotal / vintVocsPerDay)
                    If vintEstimatedRemainingDays > 0 Then
                        vintVocsPerDayMinToday = CInt(vintVocsInListNumNew / vintEstimatedRemainingDays)
                    Else
                        vintVocsPerDayMinToday = 0
                    End If
                    Call EstimateShowResult(vintEstimatedRemainingDays, vintEstimatedRemainingDays, vintVocsPerDay, vintVocsPerDayMinToday, vintVocsPerDay - vintVocsPerDayMinToday)
                End If
                Call mGraphState.Estimate(mTutorialTemp.TutSys, clsSystems.menuType.Tut, clsTutorial.SuggestedThrowBack(CurModel), False, vsngMaxAskCount, vintVocsPerDay, vintAskCountTotalOnWayBackToday)
            Case clsTutorial.menuModel.Leitner
                Dim vintVocsPerDayNewMin As Integer
                Dim vintVocsPerDayNewMax As Integer
                Dim vintVocsPerDayPlannedNewToday As Integer
                Dim vintRemainingDaysOLD As Integer

                vintVocsPerDayNewMin = mTxtNewVocsPerDayMin.ToInt
                vintVocsPerDayNewMax = mTxtNewVocsPerDayMax.ToInt
                ' Reversed bounds are swapped, so 30 and 10 become a minimum of 10 and a maximum
                ' of 30.
                If vintVocsPerDayNewMin > vintVocsPerDayNewMax Then Call SwapInt(vintVocsPerDayNewMin, vintVocsPerDayNewMax)
                Call mGraphState.EstimateLeitner(mTutorialTemp.TutSys _
                      , clsTutorial.SuggestedThrowBack(CurModel) _
                      , vsngMaxAskCount, vintVocsPerDayNewMin, vintVocsPerDayNewMax _
                      , vintVocsPerDayMaxToday, vintVocsPerDayPlannedNewToday)
                ' Remaining days come from the selection's graph state. The change relative to the
                ' returned previous value is passed as the second argument.
                vintEstimatedRemainingDays = vGraphStateTut.EstimateLeitnerRemainingDays( _
                      mTutorialTemp.TutSys _
                      , clsTutorial.SuggestedThrowBack(CurModel) _
                      , vsngMaxAskCount, vintVocsPerDayNewMin, vintVocsPerDayNewMax _
                      , vintRemainingDaysOLD)
                Call EstimateShowResult( _
                      vintEstimatedRemainingDays, vintEstimatedRemainingDays - vintRemainingDaysOLD _
                      , vintVocsPerDayMaxToday, vintVocsPerDayMaxToday - vintVocsPerDayPlannedNewToday _
                      , vintVocsPerDayPlannedNewToday)
        End Select
        ' CurGraphState always returns a new graph state, which is disposed here.
        Call vGraphStateTut.Dispose()
    End Sub

    Private Sub EstimateShowResult( _
          ByVal vintEstimatedRemainingDays As Integer _
        , ByVal vintRemainingDays As Integer _
        , ByVal vintVocsPerDay As Integer _
        , ByVal vintNewVocsPerDay As Integer _
        , ByVal vintRepeatVocsPerDay As Integer)

        Dim vstrVocsPerDay As String
        Dim vstrEndDate As String
        Dim vstrInfo As String

        ' Both counts are capped at the number of entries. The new count is then rederived as
        ' per-day minus repeats, floored at 0, so the passed new count is not used. Example: the
        ' arguments -1, -2, -2, -2, -2 give a new count of 0 and an unknown daily count.
        vintVocsPerDay = MinInt(vintVocsPerDay, mVF.mintNVoc)
        vintRepeatVocsPerDay = MinInt(vintRepeatVocsPerDay, mVF.mintNVoc)
        vintNewVocsPerDay = MaxInt(vintVocsPerDay - vintRepeatVocsPerDay, 0)

        ' Zero or negative days show as mstrUnknown.
        If vintEstimatedRemainingDays <= 0 Then
            vstrEndDate = mstrUnknown
        Else
            ' The last learn day is counted inclusively: one remaining day shows today's date.
            vstrEndDate = CultStr(DtmOfInt(mintTodayDate + vintEstimatedRemainingDays - 1), False)
        End If

        If vintVocsPerDay < 0 Then
            vstrVocsPerDay = mstrUnknown
        ElseIf vintVocsPerDay = 1 Then
            vstrVocsPerDay = Ty("1 V+eintrag§08412§")
        Else
            vstrVocsPerDay = Tx(Ty("~1 V+einträge§08413§"), CultStr(vintVocsPerDay, True))
        End If
        Select Case CurModel
            Case clsTutorial.menuModel.EndDate
                Select Case vintNewVocsPerDay
                    ' Both 0 and 1 use the singular wording.
                    Case 0, 1
                        lblInfo.Text = Tx(Ty("Geschätztes Tagespensum: ~1, davon jeweils ca. 1 neuer V+eintrag.§08414§"), vstrVocsPerDay)
                    Case Else
                        lblInfo.Text = Tx(Ty("Geschätztes Tagespensum: ~1, davon jeweils ca. ~2 neue V+einträge.§08415§"), vstrVocsPerDay, CultStr(vintNewVocsPerDay, True))
                End Select
            Case clsTutorial.menuModel.VocsPerDay
                vstrInfo = Tx(Ty("Voraussichtliches Ende: ~1.§08416§"), vstrEndDate) & " "
                Select Case vintNewVocsPerDay
                    Case 0, 1
                        lblInfo.Text = vstrInfo & Ty("Das Tagespensum enthält ca. 1 neuen V+eintrag.§08417§")
                    Case Else
                        lblInfo.Text = vstrInfo & Tx(Ty("Das Tagespensum enthält ca. ~1 neue V+einträge.§08418§"), CultStr(vintNewVocsPerDay, True))
                End Select
            Case clsTutorial.menuModel.Leitner
                lblInfo.Text = _
                      Tx(Ty("Geschätztes Tagespensum: ~1, davon jeweils ca. ~2 Wiederholungen. Voraussichtliches Ende: ~3.§09170§"), _
                      vstrVocsPerDay, CultStr(vintRepeatVocsPerDay, True), vstrEndDate)
            Case Else
                Call UnexpectedCase("")
        End Select
    End Sub

    Private Property CurModel() As clsTutorial.menuModel
        Get
            ' A SelectedIndex of -1, meaning no selection, is read as EndDate.
            Select Case cboModel.SelectedIndex
                Case 0
                    Return clsTutorial.menuModel.EndDate
                Case 1
                    Return clsTutorial.menuModel.VocsPerDay
                Case 2
                    Return clsTutorial.menuModel.Leitner
                Case Else
                    Return clsTutorial.menuModel.EndDate
            End Select
        End Get
        Set(ByVal vModel As clsTutorial.menuModel)
            Select Case vModel
                Case clsTutorial.menuModel.EndDate
                    Call SetCbo(cboModel, 0)
                Case clsTutorial.menuModel.VocsPerDay
                    Call SetCbo(cboModel, 1)
                Case clsTutorial.menuModel.Leitner
                    Call SetCbo(cboModel, 2)
                Case Else
                    Call UnexpectedCase("")
            End Select
        End Set
    End Property

    Private Sub ChapDirPrepare()
        Call MousePointerHourglass()
        ' mblnChanging stays True across the build and the scroll-bar reset, so the resulting
        ' ValueChanged event does not redraw.
        mblnChanging = True
        Call Me.Refresh()

        Call OptionsSet()
        Call ChapDirCallCreate()
        vsbChapDir.Value = vsbChapDir.Minimum

        mblnChanging = False

        Call mChapDirs.RefreshVsbChapDir(False, False, mblnChanging, gDirStyles, -1, -1)
        ' Task 0 only clears the cached selection string, so the first paint after the build
        ' applies the selection.
        Call ChapDirShowCount(0)

        mChapDirs.blnMade = True
        mChapDirs.blnVisible = True

        Call MousePointerDefault()

        picChapDir.Invalidate()
    End Sub

    Friend Sub ChapDirCallCreate()
        Dim vGroupByTut As clsChapDirs.menuGroupByTut
        Dim vintVocIDFrst As Integer
        Dim vintVocIDLast As Integer
        Dim vintDiffMin As Integer
        Dim vintDiffMax As Integer
        Dim vintStageMin As Integer
        Dim vintStageMax As Integer
        Dim vintCreateResult As Integer

        ' Maximal ID, difficulty and stage ranges, so no entry is excluded by these bounds.
        vintVocIDFrst = 0 : vintVocIDLast = 9999
        vintDiffMin = 0 : vintDiffMax = 100
        vintStageMin = 0 : vintStageMax = 999

        ' Existing tutorials group their chapters by whether entries are in or out of the
        ' tutorial; new tutorials do not group.
        If mblnCall_NewTut Then
            vGroupByTut = clsChapDirs.menuGroupByTut.None
        Else
            vGroupByTut = clsChapDirs.menuGroupByTut.InOrOut
        End If
        Call mChapDirs.Create _
             (vintDiffMin, vintDiffMax _
              , vintVocIDFrst, vintVocIDLast, vintStageMin, vintStageMax _
              , False, gWinOpt.mblnFiltShowId, mVF, mAct, gUser.mTrainResults, gWinOpt _
              , vGroupByTut, True, clsChapDirs.menuPreSelect.LastOpenNoneSelected _
              , False, Nothing, vintCreateResult)

        Call mChapDirs.CalcDirPos(False, False, gDirStyles)

        mblnCalcAnew = False
    End Sub

    ''' <summary>
    ''' Rebuilds the directory and its scroll bar, optionally with a width recalculation, and then
    ''' repaints.
    ''' </summary>
    Friend Sub RefreshChapDir(ByVal vblnMousePointerHourglass As Boolean, Optional ByVal vblnWidthMayHaveChanged As Boolean = False)
        If vblnMousePointerHourglass Then Call MousePointerHourglass()

        Call ChapDirCallCreate()

        Call mChapDirs.RefreshVsbChapDir(False, False, mblnChanging, gDirStyles, -1, -1)

        If vblnWidthMayHaveChanged Then
            Call mChapDirs.WidthChanged()
        End If

        mChapDirs.blnMade = True
        mChapDirs.blnVisible = True
        picChapDir.Invalidate()

        Call MousePointerDefault()
    End Sub

    Private Sub picChapDir_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles picChapDir.Layout
        If Not mblnInitializeDone Then Exit Sub

        If Not LayoutAffectsControl(e, picChapDir) Then Exit Sub

        ' Only a built directory on a visible form is redrawn and re-scrolled when the layout
        ' changes.
        If (Me.Visible) AndAlso (mChapDirs IsNot Nothing) AndAlso (mChapDirs.blnMade) Then
            mChapDirs.blnVisible = True
            picChapDir.Invalidate()

            Call mChapDirs.RefreshVsbChapDir(False, False, mblnChanging, gDirStyles, -1, -1)
        End If
    End Sub

    Private Sub picChapDir_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picChapDir.MouseMove
        If mChapDirs.blnMade Then
            Call mChapDirs.pic_MouseMove(sender, e, gDirStyles, gWinOpt.mblnFiltChapUnderline, gWinOpt.mblnFiltStatsLeft, mblnChanging, ToolTip1)
        End If
    End Sub

    Private Sub picChapDir_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picChapDir.MouseDown
        ' An empty directory is rebuilt only if mblnCalcAnew is set. Task 2 then forces an apply
        ' even when the selection string is unchanged.
        If (Not mChapDirs.HasChaps) Then
            If mblnCalcAnew Then
                Call RefreshChapDir(True, False)
                Call ChapDirShowCount(2)
            End If
            Exit Sub
        End If

        If mChapDirs.blnMade Then
            Call mChapDirs.pic_MouseDown(sender, e, gDirStyles, mblnChanging, True)
        End If

        If vsbChapDir.Visible Then
            Call SecureSetFocus(vsbChapDir)
        End If
    End Sub

    Private Sub picChapDir_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picChapDir.MouseUp
        Call mChapDirs.pic_MouseUp()
    End Sub

    Private Sub picChapDir_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picChapDir.Paint
        If mChapDirs.blnMade Then
            ' Each paint checks the chapter selection afterwards. This is the path by which clicks
            ' and Select All/None reach mSelection, the count and the plan.
            Call mChapDirs.Show(e.Graphics, gDirStyles, False, False, mblnCalcAnew, mblnChanging, Nothing, gWinOpt, mVF, gUser.mTrainResults)
            Call ChapDirShowCount(1)
        End If
    End Sub

    Private Sub picChapDir_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picChapDir.MouseEnter
        If Me.ContainsFocus Then
            Call SecureSetFocus(vsbChapDir)
        End If
    End Sub

    Private Sub picChapDir_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picChapDir.MouseLeave
        If mChapDirs.blnMade Then
            Call mChapDirs.pic_MouseLeave(picChapDir, gWinOpt.mblnFiltStatsLeft, gDirStyles)
        End If
    End Sub

    Private Sub vsbChapDir_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsbChapDir.ValueChanged
        If Not mblnInitializeDone Then Exit Sub

        ' Skipped while the directory is being built or is already drawing itself.
        If (Not mblnChanging) And (Not mChapDirs.blnShowChapDirRunning) Then
            mChapDirs.LastLineClear()
            mChapDirs.blnVisible = True
            picChapDir.Invalidate()
        End If
    End Sub

    Private Sub cmdSelNothing_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelNothing.Click
        ' Only changes and redraws the directory. The following paint applies the new selection.
        Call mChapDirs.SelectAll(False)
        mChapDirs.blnVisible = True
        picChapDir.Invalidate()
    End Sub

    Private Sub cmdSelAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelAll.Click
        Call mChapDirs.SelectAll(True)
        mChapDirs.blnVisible = True
        picChapDir.Invalidate()
    End Sub

    ''' <summary>
    ''' Keeps the last applied selection string in a static variable that lasts across calls. Apply,
    ''' the count and RefreshPlan run only when the string changed or when task 2 forces it.
    ''' Example: clicking a chapter changes strSelect, and the next paint then applies it and
    ''' re-estimates.
    ''' </summary>
    Private Sub ChapDirShowCount(ByVal vshoTask As Short)
        '0=Löschen
        '1=Neu
        '2=Neu und berechnen

        Static vstrSelectOLD As String

        Dim vstrSelect As String

        If (vshoTask = 0) Or (Not mChapDirs.blnMade) Then
            vstrSelectOLD = ""
        Else
            vstrSelect = mChapDirs.strSelect
            If (vstrSelectOLD <> vstrSelect) Or (vshoTask = 2) Then
                vstrSelectOLD = vstrSelect
                Call mChapDirs.Apply(mVF, mSelection)
                Call ShowCount(mChapDirs.intChapDirCount)
                Call RefreshPlan()
            End If
        End If
    End Sub

    Private Sub ShowCount(ByVal vintEntryCount As Integer)
        ' One entry gets the singular wording; every other count, including 0, gets the plural
        ' wording.
        If vintEntryCount = 1 Then
            lblModel.Text = Ty("Wie möchten Sie diese V+n{{vocabulary}} lernen?§08404§")
        Else
            lblModel.Text = Tx(Ty("Wie möchten Sie diese ~1 V+einträge lernen?§08405§"), CultStr(vintEntryCount, True))
        End If
        lblModel.Invalidate()
    End Sub

    Private Sub RefreshPlan()
        Dim vintVocCount As Integer
        Dim vGraphState As clsGraphState

        ' An existing end-date tutorial keeps its plan and only recomputes the offset from today.
        ' Every other case rebuilds the plan from the estimated ask count.
        mintTodayDate = clsTutorial.IntOfNow
        If (Not mblnCall_NewTut) AndAlso (mAct.mTutorial.Model = clsTutorial.menuModel.EndDate) Then
            mintPlanOffset = mTutorialTemp.PlanOffset(mintTodayDate)
        Else
            vGraphState = CurGraphState()
            vintVocCount = mTutorialTemp.EstimatedAskCount(vGraphState, clsTutorial.SuggestedThrowBack(CurModel))
            If Not mblnCall_NewTut Then
                mintPlanOffset = mTutorialTemp.PlanOffset(mintTodayDate)
            Else
                mintPlanOffset = 0
            End If
            ' Integer division: 95 estimated asks give 95 \ 30 = 3.
            Call mTutorialTemp.PlanInitialize(mintTodayDate, vintVocCount \ 30, mintPlanOffset, 3)
            Call vGraphState.Dispose()
            Call mTutorialTemp.SetPrefsCurve()
        End If
        Call ShowModel()
        Call ShowControls()
        ' The date box's bounds and fallback value follow the plan, which limits what
        ' txtEndDate_TextChanged accepts.
        With mTxtEndDate
            .mdtmMinValue = mTutorialTemp.EndDateMin
            .mdtmMaxValue = mTutorialTemp.EndDateMax
            .mdtmErrorValue = mTutorialTemp.EndDate
        End With
        Call mTxtEndDate.FromInt(mTutorialTemp.EndDateInt, False)
        ' Estimate first becomes effective here.
        mblnAllowEstimate = True
        Call Estimate()
    End Sub

    Private Sub HideForm()
        Call mVF.CalcVocIDMax()

        If (mAct IsNot Nothing) AndAlso (mAct.mOpt IsNot Nothing) Then
            ' The filtered count is recomputed from the filter records when the form hides, on
            ' both the OK path and the cancel path.
            mAct.mOpt.mintFiltered = clsFilterSort.FilterCount(mAct.mFilterSorts)
        End If

        Call FormHide(Me, genuForm.TutStartSimple)

        ' Marks the directory invisible and repaints it as the form goes away.
        mChapDirs.blnVisible = False
        picChapDir.Invalidate()

        Call MousePointerDefault()
    End Sub

    ''' <summary>
    ''' Copies the directory's open, selected and visible state strings into the file options.
    ''' </summary>
    Private Sub SetChapState()
        With mAct.mOpt
            .mstrChapOpen = mChapDirs.strOpen
            .mstrChapSelect = mChapDirs.strSelect
            .mstrChapVisib = mChapDirs.strVisib
        End With
    End Sub

End Class
