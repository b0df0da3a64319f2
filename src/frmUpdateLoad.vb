Option Strict Off

''' <summary>
''' Dialog that shows the program's version history in an embedded web browser and, when gNotify
''' holds pending update info, offers to download and launch the update installer. CallShow fills
''' the version texts and title from gNotify.UpdateLoad_mUpdateInfo and passes the form to
''' gfrmFrame.ShowWithCmdGen. When that call returns, it acts on meintResult, which the button
''' handlers set before hiding the form. The download writes the installer to one of three folders
''' and reports progress through the shared mProgress. While mDownload is set, cmdCancelDownload can
''' cancel it.
''' </summary>
Friend Class frmUpdateLoad
	Inherits System.Windows.Forms.Form

    Private Const meintForm As genuForm = genuForm.UpdateLoad
    ''' <summary>
    ''' Starts False, so Size/ClientSize setters run from InitializeComponent pass False to the
    ''' scaling helpers. It is then set from EarlyInitializeDone and forced True once SetFrmBounds
    ''' has run.
    ''' </summary>
    Private mblnInitializeDone As Boolean
    Private mblnFrmBoundsSet As Boolean

    ''' <summary>
    ''' Start size handed to SetFrmBounds in the constructor.
    ''' </summary>
    Private Const mintSTART_WIDTH_px As Integer = 1024
    Private Const mintSTART_HEIGHT_px As Integer = 728

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' The browser is built in code: it sits below the top 48 px and is anchored on all sides
        ' so it grows with the form. Its Url stays an empty relative URI until Form_Shown
        ' navigates.
        wbrHistory = New System.Windows.Forms.WebBrowser
        wbrHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        wbrHistory.Location = New System.Drawing.Point(0, 48)
        wbrHistory.MinimumSize = New System.Drawing.Size(20, 20)
        wbrHistory.Name = "wbrHistory"
        wbrHistory.Size = New System.Drawing.Size(752, 352)
        wbrHistory.TabIndex = 4
        wbrHistory.Url = New System.Uri("", System.UriKind.Relative)
        Me.Controls.Add(wbrHistory)

        clsMonoProblem.InitializeComponent2(Me)

        mblnInitializeDone = EarlyInitializeDone()

        Ty(Me, ToolTip1, meintForm, Ty("Neues Update verfügbar!§04035§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, meintForm, clsColors.menuResolveMode.FirstTime)

        ' Must exist before CallShow, because HideDownloadControls and ShowDownloadControls set
        ' its AllowPaint.
        mProgress = New clsProgress(picProgress, True, ToolTip1, gColors(clsColors.menuType.SystemControlText), True, False)

        SetFrmBounds(Me, mintSTART_WIDTH_px, mintSTART_HEIGHT_px, chkShowHistory, picProgress, cmdCancelDownload)
        mblnInitializeDone = True

    End Sub

    Friend Sub CallShow()

        ' Each showing starts in the idle state: Cancel visible, progress and cancel-download
        ' hidden.
        HideDownloadControls()

        txtCurVersion.Text = Tx(Ty("Version ~1 vom ~2§04036§"), _
        clsInstallInfo.VersionString(40050, clsInstallInfo.menuVersionFormat.VersionSubBuild, 1), "10.11.2011")


        With gNotify
            ' An update is offered only when gNotify holds update info. Otherwise the load button
            ' and update version are hidden and the form acts as a plain version history.
            Dim blnUpdateAvailable As Boolean = Not (.UpdateLoad_mUpdateInfo Is Nothing)

            lblUpdateVersion.Visible = blnUpdateAvailable
            cmdLoadUpdate.Visible = blnUpdateAvailable
            txtUpdateVersion.Visible = blnUpdateAvailable

            If blnUpdateAvailable Then _
            txtUpdateVersion.Text = Tx(Ty("Version ~1 vom ~2§04037§"), _
            clsInstallInfo.VersionString(.UpdateLoad_mUpdateInfo.UpdateVersion, clsInstallInfo.menuVersionFormat.VersionSubBuild, 1), _
            CultStr(.UpdateLoad_mUpdateInfo.DatePublished, False))


            If blnUpdateAvailable Then
                SetFrmTitle(Me, genuForm.UpdateLoad, Ty("Neues Update verfügbar!§04038§"))
            Else
                SetFrmTitle(Me, genuForm.UpdateLoad, Ty("Versionsgeschichte§04039§"))
            End If
        End With

        ' An unset meintResult reads as Hide, the enum's first value. Install_Update calls the
        ' frame's exit handler so the program closes after the installer is started.
        gfrmFrame.ShowWithCmdGen(Me, genuForm.UpdateLoad)

        Select Case meintResult
            Case menuResult.Install_Update
                gfrmFrame.mmuExit_Click(Nothing, Nothing)
            Case menuResult.Hide
                Exit Sub
        End Select

    End Sub 'CallShow

    Public Shadows Property Size() As System.Drawing.Size
        Set(ByVal Value As System.Drawing.Size)
            ' Each size change first goes through the scaling helper, with the init flag telling
            ' it whether construction is finished, and only then reaches the base form.
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.UpdateLoad, False)
            MyBase.Size = Value
        End Set
        Get
            Size = MyBase.Size
        End Get
    End Property

    Public Shadows Property ClientSize() As System.Drawing.Size
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.UpdateLoad, False)
            MyBase.ClientSize = Value
        End Set
        Get
            ClientSize = MyBase.ClientSize
        End Get
    End Property

    Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, genuForm.UpdateLoad)
    End Sub

    Private Sub Form_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        BTFShown(Me, genuForm.UpdateLoad)

        ' Navigate starts loading asynchronously, so wbrHistory_Navigated resets the pointer again
        ' once a real page arrives.
        MousePointerHourglass()

        wbrHistory.Navigate(clsURL.VersionHistory(genuVersion.V5))

        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        ' Focus goes to the load button when an update is offered, otherwise to Cancel.
        If cmdLoadUpdate.Visible Then
            SecureSetFocus(cmdLoadUpdate)
        Else
            SecureSetFocus(cmdCancel)
        End If

    End Sub 'Form_Shown

    Private Sub OptionsSet()
        gWinOpt.SetToFrm(Me)
    End Sub 'OptionsSet

    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me)
    End Sub 'OptionsGet

#Region " Download "

    Private mDownload As clsDownload
    Private mProgress As clsProgress

    Private Sub cmdLoadUpdate_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdLoadUpdate.Click

        If gAccess.AllowUpdateLoad(True) Then
            Dim updateInfo As clsUpdateInfo = gNotify.UpdateLoad_mUpdateInfo

            ' The update info is read again from gNotify at click time; without it nothing
            ' happens.
            If updateInfo Is Nothing Then _
            Exit Sub

            With updateInfo

                Dim strMsg1 As String, strMsg2 As String, strMsg3 As String
                Dim result As MsgBoxResult

                mProgress.Value = 0

                ShowDownloadControls()

                ' Target folder choice: the main common folder unless it is a network path, else
                ' the local app folder. If the chosen file isn't writable, the temp folder is used
                ' instead, deleting any older file of the same name. Example: common folder on a
                ' share → AppPathLocal plus FileName.
                If Not IsNetworkPath(gInstallInfo.PathCommon(clsFile.menuFolder.Main)) Then
                    strMsg3 = PathAndFile(gInstallInfo.PathCommon(clsFile.menuFolder.Main), .FileName)
                Else
                    strMsg3 = PathAndFile(gInstallInfo.AppPathLocal, .FileName)
                End If

                If Not HasWriteAccess(strMsg3) Then
                    strMsg3 = PathAndFile(My.Computer.FileSystem.SpecialDirectories.Temp, .FileName)
                    If FileExists(strMsg3) Then SecureKill(strMsg3)
                End If

                mDownload = New clsDownload

                Dim lngDownloadResult As Long

                ' Only after this call returns is mDownload disposed and cleared, so
                ' cmdCancelDownload_Click can reach it only in between.
                lngDownloadResult = mDownload.DownloadFile(.URL, strMsg3, mProgress, Nothing)

                mDownload.Dispose()
                mDownload = Nothing

                ' Failure means a negative result or no file on disk. Example: result 0 with no
                ' file gives the error message, because 0 is not -1. A result of -1 ends silently.
                If lngDownloadResult < 0 Or (Not FileExists(strMsg3)) Then

                    If Not lngDownloadResult = -1 Then
                        MsgBoxWithProgramTitle(Ty("Fehler{{error}} beim Download. Das Update konnte nicht gestartet werden.§04041§"), _
                        MsgBoxStyle.OkOnly)
                    End If
                    HideDownloadControls()

                    Exit Sub
                End If

                ' The local app path with a trailing separator becomes the installer's TARGETDIR,
                ' whichever folder the download went to.
                strMsg2 = gInstallInfo.AppPathLocal
                AddDirSep(strMsg2)

                HideDownloadControls()

                ' Window options are taken from the form before the program may exit.
                OptionsGet()

                strMsg1 = Tx(Ty("Das Update wurde aus dem Internet geladen und nach '~1' gespeichert.§04042§"), strMsg3)
                strMsg1 = strMsg1 & vbCrLf & vbCrLf & Ty("Bitte klicken Sie auf OK, um den+V+trainer zu beenden und die Installation des Updates zu starten.§04043§")


                result = MsgBoxNormal(strMsg1, MsgBoxStyle.OkCancel, Ty("Update installieren§04044§"))

                If result = MsgBoxResult.Ok Then

                    ' Records in the update-check options that an update was loaded. Any exception
                    ' is swallowed so the installer is still started.
                    Try
                        With New clsUpdateCheckOpt

                            .Load(gInstallInfo, gUser)
                            .Update_Loaded(gUser)
                            .Save(gInstallInfo, True, gUser)

                        End With

                    Catch ex As Exception

                    End Try

                    ' The TARGETDIR value is wrapped in quotes so a path with spaces stays one
                    ' argument.
                    Diagnostics.Process.Start(strMsg3, "TARGETDIR=""" & strMsg2 & """")

                    meintResult = menuResult.Install_Update

                Else
                    meintResult = menuResult.Hide
                End If

            End With

            ' Reached in both the OK and Cancel branches, after meintResult is set, so CallShow
            ' sees the choice. It is not reached when access is denied or the download failed.
            FormHide(Me, genuForm.UpdateLoad)
        End If

    End Sub 'cmdLoadUpdate_Click

    ''' <summary>
    ''' During a download, Cancel is swapped for the cancel-download button. The load button is
    ''' disabled so a second download cannot start.
    ''' </summary>
    Private Sub ShowDownloadControls()
        cmdCancelDownload.Visible = True
        cmdCancel.Visible = False
        cmdLoadUpdate.Enabled = False
        mProgress.AllowPaint = True
        picProgress.Visible = True
    End Sub

    Private Sub HideDownloadControls()
        cmdCancelDownload.Visible = False
        cmdCancel.Visible = True
        cmdLoadUpdate.Enabled = True
        picProgress.Visible = False
        ' Painting is turned off together with hiding, so the progress bar isn't drawn while
        ' invisible.
        mProgress.AllowPaint = False
    End Sub

    Private Sub cmdCancel_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        meintResult = menuResult.Hide
        FormHide(Me, genuForm.UpdateLoad)
    End Sub 'cmdCancel_Click

#End Region

#Region "Diverse Control Ereignisse"
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Setting Cancel stops the standard help handling after the program's own hint is shown.
        e.Cancel = True
    End Sub

    Private Sub frmUpdateLoad_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            ' Enter starts the download only when an update is offered. Escape always acts like
            ' Cancel.
            Case Chr(Keys.Enter)
                If cmdLoadUpdate.Visible Then
                    cmdLoadUpdate_Click(Nothing, Nothing)
                    e.Handled = True
                End If
            Case Chr(Keys.Escape)
                cmdCancel_Click(Nothing, Nothing)
                e.Handled = True
        End Select

    End Sub

#End Region

    ''' <summary>
    ''' Choice read by CallShow after the dialog returns.
    ''' </summary>
    Friend Enum menuResult
        Hide
        Install_Update
    End Enum
    Private meintResult As menuResult

    Friend WithEvents wbrHistory As System.Windows.Forms.WebBrowser

    ''' <summary>
    ''' Resets the hourglass set in Form_Shown once a real page has loaded. Empty URLs and
    ''' about:blank leave the pointer as it is.
    ''' </summary>
    Private Sub wbrHistory_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles wbrHistory.Navigated
        If wbrHistory.Url Is Nothing Then Exit Sub
        If String.IsNullOrEmpty(wbrHistory.Url.OriginalString) Then Exit Sub

        Select Case wbrHistory.Url.OriginalString
            Case "about:blank"

            Case Else
                MousePointerDefault()
        End Select
    End Sub

    Private Sub cmdCancelDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelDownload.Click
        ' Has an effect only while DownloadFile is running. Before and after that, mDownload is
        ' Nothing.
        If mDownload IsNot Nothing Then mDownload.Cancel()
    End Sub
End Class
