' Runs one long job on a BackgroundWorker while a progress form is shown: building an index from
' one of three sources, a text import, or a text export. A CallShow function stores the job's
' inputs in fields, sets meintTask and opens the form through CallShowCommon. When the form is
' shown, the worker starts. DoWork dispatches on the stored task, ProgressChanged copies status
' into the title and progress bar, and RunWorkerCompleted hides the form. Cancel, Escape and the
' close box all route to cmdCancel_Click. The CallShow function reads the cancel flag and the
' result fields once the show call returns.
Option Explicit On
Friend Partial Class frmBackgroundWorker
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are the jobs the form can run, and meintTask selects which one DoWork performs.
    ''' </summary>
    Private Enum menuTask
        CreateIndex
        TextImport
        TextExport
    End Enum

    Private Const meintForm As genuForm = genuForm.BackgroundWorker

    ''' <summary>
    ''' This is passed to the Size and ClientSize setters so they can tell resizing during
    ''' construction from later resizing, and it becomes True at the end of New.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    ' The current background worker task
    Private meintTask As menuTask

    ' The index to be used
    Private mIndex As clsIndex

    ' The path of the file to be used
    Private mstrPathFile As String

    ' The VF to be used
    Private mVF As clsVF

    ''' <summary>
    ''' This is set only for an index built from XML, and it is cleared to Nothing for the other
    ''' sources.
    ''' </summary>
    Private mDict As clsDict

    ' The result of the attempt to create an index
    Private meintResultCreateIndex As clsIndex.menuIndexCreateResult

    ' The TextImportExport to be done
    Private mTextImport As clsTextImport
    ''' <summary>
    ''' DoWork fills these results on the worker thread, and the CallShow functions read them
    ''' afterwards; if the job throws, they are reset to Nothing.
    ''' </summary>
    Private mTextImportResult As clsTextImportResult

    Private mTextExport As clsTextExport
    Private mTextExportResult As clsTextExportResult

    ' The ProgressBar
    Friend mProgress As clsProgress

    ' Set to true when the user cancels the operation
    Private mblnCancelled As Boolean

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        Me.InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        mProgress = New clsProgress(picProgress, True, ToolTip1, gColors(clsColors.menuType.SystemControlText), True, True)

        mblnInitializeDone = EarlyInitializeDone()

        Ty(Me, ToolTip1, genuForm.BackgroundWorker, Ty(""), clsUserInterface.menuResolveMode.FirstTime)

        gColors.NewColors(Me, genuForm.BackgroundWorker, clsColors.menuResolveMode.FirstTime)

        mblnInitializeDone = True

    End Sub

    ''' <summary>
    ''' DoWork picks the source by mIndex.meintType, not by which of these functions was called, so
    ''' the index type must match the inputs given here.
    ''' </summary>
    Friend Function CallShowCreateIndexFromVF(vIndex As clsIndex, vVF As clsVF, vstrFileCaption As String) As clsIndex.menuIndexCreateResult

        mIndex = vIndex

        mVF = vVF

        ' Clearing the fields this source does not use keeps inputs from an earlier run out of
        ' this one.
        mstrPathFile = ""

        mDict = Nothing

        Return CallShowCreateIndexCommon(vstrFileCaption)

    End Function

    Friend Function CallShowCreateIndexFromXML(vIndex As clsIndex, vDict As clsDict, vstrPathFile As String, vstrFileCaption As String) As clsIndex.menuIndexCreateResult

        mIndex = vIndex

        mVF = Nothing

        mstrPathFile = vstrPathFile

        mDict = vDict

        Return CallShowCreateIndexCommon(vstrFileCaption)

    End Function

    Friend Function CallShowCreateIndexFromEDict(vIndex As clsIndex, vstrPathFile As String, vstrFileCaption As String) As clsIndex.menuIndexCreateResult

        mIndex = vIndex

        mVF = Nothing

        mstrPathFile = vstrPathFile

        mDict = Nothing

        Return CallShowCreateIndexCommon(vstrFileCaption)

    End Function

    Private Function CallShowCreateIndexCommon(vstrFileCaption As String) As clsIndex.menuIndexCreateResult

        meintTask = menuTask.CreateIndex

        clsMonoProblem.FRM_Text_set(Me, Tx(Ty("Alphabetischen Index aktualisieren: ~1§09739§"), vstrFileCaption))

        ' OK is only a preset, which DoWork overwrites with the real result or RunWorkerCompleted
        ' replaces with OtherError.
        meintResultCreateIndex = clsIndex.menuIndexCreateResult.OK

        CallShowCommon()
        ' A cancel wins over whatever the worker returned, so a job that returned OK after Cancel
        ' was pressed still reports CancelByUser.
        If mblnCancelled Then Return clsIndex.menuIndexCreateResult.CancelByUser

        Return meintResultCreateIndex

    End Function

    Friend Function CallShowTextImport(vTextImport As clsTextImport) As clsTextImportResult

        meintTask = menuTask.TextImport

        mTextImport = vTextImport

        CallShowCommon()

        If mblnCancelled Then Return mTextImportResult

        Return mTextImportResult

    End Function

    Friend Function CallShowTextExport(vTextExport As clsTextExport) As clsTextExportResult

        meintTask = menuTask.TextExport

        mTextExport = vTextExport

        CallShowCommon()
        If mblnCancelled Then Return mTextExportResult

        Return mTextExportResult

    End Function


    Private Sub CallShowCommon()

        OptionsSet()

        ' The flag and bar are reset before every show so a reused form does not start with the
        ' previous run's cancel state or percentage.
        mblnCancelled = False
        mProgress.Value = 0
        mProgress.PicVisible = True

        gfrmFrame.ShowWithCmdGen(Me, genuForm.BackgroundWorker)

    End Sub

    Public Shadows Property Size() As Size
        Get
            Return MyBase.Size
        End Get
        Set(value As Size)
            ' The shadowing setter lets SetAutoScaleModeOfSize see each new size before the base
            ' form applies it.
            SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, genuForm.BackgroundWorker, False)
            MyBase.Size = value
        End Set
    End Property

    Public Shadows Property ClientSize() As Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(value As Size)
            SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, genuForm.BackgroundWorker, False)
            MyBase.ClientSize = value
        End Set
    End Property

    Private Sub Form_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        BTFActivated(Me, genuForm.BackgroundWorker)

    End Sub

    Private Sub Form_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        BTFShown(Me, genuForm.BackgroundWorker)

        ' set the system default mouse symbol
        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        ' The worker starts only once the form is shown, so its progress reports update controls
        ' that are already on screen.
        bgwIndex.RunWorkerAsync()

        SecureSetFocus(cmdCancel)
    End Sub

    Private Sub Form_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' Escape counts as Cancel only while the button is visible and enabled.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(System.Windows.Forms.Keys.Escape) And cmdCancel.Visible And cmdCancel.Enabled Then
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            e.Handled = True
        End If

    End Sub

    Private Sub Form_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked

        gHelp.ShowHint(False, gWinOpt)

        ' Cancelling the event suppresses the standard help-cursor mode, so only the hint from
        ' ShowHint appears.
        e.Cancel = True

    End Sub

    Private Sub Form_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' A user's close attempt never closes the form; it becomes a cancel request while the job
        ' can still be cancelled, and otherwise just hides the form.
        If UserIsClosing(Me, e) Then
            If cmdCancel.Visible And cmdCancel.Enabled Then
                cmdCancel_Click(cmdCancel, New System.EventArgs())
            Else
                HideForm()
            End If
            e.Cancel = True
        End If

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click

        ' The flag is set even when the worker is idle, so the CallShow function still reports a
        ' cancel.
        mblnCancelled = True

        If bgwIndex IsNot Nothing Then
            If bgwIndex.IsBusy Then
                ' CancelAsync only requests a stop, and the form stays up until RunWorkerCompleted
                ' runs after the job returns.
                bgwIndex.CancelAsync()
            End If
        End If

    End Sub

    Private Sub HideForm()

        ' Inputs of the task just run are dropped so the form holds no references to them between
        ' runs.
        Select Case meintTask
            Case menuTask.CreateIndex
                mIndex = Nothing
                mVF = Nothing
            Case menuTask.TextImport
                mTextImport = Nothing
        End Select

        FormHide(Me, genuForm.BackgroundWorker)

    End Sub

    Private Sub OptionsSet()

    End Sub

    Private Sub OptionsGet()

    End Sub

    Private Sub bgwIndex_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwIndex.DoWork

        ' The status object wraps this worker and is handed to the job, which reports through it;
        ' ProgressChanged later receives it back as e.UserState.
        Dim resBgwbStatus As New clsBackgroundWorkerStatus(bgwIndex)


        ' PERFORM Work
        Select Case meintTask
            Case menuTask.CreateIndex
                ' The index type decides the source method, and an unknown type goes to
                ' UnexpectedCase with meintResultCreateIndex still at its preset.
                Select Case mIndex.meintType
                    Case clsIndex.menuType.IndexOfVF
                        meintResultCreateIndex = mIndex.CreateFromVF2(mVF, resBgwbStatus)
                    Case clsIndex.menuType.IndexOfXML
                        meintResultCreateIndex = mIndex.CreateFromXML2(mstrPathFile, mDict, resBgwbStatus)
                    Case clsIndex.menuType.IndexOfEDict
                        meintResultCreateIndex = mIndex.CreateFromEDict2(mstrPathFile, resBgwbStatus)
                    Case Else
                        UnexpectedCase("")
                End Select

            Case menuTask.TextImport
                mTextImportResult = mTextImport.Start(resBgwbStatus)

            Case menuTask.TextExport

                mTextExportResult = mTextExport.Start(resBgwbStatus)

        End Select

    End Sub

    Private Sub bgwIndex_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwIndex.ProgressChanged

        ' UI in VB.NET setzen. Recommended also e.UserState to put whatsoever
        '  Here e.ProgressPercentage contains the progress in PERCENT

        If e.UserState Is Nothing Then Return

        ' This handler runs on the UI thread, so it is the place where the job's status may touch
        ' controls.
        Dim resBgwbStatus As clsBackgroundWorkerStatus = CType(e.UserState, clsBackgroundWorkerStatus)

        If resBgwbStatus Is Nothing Then Return

        ' The title changes only when the job supplies task text, and otherwise it keeps the
        ' caption set before the show.
        If Not String.IsNullOrEmpty(resBgwbStatus.CurTask) Then
            clsMonoProblem.FRM_Text_set(Me, resBgwbStatus.CurTask)
        End If

        ' Setting the progress bar automatically also changes the Percentage Text
        mProgress.Value = resBgwbStatus.Progress100

    End Sub

    Private Sub bgwIndex_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwIndex.RunWorkerCompleted

        ' A failed job reports failure, not the preset OK or an earlier run's result.
        If e.Error IsNot Nothing Then
            ErrorMsg(genuErrorLevel.High, e.Error)
            meintResultCreateIndex = clsIndex.menuIndexCreateResult.OtherError
            mTextImportResult = Nothing
            mTextExportResult = Nothing
        End If

        OptionsGet()

        ' Hiding happens here for every outcome, whether success, error or cancel, so the form
        ' stays visible until the job itself has ended.
        HideForm()

    End Sub

End Class
