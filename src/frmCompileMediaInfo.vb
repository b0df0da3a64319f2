' Runs one media collection build and shows its progress and statistics. One of the two CallShow
' overloads records which call agent started it and what to build from, then hands the form to a
' frame helper. CallShow returns meintResult as it stands when that helper returns. Form_Shown
' starts cmdStart_Click when no run is flagged as started. cmdStart_Click passes the shared mStat
' and a fresh log to the Start method of the options object chosen by the call agent. Cancelling,
' closing and hiding all set mblnCancel on that same object, and the result is read from it.
#Region "Option Statements"
Option Strict On
Option Explicit On
#End Region
#Region "frmCompileMediaInfo"
Partial Friend Class frmCompileMediaInfo
	Inherits System.Windows.Forms.Form
	Private Const meintForm As genuForm = genuForm.CompileMediaInfo
	Private Const ClassName As String = "frmCompileMediaInfo"
	Private mblnInitializeDone As Boolean
	Friend Enum menuCallAgent
		MediaCompose
		CompileMedia
		ToolsCreateDownload
	End Enum
    ''' <summary>
    ''' Decides which options object runs and takes cancel requests: mOpt for MediaCompose and
    ''' ToolsCreateDownload, modForms.frmCompileMedia.mOpt for CompileMedia.
    ''' </summary>
    Private meintCallAgent As menuCallAgent

    Private mAct As clsAct
    Private mVF As clsVF
	Private mSelection As clsSelection

	Private meintAuthorType As clsVF.menuAuthorType
	Private mOpt As clsMediaComposeOpt
	Friend Enum menuResult
		None = -1
		OK = 0
		Cancel = 1
	End Enum
	''' <summary>
	''' Reset to None by each CallShow and set to Cancel only when a run ends with the cancel flag
	''' set; a finished build leaves it None, never OK.
	''' </summary>
	Private meintResult As menuResult

	Friend mProgress As clsProgress
	''' <summary>
	''' Set true just before Start and back to false after a run that throws no exception;
	''' Form_Shown starts a run only while it is false.
	''' </summary>
	Private mblnStarted As Boolean

	''' <summary>
	''' Passed into Start so the build can fill it, and drawn onto the form once before the run and
	''' once after it.
	''' </summary>
	Private mStat As New clsCompileMediaStat

    Public Sub New()
        MyBase.New()
        'Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        Call clsMonoProblem.InitializeComponent2(Me)
        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        mblnInitializeDone = EarlyInitializeDone()

        ' Progress is painted into picProgress; ResetStat, cmdStart_Click and HideForm reset its
        ' value and switch painting on or off.
        Me.mProgress = New clsProgress(Me.picProgress, True, Me.ToolTip1, gColors(clsColors.menuType.SystemControlText), False, False)

        Call Ty(Me, ToolTip1, genuForm.CompileMediaInfo, Ty("Media-Sammlung herstellen§00141§"), clsUserInterface.menuResolveMode.FirstTime)
        Call gColors.NewColors(Me, genuForm.CompileMediaInfo, clsColors.menuResolveMode.FirstTime)
        ' Until this point the Size and ClientSize setters receive false, so sizing done during
        ' construction is treated differently from later resizing.
        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Used for MediaCompose and ToolsCreateDownload: the given options object runs the build, and
    ''' act, VF and selection are cleared.
    ''' </summary>
    Friend Function CallShow(ByVal veintCallAgent As frmCompileMediaInfo.menuCallAgent, ByVal vOpt As clsMediaComposeOpt, ByVal veintAuthorType As clsVF.menuAuthorType) As menuResult
        meintCallAgent = veintCallAgent

        mOpt = vOpt
        mAct = Nothing
        mVF = Nothing
        mSelection = Nothing
        meintAuthorType = veintAuthorType

        meintResult = menuResult.None

        Call gfrmFrame.ShowWithCmdGen(Me, meintForm)
        CallShow = meintResult
    End Function
    ''' <summary>
    ''' Always CompileMedia: mOpt is set to Nothing because the build runs on
    ''' modForms.frmCompileMedia.mOpt. vAct must not be Nothing, since its mVF is read here.
    ''' </summary>
    Friend Function CallShow(ByVal vAct As clsAct, ByVal vSelection As clsSelection, ByVal veintAuthorType As clsVF.menuAuthorType) As menuResult
        meintCallAgent = menuCallAgent.CompileMedia

        mOpt = Nothing
        mAct = vAct
        mVF = vAct.mVF
        mSelection = vSelection
        meintAuthorType = veintAuthorType

        meintResult = menuResult.None

        Call OptionsSet()

        ' Clears the display and flags the run as not started, so that Form_Shown starts it.
        Call ResetStat()
        mblnStarted = False

        Call gfrmOutputFrame.ShowWithCmdGen(Me, meintForm)
        CallShow = meintResult
    End Function

    Public Overloads Property Size() As Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As Size)
            ' The auto-scale helper sees the new size before the base form applies it.
            Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.Size = Value
        End Set
    End Property
    Public Overloads Property ClientSize() As Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As Size)
            Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Call BTFActivated(Me, meintForm)
    End Sub
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Call BTFShown(Me, meintForm)

        Call MousePointerDefault()

        Call gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
        ' The build starts by itself when the form appears; the Nothing arguments only stand in
        ' for the button event.
        If Not mblnStarted Then
            Call cmdStart_Click(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Puts every result field back to its zero display, formatted for the current culture, and
    ''' repaints at once so stale values from a previous run are not seen.
    ''' </summary>
    Private Sub ResetStat()
        mProgress.Value = 0
        mProgress.AllowPaint = True

        Me.txtDestPathFile.Text = ""
        Me.txtSourcePos.Text = ""
        Me.txtEntry.Text = ""
        Me.lblTotalSize.Text = CultFileLength(0)
        Me.lblMedFileCount.Text = CultStr(0, True)
        Me.lblDuration.Text = CultDuration(0)
        Me.lblTask.Text = ""

        Call Me.Refresh()
    End Sub
    Private Sub frmCompileMediaInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A close by the user is always cancelled, so the form instance survives for the next
        ' CallShow. While a run is in progress (Cancel visible) it asks for a stop; otherwise it
        ' hides.
        If UserIsClosing(Me, e) Then
            If Me.cmdCancel.Visible Then
                Call cmdCancel_Click(Me.cmdCancel, New System.EventArgs)
            Else
                Call HideForm()
            End If
            e.Cancel = True
        End If
    End Sub
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Call HideForm()
    End Sub

    Private Sub HideForm()
        ' Sets the cancel flag before hiding, so a run still in progress is asked to stop; the
        ' progress bar then stops painting and goes back to zero.
        Call cmdCancel_Click(Me.cmdCancel, New System.EventArgs)
        mProgress.AllowPaint = False
        mProgress.Value = 0
        Call FormHide(Me, meintForm)
    End Sub
    ''' <summary>
    ''' Called by the CompileMedia overload before the display is reset; its body is empty.
    ''' </summary>
    Private Sub OptionsSet()
    End Sub
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Call gHelp.ShowHint(False, gWinOpt)

        e.Cancel = True
    End Sub
    Private Sub cmdStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStart.Click
        Const ThisSub As String = ClassName & ".cmdStart_Click"
        Dim blnCancel As Boolean

        ' Swaps Start for Progress and Cancel and disables OK until the run returns; the controls
        ' are restored below whether Start finishes or throws.
        cmdStart.Visible = False
        picProgress.Visible = True
        cmdCancel.Visible = True
        cmdCancel.BringToFront()
        cmdOK.Enabled = False

        lblTask.Text = Ty("Berechnung läuft ...§00142§")

        mProgress.Value = 0
        mProgress.AllowPaint = True

        mStat.Clear()
        mStat.mdtmStart = Now()
        Call mStat.Refresh(Me)

        Call SecureSetFocus(txtDestPathFile)

        Try
            mblnStarted = True
            Dim log As New clsToolsLog

            Select Case meintCallAgent
                Case menuCallAgent.MediaCompose
                    mOpt.Start(gInstallInfo, gUser, mStat, meintAuthorType, log, True)
                Case menuCallAgent.CompileMedia
                    modForms.frmCompileMedia.mOpt.Start(mAct, mSelection, gUser, mStat, meintAuthorType, log)
                Case menuCallAgent.ToolsCreateDownload
                    mOpt.Start(gInstallInfo, gUser, mStat, meintAuthorType, log, False)
                Case Else
                    Call UnexpectedCase(ThisSub)
            End Select

            ' Any line in the log means something went wrong; the whole log is shown in a text
            ' window sized 1024 by 600, passed through Pix.
            If log.LineCount <> 0 Then
                Call My.Forms.frmMedShow.CallShowText(log.ToText, Ty("Fehler{{error}} beim Herstellen der Media-Sammlung§07738§"), TriState.False, True, Pix(1024), Pix(600))
            End If

            mblnStarted = False
        Catch ex As System.Exception
            ' Sets the cancel flag on the failed options object, so the check below reports the
            ' run as cancelled.
            Call cmdCancel_Click(Nothing, Nothing)

            Call ErrorMsg(genuErrorLevel.Medium, ex, ThisSub, "")
        End Try

        Call mStat.Refresh(Me)

        picProgress.Visible = False
        cmdStart.Visible = False
        cmdCancel.Visible = False
        cmdOK.Enabled = True
        txtEntry.Text = ""

        Call MousePointerDefault()

        ' Reads the flag from the same object whose Start ran, so a cancel set by a click, a close
        ' or an exception is seen here.
        Select Case meintCallAgent
            Case menuCallAgent.MediaCompose, menuCallAgent.ToolsCreateDownload
                blnCancel = mOpt.mblnCancel
            Case menuCallAgent.CompileMedia
                blnCancel = modForms.frmCompileMedia.mOpt.mblnCancel
            Case Else
                Call UnexpectedCase(ThisSub)
        End Select
        If blnCancel Then
            lblTask.Text = Ty("Vorgang abgebrochen.§00143§")
            meintResult = menuResult.Cancel

        Else
            lblTask.Text = Ty("Die Media-Sammlung wurde erstellt. Bitte klicken Sie auf 'Schließen'!§00144§")
            meintResult = menuResult.None
            Select Case meintCallAgent
                ' Only ToolsCreateDownload closes itself after success; the other agents wait for
                ' the user to press OK.
                Case menuCallAgent.ToolsCreateDownload : Call HideForm()
                Case Else
                    ' nichts
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Only raises the cancel flag on the active options object; it stops nothing by itself and
    ''' does not change the visible controls.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Const ThisSub As String = ClassName & ".cmdCancel_Click"

        Select Case meintCallAgent
            Case menuCallAgent.MediaCompose, menuCallAgent.ToolsCreateDownload
                mOpt.mblnCancel = True
            Case menuCallAgent.CompileMedia
                modForms.frmCompileMedia.mOpt.mblnCancel = True
            Case Else
                Call UnexpectedCase(ThisSub)
        End Select
    End Sub
End Class
#End Region
