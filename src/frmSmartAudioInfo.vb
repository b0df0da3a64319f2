' Runs the Smart Audio file creation on a BackgroundWorker and shows its progress in a dialog.
' CallShow stores the act, selection and clsSmartAudio objects, resets all displays and shows the
' form. The Shown event then starts the elapsed-time timer and the worker. DoWork hands the worker
' to mCall_SmartAudio.Start, whose clsSmartAudioStatus reports arrive in ProgressChanged and fill
' the text fields, size labels, skip notice and the graph drawn in picSys. RunWorkerCompleted
' clears the per-file fields, swaps Cancel for OK and shows a final message; mblnStarted tells the
' cancel button and the timer whether a run is active.
Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel

Friend Class frmSmartAudioInfo

#Region "Deklarationen"
    Private Const meintForm As modForms.genuForm = modForms.genuForm.SmartAudioInfo

    ''' <summary>
    ''' Passed to the Size and ClientSize setters. It takes the result of EarlyInitializeDone()
    ''' partway through the constructor and becomes True only at the constructor's end.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    Private mAct As clsAct
    Private mVF As clsVF
    Private mSelection As clsSelection
    Private mCall_SmartAudio As clsSmartAudio

    Friend mProgress As clsProgress
    Friend mGraphData As clsGraphData
    Friend mGraphState As clsGraphState

    ''' <summary>
    ''' Written on the worker thread in DoWork and read by timDuration_Tick, which ignores it while
    ''' it is at or below DtmMinValue().
    ''' </summary>
    Friend mdtmStart As Date
    ''' <summary>
    ''' True from Form_Shown until RunWorkerCompleted; cmdCancel_Click acts only while it is set,
    ''' and the timer updates the elapsed time only while it is set.
    ''' </summary>
    Private mblnStarted As Boolean
#End Region

#Region "Designer NotInheritable Classes"
    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        'Eigene Änderungen
        clsMonoProblem.InitializeComponent2(Me)

        ' Until this line the flag holds its default False, so the size changes made by
        ' InitializeComponent reach the overridden setters with False.
        mblnInitializeDone = EarlyInitializeDone()

        mGraphData = New clsGraphData(gColors(clsColors.menuType.SystemHighlight))

        mProgress = New clsProgress(picProgress, True, ToolTip1, gColors(clsColors.menuType.SystemControlText), False, False)

        lblInfo.Text = Ty("Hinweis: Die Audiodateien werden vom+V+trainer jeweils zunächst im WAV-Format zusammengestellt und anschließend ins MP3-Format umgewandelt.§03139§") & " " & _
            Ty("Diese Konvertierung ist sehr rechenintensiv und kann je nach Dateilänge einige Zeit in Anspruch nehmen.§03140§") & " " & _
            Ty("Es ist daher normal, wenn die Fortschrittsanzeige zwischendurch 'stehenzubleiben' scheint!§03141§")

        If clsMonoProblem.IsMac() Then
            cmdOpenFolders.Text = Ty("Zielordner im {{Apple-Macintosh-}}Finder öffnen§09681§")
        End If

        Ty(Me, ToolTip1, genuForm.SmartAudioInfo, Ty("Smart Audio - Dateien erstellen§03138§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.SmartAudioInfo, clsColors.menuResolveMode.FirstTime)

        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Must run before the form is shown, because ResetStat and the worker read mCall_SmartAudio
    ''' and mVF, which are assigned first here.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vSelection As clsSelection, ByVal vSmartAudio As clsSmartAudio)

        mAct = vAct
        mVF = vAct.mVF
        mSelection = vSelection
        mCall_SmartAudio = vSmartAudio

        Me.Cursor = Cursors.Default

        mblnStarted = False

        ' Both buttons stay hidden until Form_Shown. Cancel is re-enabled because a cancel in an
        ' earlier run disabled it.
        cmdOK.Visible = False
        cmdCancel.Visible = False
        cmdCancel.Enabled = True

        OptionsSet()

        ResetStat()

        gfrmOutputFrame.ShowWithCmdGen(Me, genuForm.SmartAudioInfo)

    End Sub

    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.SmartAudioInfo, False)
            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.SmartAudioInfo, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        BTFActivated(Me, genuForm.SmartAudioInfo)

    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        BTFShown(Me, genuForm.SmartAudioInfo)

        MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        ' Set before the worker starts, so a Cancel click during the run reaches
        ' mCall_SmartAudio.Cancel.
        mblnStarted = True

        cmdCancel.Visible = True
        cmdOK.Visible = False

        timDuration.Enabled = True

        SecureSetFocus(cmdOpenFolders)

        ' Each showing of the form starts exactly one run, since CallShow ends in showing the form
        ' and this event launches the worker.
        bgwSmartAudio.RunWorkerAsync()

    End Sub

    Private Sub frmSmartAudioInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' A close by the user requests cancellation (effective only while running), then saves the
        ' options and hides the form through cmdOK_Click. Cancelling the close keeps the form
        ' object for reuse.
        If UserIsClosing(Me, e) Then
            cmdCancel_Click(Nothing, Nothing)
            cmdOK_Click(Nothing, Nothing)
            e.Cancel = True
        End If

    End Sub
#End Region

#Region "Sonstige Deklarationen"
    Private Sub ResetStat()

        mProgress.Value = 0
        mProgress.AllowPaint = True

        txtPath.Text = ""
        txtFile.Text = ""
        txtEntry.Text = ""

        lblFileSizeWav.Text = ""
        lblFileSizeMP3.Text = ""
        lblTotalSizeWav.Text = ""
        lblTotalSizeMP3.Text = ""

        lblTask.Text = ""

        lblSkip.Visible = False

        ' With sorting on, the graph is laid out for 0 words; otherwise for mintNBox words, e.g. 5
        ' when mSys has five boxes.
        Dim intWordCount As Integer = IIfInt(mCall_SmartAudio.mblnUseSort, 0, mCall_SmartAudio.mSys.mintNBox)
        ' A zoom of 1 passes picSys's client width to Calc unchanged.
        Dim sngZoomX As Single = 1

        mGraphData.Calc(gGraphStyleLearn, intWordCount, False, False, _
            CInt(picSys.ClientRectangle.Width * sngZoomX), picSys.ClientRectangle.Height, picSys.BackColor, 3)

        ' Clearing the state stops picSys_Paint from drawing until the first progress report
        ' supplies a new one.
        mGraphState = Nothing

    End Sub

    Private Sub OptionsSet()
        gWinOpt.SetToFrm(Me)
    End Sub

    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        OptionsGet()
        FormHide(Me, genuForm.SmartAudioInfo)

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        ' Disabling Cancel prevents repeated requests. The wait cursor stays until
        ' RunWorkerCompleted sets it back.
        If mblnStarted Then
            SecureSetFocus(cmdOpenFolders)
            cmdCancel.Enabled = False
            lblTask.Text = Ty("Vorgang wird abgebrochen...§06478§")
            Me.Cursor = Cursors.WaitCursor
            mCall_SmartAudio.Cancel()
        End If

    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
    End Sub

    Private Sub picSys_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picSys.Paint

        If mGraphState Is Nothing Then Exit Sub
        mGraphState.Paint(e.Graphics, mGraphData, gGraphStyleLearn, mCall_SmartAudio.mSys, True, False)

    End Sub

    Private Sub cmdOpenFolders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpenFolders.Click

        mCall_SmartAudio.OpenFolders()

    End Sub

    Private Sub bgwSmartAudio_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwSmartAudio.DoWork

        ' Start time is taken on the worker thread just before the work begins; the timer measures
        ' elapsed time from it.
        mdtmStart = Now
        ' The worker is passed in so Start can raise ProgressChanged with status objects, which
        ' this form handles on the UI thread.
        mCall_SmartAudio.Start(bgwSmartAudio, mVF, mSelection, gUser.mTrainResults, gDirStyles, gWinOpt, Nothing, chkShowMP3Compression, gUser.TempPath, gUser)

    End Sub

    Private Sub bgwSmartAudio_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwSmartAudio.ProgressChanged

        ' Reports without a status object leave the display unchanged.
        If e.UserState Is Nothing Then Exit Sub
        Dim stat As clsSmartAudioStatus = CType(e.UserState, clsSmartAudioStatus)
        If stat Is Nothing Then Exit Sub

        mProgress.Value = stat.mdblProgress

        txtPath.Text = stat.mstrPath
        txtFile.Text = stat.mstrFile
        txtEntry.Text = stat.mstrEntry

        lblFileDuration.Text = CultDuration(stat.msngOutputWavFileDuration_sec)
        lblTotalDuration.Text = CultDuration(stat.msngTotalDuration_sec)

        lblFileSizeWav.Text = CultFileLength(stat.mlngOutputWavFileLength)
        lblFileSizeMP3.Text = CultFileLength(stat.mlngOutputMP3FileLength)

        ' The running WAV total excludes the file still being written, so its current length is
        ' added: 10 MB finished plus 2 MB current shows 12 MB. The MP3 total is shown as reported.
        lblTotalSizeWav.Text = CultFileLength(stat.mlngTotalWavFileLength + stat.mlngOutputWavFileLength)
        lblTotalSizeMP3.Text = CultFileLength(stat.mlngTotalMP3FileLength)

        ' One of three messages is chosen: both word and sentence skips, words only, or sentences
        ' only. When neither count is positive, the label keeps its previous text and visibility.
        If stat.mintNAbfWrdSkip > 0 And stat.mintNAbfPhrSkip > 0 Then
            lblSkip.Text = Tx(Ty("Hinweis: ~1 von ~2 V+n{{keywords}} und ~3 von ~4 Sätzen sind unvertont und konnten daher nicht verwendet werden.§05477§"), CultStr(stat.mintNAbfWrdSkip, True), CultStr(stat.mintNAbfWrd, True), CultStr(stat.mintNAbfPhrSkip, True), CultStr(stat.mintNAbfPhr, True))
            lblSkip.Visible = True
        ElseIf stat.mintNAbfWrdSkip > 0 Then
            lblSkip.Text = Tx(Ty("Hinweis: ~1 von ~2 V+n{{keywords}} sind unvertont und konnten daher nicht verwendet werden.§05478§"), CultStr(stat.mintNAbfWrdSkip, True), CultStr(stat.mintNAbfWrd, True))
            lblSkip.Visible = True
        ElseIf stat.mintNAbfPhrSkip > 0 Then
            lblSkip.Text = Tx(Ty("Hinweis: ~1 von ~2 Sätzen sind unvertont und konnten daher nicht verwendet werden.§05479§"), CultStr(stat.mintNAbfPhrSkip, True), CultStr(stat.mintNAbfPhr, True))
            lblSkip.Visible = True
        End If

        lblTask.Text = stat.mstrTask

        ' Adopting the reported graph state and invalidating picSys makes picSys_Paint redraw the
        ' chart with it.
        mGraphState = stat.mGraphState
        picSys.Invalidate()

    End Sub

    Private Sub bgwSmartAudio_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwSmartAudio.RunWorkerCompleted

        mblnStarted = False
        timDuration.Enabled = False

        Me.Cursor = Cursors.Default

        'Sicherstellen, dass die Anzeige 'voll' ist:
        mProgress.Value = 100

        ' Only the per-file fields are cleared. Path and totals stay visible as the final result.
        txtFile.Text = ""
        txtEntry.Text = ""

        lblFileDuration.Text = ""
        lblFileSizeWav.Text = ""
        lblFileSizeMP3.Text = ""

        cmdOK.Visible = True
        cmdCancel.Visible = False
        cmdCancel.Enabled = True
        SecureSetFocus(cmdOK)

        ' The same completion path serves finished, failed and cancelled runs; only the message differs.
        If e.Error IsNot Nothing Then
            lblTask.Text = e.Error.Message
        ElseIf mCall_SmartAudio.WasCancelled Then
            lblTask.Text = Ty("Vorgang abgebrochen.§03142§")
        Else
            lblTask.Text = Ty("Die Dateien wurden erstellt. Bitte klicken Sie auf 'Schließen'!§03143§")
        End If

    End Sub

    Private Sub timDuration_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timDuration.Tick

        If mblnStarted = False Then Exit Sub
        ' Skips ticks that arrive before DoWork has recorded the start time.
        If mdtmStart <= DtmMinValue() Then Exit Sub

        ' Elapsed time in seconds, e.g. 75.4 seconds after the start, formatted by CultDuration.
        Dim strDur As String = CultDuration(CSng(VB.Now.Subtract(mdtmStart).TotalSeconds))

        ' The label is redrawn only when the formatted text changes, not on every tick.
        If lblDuration.Text <> strDur Then
            lblDuration.Text = strDur
            lblDuration.Refresh()
        End If

    End Sub
#End Region

End Class
