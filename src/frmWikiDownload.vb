''' <summary>
''' A dialog that refreshes a local file from a wiki page and shows the progress of the download.
''' CallShow checks whether the dialog is needed, stores the act, its VF and the write-access flag,
''' fills the labels and shows the form. Form_Shown then starts a BackgroundWorker whose DoWork is
''' clsWikiDownload.bgwDownload_DoWork. ProgressChanged updates the status labels, and
''' RunWorkerCompleted stores the result and then keeps the form open or hides it. Cancel, Escape
''' and closing the window only request cancellation. CallShow returns whatever meintRetVal holds
''' when ShowWithCmdGen returns.
''' </summary>
Friend Class frmWikiDownload
    ''' <summary>
    ''' This key identifies the form to the shared helpers for translation, colours, title, help and
    ''' hiding.
    ''' </summary>
    Private Const meintForm As modForms.genuForm = modForms.genuForm.WikiDownload

    ' InitializeDone ist die Vorstufe zum InitialisierungsDone mit FirstTime, Lang
    Private mblnInitializeDone As Boolean

#Region "Call-Variablen"
    ''' <summary>
    ''' These references are set only in CallShow and are read by Form_Shown to build the worker
    ''' arguments, so CallShow must run before the form is shown.
    ''' </summary>
    Private mCall_Act As clsAct
    Private mCall_VF As clsVF
    Private mblnCall_KeepWriteAccess As Boolean
#End Region

    ''' <summary>
    ''' The result is reset to None in each CallShow and is overwritten only by RunWorkerCompleted
    ''' from the worker's result.
    ''' </summary>
    Private meintRetVal As clsWikiDownload.menuResult

    ''' <summary>
    ''' This is the start of the elapsed-time display updated by tmrTime_Tick; CallShow resets it on
    ''' each call.
    ''' </summary>
    Private mdtmStartTime As Date
    ''' <summary>
    ''' This holds the current worker. The progress and completion handlers ignore events whose
    ''' sender is not this instance, and HideForm clears it, so late events from an earlier run are
    ''' dropped.
    ''' </summary>
    Private mbgwDownload As System.ComponentModel.BackgroundWorker

#Region "Initialise"
    Public Sub New()
        Dim Before_busyLabelAddControl As Boolean

        ' The global flag is saved here, forced to True during construction and restored at the
        ' end, so callers see it unchanged.
        Before_busyLabelAddControl = modMain.busyLabelAddControl

        modMain.busyLabelAddControl = True

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        clsMonoProblem.InitializeComponent2(Me)

        ' InitializeDone ist die Vorstufe zum InitialisierungsDone mit FirstTime, Lang
        mblnInitializeDone = modMain.EarlyInitializeDone()

        ' Nur die FirstTime-Initialisierungen
        modMain.Ty(Me, _
                ToolTip1, _
                meintForm, modMain.Ty("V+datei aktualisieren§08844§"))

        ' Farben festlegen
        modMain.gColors.NewColors(Me, meintForm, clsColors.menuResolveMode.FirstTime)

        ' The URL label starts in the normal URL colour; the MouseEnter and MouseLeave handlers
        ' switch between this colour and the mouse-over colour.
        lblWikiURL.ForeColor = modMain.gColors.Item(clsColors.menuType.URL)

        ' Jetzt alles initialisiert:
        mblnInitializeDone = True

        modMain.busyLabelAddControl = Before_busyLabelAddControl
    End Sub

    Public Shadows Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            ' The helper runs before the base Size is assigned, so it sees the new value together
            ' with the initialisation state.
            SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, meintForm, False)
            MyBase.Size = value
        End Set
    End Property

    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, meintForm, False)
            MyBase.ClientSize = value
        End Set
    End Property

#End Region

    Friend Function CallShow( _
                ByVal vAct As clsAct, _
                ByVal vblnCalledByUser As Boolean, _
                ByVal vblnKeepWriteAccess As Boolean) As clsWikiDownload.menuResult


        ' If wiki download is not allowed here, the dialog is never shown and NotAllowed is
        ' returned at once.
        If Not gShow.WikiDownload Then
            Call UnexpectedCase()
            Return clsWikiDownload.menuResult.NotAllowed
        End If

        ' When a user calls, the dialog always appears. An automatic call is suppressed when the
        ' last refresh was under a minute ago. For example, a refresh 30 seconds ago gives
        ' TotalMinutes 0.5, which is at most 1, so the call returns FileWasRefreshedRecently. A
        ' timestamp at or before DtmMinValue skips that check.
        If vblnCalledByUser Then
            ' Ok, immer anzeigen, egal, wann die letzte Aktualisierung war
        ElseIf vAct.mVF.mdtmWikiLastRefresh <= DtmMinValue() Then
            ' hier kein Problem
        ElseIf (Now().Subtract(vAct.mVF.mdtmWikiLastRefresh)).TotalMinutes <= 1 Then
            ' Keine Anzeige, weil die Datei schon vor Kurzem aktualisiert wurde
            Return clsWikiDownload.menuResult.FileWasRefreshedRecently
        End If

        ' nur die Referenz speichern
        mCall_Act = vAct
        mCall_VF = vAct.mVF
        mblnCall_KeepWriteAccess = vblnKeepWriteAccess

        ' Resetting the result stops the outcome of a previous call from being returned if no
        ' completion arrives.
        meintRetVal = clsWikiDownload.menuResult.None

        ' OK stays disabled until RunWorkerCompleted, so the user cannot confirm while the
        ' download runs.
        cmdOK.Enabled = False
        mdtmStartTime = Now()
        lblTime.Text = ""

        ' Alle Controlwerte der Form setzen
        Call OptionsSet()

        Call SetFrmTitle(Me, meintForm, _
                            Tx(Ty("V+datei '~1' aktualisieren§08845§"), _
                                New String() {mCall_Act.Name(True)}))
        lblLocalVF.Text = mCall_Act.Name(False)
        lblWikiPage.Text = mCall_VF.mstrWikiPageName
        lblWikiURL.Text = mCall_VF.mstrWikiPageURL
        lblLocalTimeStamp.Text = clsWiki.CultStrOfTimeStamp(mCall_VF.mstrWikiTimeStamp)
        ' The wiki-side touched and entry labels start empty and are filled only by
        ' ProgressChanged reports from the worker.
        lblWikiPageTouched.Text = ""
        lblLocalEntries.Text = CultStr(mCall_VF.mintNVoc, True)
        lblWikiPageEntries.Text = ""

        gfrmFrame.ShowWithCmdGen(Me, meintForm)

        Return meintRetVal
    End Function

    Private Sub Form_Activated( _
                ByVal sender As Object, _
                ByVal e As System.EventArgs) _
                Handles Me.Activated

        BTFActivated(Me, meintForm)
    End Sub

    Private Sub Form_Shown( _
                ByVal sender As Object, _
                ByVal e As System.EventArgs) _
                Handles Me.Shown

        BTFShown(Me, meintForm)

        ' Everything needed to track the run is set here before the worker starts: wait cursor,
        ' cancel button and elapsed-time timer. RunWorkerCompleted undoes each of them.
        Me.Cursor = Cursors.WaitCursor
        cmdOK.Enabled = False
        cmdCancel.Visible = True
        tmrTime.Enabled = True

        Dim bgwArgs As clsWikiDownloadBgwArgs = Nothing
        ' The worker receives its inputs only through this argument object, not through the form
        ' fields.
        bgwArgs = New clsWikiDownloadBgwArgs(mCall_Act, mCall_VF, mblnCall_KeepWriteAccess)

        mbgwDownload = New System.ComponentModel.BackgroundWorker
        mbgwDownload.WorkerReportsProgress = True
        mbgwDownload.WorkerSupportsCancellation = True

        ' DoWork runs on a thread-pool thread. ProgressChanged and RunWorkerCompleted are raised
        ' through the synchronization context of this UI thread, so those handlers may touch
        ' controls directly.
        AddHandler mbgwDownload.DoWork, AddressOf clsWikiDownload.bgwDownload_DoWork
        AddHandler mbgwDownload.ProgressChanged, AddressOf bgwDownload_ProgressChanged
        AddHandler mbgwDownload.RunWorkerCompleted, AddressOf bgwDownload_RunWorkerCompleted

        mbgwDownload.RunWorkerAsync(bgwArgs)

        MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    Private Sub Form_KeyPress( _
                ByVal sender As Object, _
                ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                Handles Me.KeyPress

        ' Escape is handled only while a cancellation is still possible. The key press then goes
        ' through the same path as the Cancel button.
        If Asc(e.KeyChar) = Keys.Escape And cmdCancel.Visible And cmdCancel.Enabled Then
            ' cmdCancel_Click wird auch unten in Form_FormClosing ausgelöst

            cmdCancel_Click(cmdCancel, New System.EventArgs)

            ' Marking the key as handled stops Escape from being processed again by the form.
            e.Handled = True
        End If
    End Sub

    Private Sub Form_FormClosing( _
                ByVal sender As Object, _
                ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                Handles Me.FormClosing

        ' When the user closes the window, a cancelable run gets only a cancellation request and
        ' the form stays visible. Otherwise any busy worker is told to cancel and the form is
        ' hidden.
        If UserIsClosing(Me, e) Then
            If cmdCancel.Visible And cmdCancel.Enabled Then
                cmdCancel_Click(cmdCancel, New System.EventArgs)
            Else
                If mbgwDownload IsNot Nothing AndAlso _
                            mbgwDownload.IsBusy Then
                    mbgwDownload.CancelAsync()
                End If
                HideForm()
            End If
            ' The close is always cancelled for user closing, so the form object is kept and
            ' reused rather than disposed.
            e.Cancel = True
        End If
    End Sub

    Private Sub Form_HelpButtonClicked( _
                ByVal sender As Object, _
                ByVal e As System.ComponentModel.CancelEventArgs) _
                Handles Me.HelpButtonClicked

        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling the event suppresses the default help behaviour after the program's own hint
        ' is shown.
        e.Cancel = True
    End Sub

    Private Sub cmdCancel_Click( _
                ByVal sender As Object, _
                ByVal e As System.EventArgs) _
                Handles cmdCancel.Click

        If mbgwDownload IsNot Nothing AndAlso _
                    mbgwDownload.IsBusy Then

            ' CancelAsync only sets CancellationPending, so the form stays open until the worker
            ' notices it and RunWorkerCompleted arrives.
            mbgwDownload.CancelAsync()
        End If
    End Sub

    Private Sub cmdOK_Click( _
                ByVal sender As Object, _
                ByVal e As System.EventArgs) _
                Handles cmdOK.Click

        Call OptionsGet()

        Call HideForm()
    End Sub

    Private Sub HideForm()
        ' Clearing the worker makes its sender checks fail, so any late event after hiding is
        ' ignored.
        mbgwDownload = Nothing
        FormHide(Me, meintForm)
    End Sub

    Private Sub OptionsSet()
    End Sub

    Private Sub OptionsGet()
    End Sub

    Private Sub lblWikiURL_Click( _
                ByVal sender As Object, _
                ByVal e As System.EventArgs) _
                Handles lblWikiURL.Click

        ' A click opens the URL only when the label holds text.
        If Not String.IsNullOrEmpty(lblWikiURL.Text) Then
            clsURL.Show(lblWikiURL.Text)
        End If
    End Sub

    Private Sub lblWikiURL_MouseEnter( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
                    Handles lblWikiURL.MouseEnter
        lblWikiURL.ForeColor = gColors.Item(clsColors.menuType.URLMouseOver)
    End Sub

    Private Sub lblWikiURL_MouseLeave( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
                    Handles lblWikiURL.MouseLeave
        lblWikiURL.ForeColor = gColors.Item(clsColors.menuType.URL)
    End Sub

    Private Sub bgwDownload_ProgressChanged( _
                    ByVal sender As Object, _
                    ByVal e As System.ComponentModel.ProgressChangedEventArgs)

        Dim uState As clsWikiDownloadBgwUserState

        ' Reports arriving while the form is hidden, or from a worker other than the current one,
        ' are discarded.
        If Not Me.Visible Or sender IsNot mbgwDownload Then
            Return
        End If

        uState = CType(e.UserState, clsWikiDownloadBgwUserState)

        Select Case uState.meintType

            Case clsWikiDownloadBgwUserState.menuType.ShowText

                If String.IsNullOrEmpty(uState.mstrText) Then
                    lblStatus.Text = ""
                Else
                    ' The status line numbers each message. For example, a count of 3 with a text
                    ' gives "3. " followed by the text, and the number is formatted by CultStr.
                    lblStatus.Text = Tx("~1. ~2", _
                                        New String() _
                                            {CultStr(uState.mintStatusCount, True), _
                                             uState.mstrText})
                End If

            Case clsWikiDownloadBgwUserState.menuType.ShowTouched
                lblWikiPageTouched.Text = uState.mstrWikiPageTouched

            Case clsWikiDownloadBgwUserState.menuType.ShowEntries
                lblWikiPageEntries.Text = CultStr(uState.mintWikiPageEntries, True)

            Case Else
                Call UnexpectedCase()
        End Select
    End Sub

    Private Sub bgwDownload_RunWorkerCompleted( _
                    ByVal sender As Object, _
                    ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

        Dim bgwRes As clsWikiDownloadBgwResult

        ' The same stale-worker guard applies here, so an old worker's result can never overwrite
        ' meintRetVal.
        If Not Me.Visible Or sender IsNot mbgwDownload Then
            Return
        End If

        bgwRes = CType(e.Result, clsWikiDownloadBgwResult)

        meintRetVal = bgwRes.meintRetVal

        Me.Cursor = Cursors.Default

        cmdCancel.Visible = False
        cmdOK.Enabled = True
        tmrTime.Enabled = False
        lblTime.Text = ""

        ' An empty message skips all dialogs, and the form is hidden at once with the result
        ' already stored.
        If Not String.IsNullOrEmpty(bgwRes.mstrMsg) Then

            ' Cancelled and FileIsUpToDate show the message inline, with CRLF turned into spaces
            ' so it fits on the status line. Every other listed result shows a message box and
            ' then hides the form.
            Select Case meintRetVal
                Case clsWikiDownload.menuResult.Cancelled, _
                            clsWikiDownload.menuResult.FileIsUpToDate

                    lblStatus.Text = SReplace(bgwRes.mstrMsg, vbCrLf, " ")
                    lblStatus.Refresh()
                    ' The form stays open so the status line can be read; OK hides it.
                    Return

                Case clsWikiDownload.menuResult.FileRefreshed
                    MsgBoxWithProgramTitle(bgwRes.mstrMsg, MsgBoxStyle.OkOnly)

                Case clsWikiDownload.menuResult.NotAllowed, _
                            clsWikiDownload.menuResult.NoWikiRefs, _
                            clsWikiDownload.menuResult.NoPageInfo, _
                            clsWikiDownload.menuResult.NoWriteAccess, _
                            clsWikiDownload.menuResult.UpdateRequired, _
                            clsWikiDownload.menuResult.WikiIsDown, _
                            clsWikiDownload.menuResult.WikiPageDeleted, _
                            clsWikiDownload.menuResult.RedirectError

                    MsgBoxWithProgramTitle(bgwRes.mstrMsg, MsgBoxStyle.OkOnly)

                Case Else
                    Call UnexpectedCase()
                    ' An unknown result is reported and its message is still shown, so the user
                    ' never loses it.
                    MsgBoxWithProgramTitle(bgwRes.mstrMsg, MsgBoxStyle.OkOnly)
            End Select
        End If

        ' Options are read back before hiding, just as in cmdOK_Click.
        OptionsGet()
        HideForm()
    End Sub

    Private Sub tmrTime_Tick( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles tmrTime.Tick

        ' Each tick shows the seconds since CallShow. For example, 75.4 seconds passes 75.4 to
        ' CultDuration.
        lblTime.Text = CultDuration(CSng(Now.Subtract(mdtmStartTime).TotalSeconds))
    End Sub
End Class
