' Runs a clsSmartMobile job on a BackgroundWorker and shows its progress, then turns into a result
' screen. CallShow stores the action, selection and job, sets captions for video or non-video
' mode, clears the display and shows the form. The Shown handler starts the timer and the worker.
' DoWork records the start time and hands the worker to the job's Start. Each ProgressChanged
' status object is copied into the text boxes, labels and graph. RunWorkerCompleted swaps Cancel
' for OK. The shared flag mblnStarted gates cancelling and the elapsed-time timer.
Option Strict On
Option Explicit On

Imports System.ComponentModel

Friend Class frmSmartMobileInfo
    Inherits System.Windows.Forms.Form

    Private Const meintForm As modForms.genuForm = modForms.genuForm.SmartMobileInfo

    ''' <summary>
    ''' Passed to the Size and ClientSize setters. It stays False while InitializeComponent runs and
    ''' is True once the constructor has finished.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    Private mAct As clsAct
    Private mVF As clsVF
    Private mSelection As clsSelection
    Private mCall_SmartMobile As clsSmartMobile

    Friend mProgress As clsProgress
    Friend mGraphData As clsGraphData
    Friend mGraphState As clsGraphState

    ''' <summary>
    ''' Written on the worker thread in DoWork and read by the timer on the UI thread. The timer
    ''' ignores it until it is later than DtmMinValue.
    ''' </summary>
    Friend mdtmStart As Date
    ''' <summary>
    ''' True from the Shown handler until RunWorkerCompleted. cmdCancel_Click and timDuration_Tick
    ''' act only while it is set.
    ''' </summary>
    Private mblnStarted As Boolean

    Public Sub New()
        MyBase.New()

        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        ' After InitializeComponent, the flag takes modMain's early-initialization state for the
        ' translation and colour calls, and becomes True at the end.
        mblnInitializeDone = modMain.EarlyInitializeDone()

        mGraphData = New clsGraphData(modMain.gColors(clsColors.menuType.SystemHighlight))
        mProgress = New clsProgress(Me.picProgress, True, Me.ToolTip1, modMain.gColors(clsColors.menuType.SystemControlText), False, False)

        If clsMonoProblem.IsMac Then
            Me.cmdOpenFolders.Text = modMain.Ty("Zielordner im {{Apple-Macintosh-}}Finder öffnen§09682§")
        End If
        modMain.Ty(Me, Me.ToolTip1, modForms.genuForm.SmartMobileInfo, modMain.Ty("Smart Mobile - Dateien erstellen§08762§"), clsUserInterface.menuResolveMode.FirstTime)

        modMain.gColors.NewColors(Me, modForms.genuForm.SmartMobileInfo, clsColors.menuResolveMode.FirstTime)

        mblnInitializeDone = True

    End Sub

    ''' <summary>
    ''' Must run before the form is shown. ResetStat reads mCall_SmartMobile, and the Shown handler
    ''' starts the worker, which uses mSelection and the job.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vSelection As clsSelection, ByVal vSmartMobile As clsSmartMobile)

        mAct = vAct
        mVF = vAct.mVF
        mSelection = vSelection

        mCall_SmartMobile = vSmartMobile

        Me.lblTitle.Visible = True

        If mCall_SmartMobile.IsVideo Then

            Me.lblFileCapt.Text = modMain.Ty("Aktuelles Video:§09383§")
            Me.lblFolderFileCountCapt.Text = modMain.Ty("Dauer des aktuellen Videos:§09384§")
            Me.lblFolderLengthCapt.Text = modMain.Ty("Größe des aktuellen Videos:§09385§")
            Me.lblTotalFileCountCapt.Text = modMain.Ty("Gesamtdauer:§09386§")

        Else

            Me.lblFileCapt.Text = modMain.Ty("Aktuelle Lektion:§08747§")
            Me.lblFolderFileCountCapt.Text = modMain.Ty("Grafikdateien im aktuellen Ordner:§08758§")
            Me.lblFolderLengthCapt.Text = modMain.Ty("Größe des aktuellen Ordners:§08749§")
            Me.lblTotalFileCountCapt.Text = modMain.Ty("Gesamt-Dateizahl:§08757§")

        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default

        mblnStarted = False

        ' Both buttons stay hidden until Shown reveals Cancel. OK appears only after the worker
        ' completes.
        Me.cmdOK.Visible = False
        Me.cmdCancel.Visible = False
        Me.cmdCancel.Enabled = True

        OptionsSet()
        Me.ResetStat()

        modForms.gfrmOutputFrame.ShowWithCmdGen(Me, modForms.genuForm.SmartMobileInfo)

    End Sub

    Public Overloads Property Size As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(value As System.Drawing.Size)
            ' The scaling helper sees each requested size before the base class applies it, and is
            ' told whether initialization is done.
            modForms.SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, modForms.genuForm.SmartMobileInfo, False)
            MyBase.Size = value
        End Set
    End Property

    Public Overloads Property ClientSize As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, modForms.genuForm.SmartMobileInfo, False)
            MyBase.ClientSize = value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        modForms.BTFActivated(Me, modForms.genuForm.SmartMobileInfo)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        modForms.BTFShown(Me, modForms.genuForm.SmartMobileInfo)

        modMain.gHelp.SetTopic(Me, modMain.gUser, modMain.gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)

        ' Set before RunWorkerAsync so that a Cancel click right after showing already reaches the
        ' job.
        mblnStarted = True

        Me.cmdCancel.Visible = True
        Me.cmdOK.Visible = False

        Me.timDuration.Enabled = True

        modCommonControl.SecureSetFocus(Me.cmdOpenFolders)

        Me.bgwSmartMobile.RunWorkerAsync()

    End Sub

    Private Sub frmSmartMobileInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'Interuptions von Usern behandeln

        'Wenn user auf [X] geklickt hat oder ALT+F4 gedrückt hat,
        'Form nicht beenden, sondern nur verstecken.

        If modCommonControl.UserIsClosing(Me, e) Then
            ' Cancel asks a running job to stop and does nothing otherwise. OK saves window
            ' options and hides the form. e.Cancel then keeps the form from being disposed, so it
            ' is only hidden.
            cmdCancel_Click(Nothing, Nothing)
            cmdOK_Click(Nothing, Nothing)
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    Private Sub ResetStat()

        mProgress.Value = 0

        mProgress.AllowPaint = True

        txtPath.Text = ""
        txtFolder.Text = ""
        txtEntry.Text = ""

        lblFolderFileCount.Text = ""
        lblFolderLength.Text = ""

        lblTotalFileCount.Text = ""
        lblTotalLength.Text = ""

        lblTask.Text = ""
        Me.lblDuration.Text = modCommonVar.CultDuration(0.0F)

        ' Sorting mode draws no values; otherwise one per box of mSys, so mintNBox = 5 gives 5.
        ' sngScale is 1, so the width passes unchanged.
        Dim lngValuesCount As Integer = modCommonVar.IIfInt(mCall_SmartMobile.mblnUseSort, 0, mCall_SmartMobile.mSys.mintNBox)

        Dim sngScale As Single = 1

        mGraphData.Calc(modMain.gGraphStyleLearn, lngValuesCount, False, False, CInt(Me.picSys.ClientRectangle.Width * sngScale), Me.picSys.ClientRectangle.Height, Me.picSys.BackColor, 3)

        ' With no graph state, picSys_Paint draws nothing until the first progress report supplies
        ' one.
        mGraphState = Nothing

    End Sub

    Private Sub OptionsSet()
        modMain.gWinOpt.SetToFrm(Me)
    End Sub


    Private Sub OptionsGet()
        modMain.gWinOpt.GetFromFrm(Me)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.OptionsGet()
        modForms.FormHide(Me, modForms.genuForm.SmartMobileInfo)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        ' Before Shown or after completion the click is ignored. The button is disabled to stop
        ' repeated requests, and RunWorkerCompleted restores the cursor and the button.
        If mblnStarted Then
            modCommonControl.SecureSetFocus(Me.cmdOpenFolders)
            Me.cmdCancel.Enabled = False
            Me.lblTask.Text = modMain.Ty("Vorgang wird abgebrochen...§08763§")
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            mCall_SmartMobile.Cancel()
        End If

    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.HelpButtonClicked
        modMain.gHelp.ShowHint(False, modMain.gWinOpt)
        ' Cancelling the event suppresses the standard question-mark cursor mode after the hint is
        ' shown.
        e.Cancel = True
    End Sub

    Private Sub picSys_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picSys.Paint
        If Not Me.mGraphState Is Nothing Then
            Me.mGraphState.Paint(e.Graphics, Me.mGraphData, modMain.gGraphStyleLearn, Me.mCall_SmartMobile.mSys, True, False)
        End If
    End Sub

    Private Sub cmdOpenFolders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpenFolders.Click
        mCall_SmartMobile.OpenFolder()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread, so controls must not be touched here. The job reports back
    ''' through the BackgroundWorker it is given.
    ''' </summary>
    Private Sub bgwSmartMobile_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwSmartMobile.DoWork

        mdtmStart = Now

        mCall_SmartMobile.Start(Me.bgwSmartMobile, mSelection, gUser.mTrainResults, gOptionsOpt, gDirStyles, gWinOpt, gUser, Nothing)

    End Sub

    Private Sub bgwSmartMobile_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwSmartMobile.ProgressChanged

        ' Reports without a status object are ignored. Any other type of UserState would make
        ' DirectCast throw.
        If e.UserState Is Nothing Then
            Exit Sub
        End If

        Dim mobjStatus As clsSmartMobileStatus = DirectCast(e.UserState, clsSmartMobileStatus)

        If mobjStatus Is Nothing Then
            Exit Sub
        End If

        mProgress.Value = mobjStatus.mdblProgress

        Me.txtPath.Text = mobjStatus.mstrPath
        Me.txtFolder.Text = mobjStatus.mstrFolder
        If String.IsNullOrEmpty(mobjStatus.mstrFile) Then
            Me.txtEntry.Text = ""
        Else
            ' The entry line is shown only when a file name is present. Two captions are appended
            ' after it.
            Me.txtEntry.Text = modCommonVar.Tx(modMain.Ty("~1: ~2  -  ~3§§§§"), mobjStatus.mstrFile, mobjStatus.mstrEntryCaption1, mobjStatus.mstrEntryCaption2)
        End If

        ' In video mode the count labels show durations instead. The current size adds video and
        ' WAV lengths, so 10 MB plus 2 MB shows 12 MB. The total also adds MP3 lengths.
        If mobjStatus.mblnIsVideo Then

            Me.lblFolderFileCount.Text = modCommonVar.CultDuration(mobjStatus.msngOutputVideoDuration_sec)
            Me.lblTotalFileCount.Text = modCommonVar.CultDuration(mobjStatus.msngTotalVideoDuration_sec)
            Me.lblFolderLength.Text = modCommonVar.CultFileLength(mobjStatus.mlngOutputVideoLength + mobjStatus.mlngOutputWavFileLength)
            Me.lblTotalLength.Text = modCommonVar.CultFileLength(mobjStatus.mlngTotalVideoLength + mobjStatus.mlngTotalWavFileLength + mobjStatus.mlngTotalMP3FileLength)

        Else

            Me.lblFolderFileCount.Text = modCommonVar.CultStr(mobjStatus.mintOutputFolderFileCount, True)
            Me.lblTotalFileCount.Text = modCommonVar.CultStr(mobjStatus.mintTotalFileCount, True)
            Me.lblFolderLength.Text = modCommonVar.CultFileLength(mobjStatus.mlngOutputFolderLength)
            Me.lblTotalLength.Text = modCommonVar.CultFileLength(mobjStatus.mlngTotalLength)

        End If

        Me.lblTask.Text = mobjStatus.mstrTask
        ' The graph state is replaced on every report, and Invalidate makes picSys_Paint draw it.
        Me.mGraphState = mobjStatus.mGraphState

        Me.picSys.Invalidate()

    End Sub

    Private Sub bgwSmartMobile_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwSmartMobile.RunWorkerCompleted

        mblnStarted = False

        Me.timDuration.Enabled = False

        Me.Cursor = System.Windows.Forms.Cursors.Default

        ' A cancelled run drops the bar to 0. A finished run, including one that ended with an
        ' error, shows 100.
        If mCall_SmartMobile.WasCancelled Then
            mProgress.Value = 0
        Else
            mProgress.Value = 100
        End If

        ' The folder field is kept only for a non-video job with a single folder, where it still
        ' names the output folder.
        If mCall_SmartMobile.IsVideo OrElse Not mCall_SmartMobile.mblnOneFolder Then
            txtFolder.Text = ""
        End If
        txtEntry.Text = ""

        lblFolderFileCount.Text = ""
        lblFolderLength.Text = ""

        Me.cmdOK.Visible = True
        Me.cmdCancel.Visible = False
        Me.cmdCancel.Enabled = True

        modCommonControl.SecureSetFocus(Me.cmdOK)

        ' The cancel message takes priority over an error message from the worker.
        If mCall_SmartMobile.WasCancelled Then
            lblTask.Text = modMain.Ty("Vorgang abgebrochen.§08764§")
        ElseIf e.Error IsNot Nothing Then
            lblTask.Text = e.Error.Message
        Else
            lblTask.Text = modMain.Ty("Die Dateien wurden erstellt. Bitte klicken Sie auf 'Schließen'!§08765§")
        End If
        Me.lblTitle.Visible = False

    End Sub

    Private Sub timDuration_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timDuration.Tick

        If Not mblnStarted Then
            Exit Sub
        End If

        ' Covers the short gap before DoWork has stored the start time.
        If mdtmStart <= modCommonVar.DtmMinValue() Then Exit Sub

        Dim strDuration As String

        ' Elapsed seconds since the start, for example 90.5, are formatted by CultDuration. The
        ' label is updated and refreshed only when the text changes.
        strDuration = modCommonVar.CultDuration(CSng(Now.Subtract(mdtmStart).TotalSeconds))

        If Me.lblDuration.Text <> strDuration Then
            Me.lblDuration.Text = strDuration
            Me.lblDuration.Refresh()
        End If

        ' The graph is repainted on every tick, even when no new status has arrived.
        Me.picSys.Invalidate()

    End Sub

End Class
