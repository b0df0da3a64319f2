' Shows a progress dialog while a BackgroundWorker builds a crossword or search puzzle into the
' shared frmCrossword panel, then chooses what comes next. CallShow stores the act, its mVF and
' the unit options, resets the labels and shows the form through gfrmFrame. Form_Shown starts the
' worker, whose DoWork fills frmCrossword.mCAbfs and runs mField.Calculate. Each progress report
' carries a clsCrosswordCreateStatus that refreshes the labels and repaints picPreview from
' mField. RunWorkerCompleted sets meintResult from mField.WasCancelled and hides the form, and the
' code after ShowWithCmdGen in CallShow acts on that result.
Option Strict On
Option Explicit On

Friend Class frmCrosswordCreate

#Region "Declarations"
    Const meintForm As modForms.genuForm = modForms.genuForm.CrosswordCreate
    ''' <summary>
    ''' Holds EarlyInitializeDone's result while New runs and becomes True at its end; the Size and
    ''' ClientSize setters pass it on.
    ''' </summary>
    Private mblnInitializeDone As Boolean
    Private mAct As clsAct
    Private mVF As clsVF
    Private mUnitOpt As clsUnitOpt

    'для выбора из меню
    Friend Enum menuResult
        frmCrossword
        Hide
    End Enum
    ''' <summary>
    ''' Set only in RunWorkerCompleted, so its value is read in CallShow after the form has been
    ''' hidden.
    ''' </summary>
    Private meintResult As menuResult
#End Region

#Region "Inits"
    Public Sub New()
        Call InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)
        mblnInitializeDone = EarlyInitializeDone()
        gColors.NewColors(Me, modForms.genuForm.CrosswordCreate, clsColors.menuResolveMode.FirstTime)
        Me.cmdCancel.BackColor = gColors.ColCmd(clsColors.menuType.SystemControl)
        Me.cmdStart.BackColor = gColors.ColCmd(clsColors.menuType.SystemControl)
        'Ty Forms
        Call Ty(Me, ToolTip1, modForms.genuForm.CrosswordCreate, Ty("Rätsel erstellen§00489§"), clsUserInterface.menuResolveMode.FirstTime)
        'Formate Komponente
        Me.lblCalcInfo.Text = Ty("Das Programm hat ein Rätsel erstellt. Es sucht nun nach besseren Kombinationen, bis Sie auf 'Rätsel anzeigen' klicken.§00492§") & " " & Ty("Hinweis: Ab dem zweiten Berechnungsversuch ist die Berechnung langsamer, liefert aber bessere (d.h. kompaktere) Ergebnisse.§00493§")
        ' Set only after colours and texts are applied, so size changes made during construction
        ' see the earlier flag.
        mblnInitializeDone = True
    End Sub

    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vUnitOpt As clsUnitOpt)

        mAct = vAct
        ' The act's mVF is kept for DoWork, which passes it to mCAbfs.Create to fill the question
        ' array.
        mVF = vAct.mVF
        mUnitOpt = vUnitOpt
        Call OptionsSet()
        Me.lblEnteredCur.Text = ""
        Me.lblEnteredBest.Text = ""
        Me.lblCrossingsCur.Text = ""
        Me.lblCrossingsBest.Text = ""
        Me.lblFieldCountCur.Text = ""
        Me.lblFieldCountBest.Text = ""
        ' Only the attempt label starts non-empty, showing 1 until the first progress report
        ' overwrites it.
        Me.lblAttemptCur.Text = " 1"
        Me.lblAttemptBest.Text = ""
        ' Hidden on each showing, because ProgressChanged shows the info and the start button only
        ' while lblCalcInfo is still hidden.
        Me.lblCalcInfo.Visible = False
        Me.cmdStart.Visible = False

        ' Any train type other than Cross or Search goes to UnexpectedCase, and the title is then
        ' not set here.
        Select Case mUnitOpt.meintTrainType
            Case genuTT.Cross
                modForms.SetFrmTitle(Me, genuForm.CrosswordCreate, Ty("Kreuzworträtsel erstellen§00495§"))
            Case genuTT.Search
                modForms.SetFrmTitle(Me, genuForm.CrosswordCreate, Ty("Suchrätsel erstellen§00497§"))
            Case Else
                Call UnexpectedCase("")
        End Select

        ' The worker fills frmCrossword while picPreview paints from it: the panel is built here,
        ' on the thread of the windows, so that the worker does not build it alongside.
        Dim uctCross As uctCrossword = modForms.frmCrossword

        modForms.gfrmFrame.ShowWithCmdGen(Me, modForms.genuForm.CrosswordCreate)

        Select Case Me.meintResult

            Case menuResult.frmCrossword
                modForms.frmCrossword.CallShow(mAct, mUnitOpt, False)

            ' A cancelled run clears the selected task, resets the status topic and selection, and
            ' sets the menu step.
            Case menuResult.Hide
                gfrmFrame.mTasks.SelectTask(Nothing)
                With gStatus
                    .mstrTopic = "" : .mintSelected = 0
                    .Show(gfrmFrame.mAct, gUser)
                End With
                gfrmFrame.SetMenuStep(False, 3, False)

        End Select

    End Sub
#End Region

#Region "Register, Control"

    Public Shadows Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' The new size and the init flag go to the auto-scale helper before the base size
            ' changes.
            Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, modForms.genuForm.CrosswordCreate, False)
            MyBase.Size = Value
        End Set
    End Property
    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, modForms.genuForm.CrosswordCreate, False)
            MyBase.ClientSize = Value
        End Set
    End Property
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        Call BTFActivated(Me, modForms.genuForm.CrosswordCreate)
    End Sub
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Call BTFShown(Me, modForms.genuForm.CrosswordCreate)

        Call MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, mUnitOpt, genuVersion.V1, clsSystems.menuType.Learn)
        ' Form options are read back before the worker starts, and Refresh paints the form before
        ' the calculation begins.
        Call OptionsGet()
        Me.Refresh()
        ' The worker starts here rather than in CallShow, so the window exists when the first
        ' progress reports arrive.
        bgwCrossword.RunWorkerAsync()
        ' Focus goes to Cancel because cmdStart stays hidden until a report sets mblnShowCalcInfo.
        Call SecureSetFocus(Me.cmdCancel)
    End Sub
#End Region

#Region "Background-Worker"
    Private Sub bgwCrossword_DoWork(ByVal sender As Object, _
                                    ByVal e As System.ComponentModel.DoWorkEventArgs) _
                                    Handles bgwCrossword.DoWork

        With frmCrossword
            'заполнение массива вопросов для создания кроссворда
            Call .mCAbfs.Create(mVF, mUnitOpt)
            ' The old preview is cleared first, so picPreview does not paint the previous puzzle
            ' while the new one is computed.
            .mField.ClearPreview()
            ' The worker itself is handed to Calculate, and the aspect ratio is height divided by
            ' width: a 400 by 300 picCrossword gives 0.75.
            .mField.Calculate(bgwCrossword, mAct, mUnitOpt, .mCAbfs, _
                             CSng(.picCrossword.Height / .picCrossword.Width), _
                             Me.picPreview.ClientRectangle.Width, _
                             Me.picPreview.ClientRectangle.Height, Integer.MaxValue)
        End With

    End Sub

    Private Sub bgwCrossword_ProgressChanged(ByVal sender As Object, _
                                             ByVal e As System.ComponentModel.ProgressChangedEventArgs) _
                                             Handles bgwCrossword.ProgressChanged

        Dim cccs As clsCrosswordCreateStatus

        ' A report without a status object leaves every label as it is.
        If e.UserState Is Nothing Then
            Exit Sub
        End If

        cccs = DirectCast(e.UserState, clsCrosswordCreateStatus)

        If cccs Is Nothing Then
            Exit Sub
        End If

        Me.lblAttemptCur.Text = CultStr(cccs.mintAttemptCur, True)
        Me.lblAttemptBest.Text = CultStr(cccs.mintAttemptBest, True)
        Me.lblEnteredCur.Text = CultStr(cccs.mintEnteredCur, True)
        Me.lblEnteredBest.Text = CultStr(cccs.mintEnteredBest, True)
        Me.lblCrossingsCur.Text = CultStr(cccs.mintCrossingsCur, True)
        Me.lblCrossingsBest.Text = CultStr(cccs.mintCrossingsBest, True)
        Me.lblFieldCountCur.Text = CultStr(cccs.mintFieldCountCur, True)
        Me.lblFieldCountBest.Text = CultStr(cccs.mintFieldCountBest, True)

        ' The hint and the start button appear once; after that lblCalcInfo is visible, so later
        ' reports do not pull focus back to cmdStart.
        If cccs.mblnShowCalcInfo And Not Me.lblCalcInfo.Visible Then
            ' First visit
            Me.lblCalcInfo.Visible = True
            Me.cmdStart.Visible = True
            Call SecureSetFocus(Me.cmdStart)
        End If

        ' An empty test info keeps the last text shown in lblCalc.
        If Not String.IsNullOrEmpty(cccs.mstrTestInfo) Then
            Me.lblCalc.Text = cccs.mstrTestInfo
        End If

        ' Invalidate makes picPreview_Paint redraw from mField with the current state.
        Me.picPreview.Invalidate()

    End Sub

    Private Sub bgwCrossword_RunWorkerCompleted(ByVal sender As Object, _
                                            ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
                                            Handles bgwCrossword.RunWorkerCompleted

        ' The outcome depends only on mField.WasCancelled; the hourglass set by cmdCancel_Click is
        ' reset on this path.
        If frmCrossword.mField.WasCancelled Then

            Call MousePointerDefault()
            Me.meintResult = menuResult.Hide
        Else
            Me.meintResult = menuResult.frmCrossword
        End If

        Call FormHide(Me, modForms.genuForm.CrosswordCreate)

    End Sub

#End Region

#Region "Options"
    Private Sub OptionsSet()

        'с WinOpt на форму
        Call gWinOpt.SetToFrm(Me)

    End Sub
    Private Sub OptionsGet()

        'с формы на WinOpt
        Call gWinOpt.GetFromFrm(Me)

    End Sub
#End Region

#Region "Events"
    Private Sub picPreview_Paint(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.PaintEventArgs) _
                                 Handles picPreview.Paint
        ' No preview is painted while mField is Nothing.
        If frmCrossword.mField IsNot Nothing Then
            frmCrossword.mField.PaintPreview(e.Graphics)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles cmdCancel.Click
        ' Cancel only signals mField; the dialog stays open until RunWorkerCompleted hides it, and
        ' the hourglass covers the wait.
        frmCrossword.mField.Cancel()
        Call MousePointerHourglass()
    End Sub

    Private Sub cmdStart_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                               Handles cmdStart.Click
        Call MousePointerHourglass()
        ' When the run then ends without WasCancelled, CallShow goes on to open frmCrossword.
        frmCrossword.mField.Start()


    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Call gHelp.ShowHint(False, gWinOpt)
        ' Setting e.Cancel stops the form's default help handling after the hint has been shown.
        e.Cancel = True
    End Sub
#End Region

End Class
