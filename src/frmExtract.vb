' Runs an extraction job on a BackgroundWorker and shows its progress in a form. CallShow stores
' the extract object, destination location and user, then resets the display. Form_Shown starts
' the worker, whose DoWork hands the worker to the stored extract object. The object's progress
' reports arrive in ProgressChanged on the UI thread as status objects that draw themselves onto
' this form. A timer shows the elapsed time while mblnStarted is set. Cancel only asks the extract
' object to stop, and RunWorkerCompleted swaps Cancel for OK and reports the outcome, so CallShow
' must run before the form is shown.
Option Strict On        ' Keine Typen automatisch ändern
Option Explicit On   ' Jede Variable muß deklariert werden

Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Threading

Friend Class frmExtract
    Inherits System.Windows.Forms.Form

    '''<summary>Immer das zugehörige enu angeben!</summary>
    '''<history>12.03.2009 created</history>
    Private Const meintForm As genuForm = genuForm.Extract

    ''' <summary>
    ''' Passed to the Size and ClientSize setters' scaling helpers so they can tell whether
    ''' construction has finished.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    Private mCall_Extract As clsExtract
    Private meintCall_DestLocation As clsFile.menuLocation
    Private mCall_User As clsUser
    ''' <summary>
    ''' Friend, so other classes in the assembly can reach the bars, not only this form.
    ''' </summary>
    Friend mProgressDataPacks As clsProgress
    Friend mProgressFiles As clsProgress

    ''' <summary>
    ''' Written on the worker thread at the start of DoWork. Until then it holds the default date,
    ''' and the timer shows nothing.
    ''' </summary>
    Private mdtmStart As Date

    ''' <summary>
    ''' True only from Form_Shown until RunWorkerCompleted. It gates cancelling and the elapsed-time
    ''' display.
    ''' </summary>
    Private mblnStarted As Boolean

    Public Sub New()

        ' Dieser Aufruf ist erforderlich.
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        mblnInitializeDone = modMain.EarlyInitializeDone()
        modMain.Ty(Me, ToolTip1, genuForm.Extract, Ty("Downloads extrahieren§08102§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.Extract, clsColors.menuResolveMode.FirstTime)
        mProgressDataPacks = New clsProgress(Me.picDataPacks, True, Me.ToolTip1, gColors(clsColors.menuType.SystemControlText), True, False)
        mProgressFiles = New clsProgress(Me.picFiles, True, Me.ToolTip1, gColors(clsColors.menuType.SystemControlText), True, False)
        mblnInitializeDone = True
    End Sub

    Friend Sub CallShow(ByVal vExtract As clsExtract, _
                                    ByVal veintDestLocation As clsFile.menuLocation, _
                                    ByVal vUser As clsUser)
        mCall_Extract = vExtract
        meintCall_DestLocation = veintDestLocation
        mCall_User = vUser

        Me.Cursor = Cursors.Default
        mblnStarted = False
        ' Both buttons stay hidden until Form_Shown starts the worker, so nothing can be cancelled
        ' or confirmed before the job runs.
        cmdOK.Visible = False
        Me.cmdCancel.Visible = False
        Me.cmdCancel.Enabled = True
        OptionsSet()
        ResetStat()

        gfrmFrame.ShowWithCmdGen(Me, genuForm.Extract)
    End Sub

    Public Shadows Property Size() As System.Drawing.Size
        Set(ByVal Value As System.Drawing.Size)
            ' The scaling helper sees the requested size before the base form applies it.
            modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.Extract, False)

            MyBase.Size() = Value
        End Set
        Get
            Return MyBase.Size()
        End Get
    End Property

    Public Shadows Property ClientSize() As System.Drawing.Size
        Set(ByVal Value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.Extract, False)

            MyBase.ClientSize() = Value
        End Set
        Get
            Return MyBase.ClientSize()
        End Get
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        modForms.BTFActivated(Me, genuForm.Extract)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        modForms.BTFShown(Me, genuForm.Extract)
        modCommonControl.MousePointerDefault()
        modMain.gHelp.SetTopic(Me, modMain.gUser, modMain.gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)

        ' Set before RunWorkerAsync, so a cancel click or timer tick made during the run is acted
        ' on.
        mblnStarted = True
        Me.cmdCancel.Visible = True
        Me.cmdOK.Visible = False
        Me.timDuration.Enabled = True
        Me.picFiles.Visible = True
        ' BackgroundWorker throws if it is already busy, so the form must not be shown again while
        ' a run is still going.
        bgwExtract.RunWorkerAsync()
    End Sub

    Private Sub ResetStat()
        Me.lblDataPacks.Text = ""
        mProgressDataPacks.Value = 0
        mProgressDataPacks.AllowPaint = True

        Me.lblFiles.Text = ""
        mProgressFiles.Value = 0
        mProgressFiles.AllowPaint = True

        Me.txtLog.Text = ""
        Me.lblTask.Text = ""
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        If mblnStarted Then
            ' Disabled so a second click or Escape cannot request cancellation twice. CallShow and
            ' RunWorkerCompleted enable it again.
            cmdCancel.Enabled = False
            lblTask.Text = Ty("Vorgang wird abgebrochen...§08103§")
            Me.Cursor = Cursors.WaitCursor
            ' This only requests a stop. The run still ends through RunWorkerCompleted, which
            ' checks WasCancelled.
            mCall_Extract.Cancel()
        End If
    End Sub

    ''' <summary>Refresh-Timer</summary>
    ''' <history>04.01.2008	created</history>
    Private Sub timDuration_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timDuration.Tick
        Dim strTask As String

        If Not mblnStarted Then Exit Sub
        ' Skips ticks before DoWork has recorded the start time.
        If mdtmStart <= DtmMinValue() Then Exit Sub

        ' Example: started at 10:00:00, ticking at 10:01:30, gives 90 seconds to CultDuration, and
        ' the formatted value goes to Tx with the template containing ~1.
        strTask = Tx(Ty("Downloads werden extrahiert (Dauer: ~1)§08104§"), CultDuration(CSng(Now.Subtract(mdtmStart).TotalSeconds)))
        ' The label is reassigned and repainted only when the text changes, avoiding a redraw on
        ' every tick.
        If lblTask.Text <> strTask Then
            lblTask.Text = strTask
            lblTask.Refresh()
        End If
    End Sub

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape acts only while Cancel is visible and enabled, that is, during a run that is not
        ' already cancelling.
        If e.KeyChar = Chr(System.Windows.Forms.Keys.Escape) And Me.cmdCancel.Visible And Me.cmdCancel.Enabled Then
            cmdCancel_Click(Me.cmdCancel, New System.EventArgs())
            e.Handled = True
        End If
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling the event suppresses the standard help-mode cursor; only the hint is shown.
        e.Cancel = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        OptionsGet()
        HideForm()
    End Sub

    Private Sub HideForm()
        modForms.FormHide(Me, genuForm.Extract)
    End Sub

    Private Sub OptionsSet()

    End Sub

    Private Sub OptionsGet()

    End Sub

    Private Sub bgwExtract_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwExtract.DoWork
        mdtmStart = Now
        ' Runs on the worker thread. An exception thrown here reaches RunWorkerCompleted as
        ' e.Error.
        mCall_Extract.Start(bgwExtract, meintCall_DestLocation, mCall_User, gInstallInfo.TempPath(mCall_User))
    End Sub

    Private Sub bgwExtract_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwExtract.ProgressChanged
        ' Reports without a state object carry nothing to show. DirectCast throws if the state has
        ' any other type.
        If e.UserState Is Nothing Then Exit Sub
        Dim objES As clsExtractStatus
        objES = DirectCast(e.UserState, clsExtractStatus)
        If objES Is Nothing Then Exit Sub
        objES.Show(Me, False)
    End Sub

    Private Sub bgwExtract_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwExtract.RunWorkerCompleted
        Me.mblnStarted = False
        Me.timDuration.Enabled = False
        Me.Cursor = Cursors.Default
        ' The final status is drawn with True, unlike the False used for interim reports.
        mCall_Extract.mStatus.Show(Me, True)
        Me.cmdOK.Visible = True
        Me.cmdCancel.Visible = False
        Me.cmdCancel.Enabled = True
        Me.picFiles.Visible = False
        SecureSetFocus(Me.cmdOK)
        ' Precedence: an error message wins over cancellation, which wins over success.
        If e.Error IsNot Nothing Then
            Me.lblTask.Text = e.Error.Message
        ElseIf mCall_Extract.WasCancelled Then
            Me.lblTask.Text = Ty("Vorgang abgebrochen.§08105§")
        Else
            Me.lblTask.Text = Ty("Die Downloads wurden extrahiert. Bitte klicken Sie auf 'Schließen'!§08106§")
        End If
    End Sub

End Class
