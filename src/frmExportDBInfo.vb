Friend Class frmExportDBInfo
    Const meintForm As modForms.genuForm = modForms.genuForm.ExportDBInfo

    ''' <summary>
    ''' Set True only at the end of the constructor and passed to the Size and ClientSize setters,
    ''' so those setters can tell designer-time sizing apart from later resizing.
    ''' </summary>
    Dim mblnInitializeDone As Boolean
    Dim mAct As clsAct
    Dim mVF As clsVF

    Dim mProgress As clsProgress
    Dim mSelection As clsSelection
    Dim mExportDB As clsExportDB

    ''' <summary>
    ''' True while cmdStart_Click is running an export; both Form_Shown and cmdCancelExport_Click
    ''' read it.
    ''' </summary>
    Dim mblnStarted As Boolean

#Region "NON-GENERATED"
    Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        clsMonoProblem.InitializeComponent2(Me)

        ' Holds the early-initialization state during the designer and helper calls below; it is
        ' overwritten with True once setup finishes.
        mblnInitializeDone = EarlyInitializeDone()

        mProgress = New clsProgress(picStatus, _
                     True, ToolTip1, _
                     gColors(clsColors.menuType.SystemControlText), _
                     True, False)

        Ty(Me, ToolTip1, genuForm.ExportDBInfo, _
           Ty("V+einträge exportieren§01239§"), clsUserInterface.menuResolveMode.FirstTime)

        gColors.NewColors(Me, genuForm.ExportDBInfo, clsColors.menuResolveMode.FirstTime)

        mblnInitializeDone = True
    End Sub
    ''' <summary>
    ''' Must run before each display. It resets mblnStarted so that Form_Shown starts the export
    ''' automatically, and it restores the cancel caption that cmdCancelExport_Click may have
    ''' changed.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vSelection As clsSelection)
        'Diese Routine muss immer dann aufgerufen werden, bevor
        'diese Maske aufgerufen wird

        mAct = vAct
        mVF = vAct.mVF
        mSelection = vSelection

        mblnStarted = False

        cmdCancelExport.Text = Ty("Abbrechen§01240§")

        mProgress.Value = 0

        gfrmOutputFrame.ShowWithCmdGen(Me, meintForm)

    End Sub
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' The scaling helper is called before the base size is assigned and receives
            ' mblnInitializeDone, so it can react differently during construction.
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.Size = Value
        End Set
    End Property
    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.ClientSize = Value
        End Set
    End Property
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, meintForm)
    End Sub
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        BTFShown(Me, meintForm)
        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        ' mblnStarted is False here unless an export is already running, so the export starts
        ' without a click from the user.
        If Not mblnStarted Then
            'Falls Export noch nie gestartet wurde: Jetzt starten!
            Call cmdStart_Click(Nothing, Nothing)
        End If
    End Sub
#End Region

#Region "Direct Closing"
    'Festlegen, welche Objekte geschlossen werden sollen:
    Private Sub cmdBack_Click()
        CloseForm()
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles cmdOK.Click
        HideForm()
    End Sub
    Private Sub frmExportDBInfo_FormClosing(ByVal sender As Object, _
         ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Only user-initiated closes are intercepted. Other close reasons proceed normally.
        If UserIsClosing(Me, e) Then
            ' The cancel button is visible only between the start and end of cmdStart_Click, so
            ' its visibility serves as the "export running" test.
            If cmdCancelExport.Visible Then
                'Export läuft noch - userabbruch
                '(äquivalent zu cmdCancelExport_Click)
                Call cmdCancelExport_Click(cmdCancelExport, New System.EventArgs)
            Else
                'Export schon abgeschlossen - normaler Close
                cmdBack_Click()
            End If

            ' Cancelling the close keeps the form instance alive; it is hidden rather than
            ' disposed.
            e.Cancel = True
        End If
    End Sub
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Prevents the default help-cursor behaviour after the custom hint is shown.
        e.Cancel = True
    End Sub
    Private Sub HideForm()

        'vor HIDE: das, was zu tun ist, falls Export noch nicht beendet ist:
        'Export abbrechen
        Call cmdCancelExport_Click(cmdCancelExport, New System.EventArgs)

        FormHide(Me, meintForm)
    End Sub
    Private Sub CloseForm()

        HideForm()

    End Sub
#End Region

    Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart.Click
        Dim lstrError As String

        mblnStarted = True
        mProgress.Value = 0

        picStatus.Visible = True
        cmdCancelExport.Visible = True
        cmdCancelExport.BringToFront()

        cmdStart.Enabled = False
        cmdOK.Enabled = False

        lblStatus.Text = ""
        lblStatus.Visible = True
        ' Repaints the newly shown progress bar and cancel button before the export runs on this
        ' thread.
        Me.Refresh()

        MousePointerHourglass()

        Try
            mExportDB = New clsExportDB(lblStatus, mSelection, frmExportDB.mOpt, mProgress)
            ' Start returns a message string that becomes the status text. The target file and
            ' file list are read from the controls of frmExportDB.
            lstrError = mExportDB.Start(mAct, frmExportDB.txtNewFile, frmExportDB.lstVFile, gUser)
            lblStatus.Text = lstrError
        Catch ex As Exception
            ErrorMsg(genuErrorLevel.Medium, ex, "", "")
        Finally
            ' Runs on both success and exception. Clearing the field makes a later cancel click a
            ' no-op.
            If Not mExportDB Is Nothing Then
                mExportDB.Dispose()
                mExportDB = Nothing
            End If
        End Try

        ' Restores the idle state; hiding the cancel button also flips the running test used in
        ' FormClosing.
        picStatus.Visible = False

        cmdCancelExport.Visible = False

        cmdStart.Enabled = True
        cmdOK.Enabled = True

        mblnStarted = False

        SecureSetFocus(cmdOK)

        gStatus.Show(mAct, gUser)
        MousePointerDefault()
    End Sub
    Private Sub cmdCancelExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelExport.Click
        'Export unterbrechen
        If mblnStarted And Not mExportDB Is Nothing Then
            ' Sets the cancel flag on the running export object. The caption change shows the
            ' cancel is pending until Start returns.
            mExportDB.mblnCancel = True
            cmdCancelExport.Text = Ty("wird abgebrochen...§01241§")
        End If
    End Sub
End Class
