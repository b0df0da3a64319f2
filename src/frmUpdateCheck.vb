Option Strict Off
Option Explicit On

Imports System.ComponentModel

Friend Class frmUpdateCheck
    Inherits System.Windows.Forms.Form
    Private Const meintForm As genuForm = genuForm.UpdateCheck

    'Prevents multiple execution of initialization routine when form is being activated:
    Private mblnInitializeDone As Boolean

    'Blink state of the update suggestion label:
    Private mblnBlinkInvert As Boolean

    Friend mTxtAutoCheckFreq As clsTxtNum
    Friend mOpt As clsUpdateCheckOpt
    Friend Enum menuResult
        Hide
        frmUpdateLoad
    End Enum
    ''' <summary>
    ''' Defaults to Hide, the first enum member.
    ''' </summary>
    Private meintResult As menuResult

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        clsMonoProblem.InitializeComponent2(Me)

        'Check whether initializing form is allowed:
        mblnInitializeDone = modMain.EarlyInitializeDone

        'Translate things which aren't translated via Windows Forms Designer: Tooltips (if any), captions of light columns etc.
        mTxtAutoCheckFreq = New clsTxtNum(txtAutoCheckFreq, True, True, True, 1, 99, 1, 10, 14, "", "", False, 0, False)

        modMain.Ty(Me, ToolTip1, modForms.genuForm.UpdateCheck, "", clsUserInterface.menuResolveMode.FirstTime)

        'Change colors according to settings:
        gColors.NewColors(Me, modForms.genuForm.UpdateCheck, clsColors.menuResolveMode.FirstTime)

        Dim strIndent As String
        ' Bullet prefix for the info lines, e.g. "+    Updates ...".
        strIndent = "+" & Space(4)
        lblInfoFree.Text = strIndent & modMain.Ty("{{Updates}} stehen allen Anwendern kostenlos zur Verfügung§04000§")
        lblInfoContent.Text = strIndent & modMain.Ty("{{Updates}} enthalten neue Funktionen und Fehlerkorrekturen§04001§")
        lblInfoFrequency.Text = strIndent & modMain.Ty("{{Updates}} erscheinen in unregelmäßigen Abständen§04002§")
        lblInfoSource.Text = strIndent & modMain.Ty("{{Updates}} werden direkt von der Internetseite des Entwicklers geladen;§04003§")
        lblInfoNoSubmission.Text = strIndent & modMain.Ty("dabei werden keine Daten von Ihrem Computer übertragen§04004§")

        'Allow form initialization routine to be run:
        mblnInitializeDone = True
    End Sub

    Friend Sub CallShow(ByVal vblnAutoActivation As Boolean)
        Dim lngDaysSinceLastChecked As Integer

        meintResult = menuResult.Hide


        modForms.SetFrmTitle(Me, modForms.genuForm.UpdateCheck, modMain.Ty("V+trainer-Update suchen§04021§"))
        lblTitle.Text = modMain.Ty("Info: V+trainer-Updates§04022§")
        lblSuggestSearch.Text = modMain.Ty("Der+V+trainer empfiehlt Ihnen, zu prüfen, ob ein neues V+trainer-Update im Internet verfügbar ist. Bitte klicken Sie auf 'Neues Update suchen'.§04017§")
        ' The blinking suggestion appears only when the dialog was opened automatically.
        lblSuggestSearch.Visible = vblnAutoActivation
        timBlink.Enabled = vblnAutoActivation

        ' A new options object is loaded on every CallShow, so the form always starts from the
        ' stored settings.
        mOpt = New clsUpdateCheckOpt
        mOpt.Load(gInstallInfo, gUser)

        'Show metadata of last update check: Determine and show number of days since last check:
        If mOpt.LastChecked > modCommonVar.DtmMinValue Then
            ' Both sides are cut to their date, so the count is in calendar days. For example, a
            ' check yesterday at 23:50 with the form opened today at 00:10 gives 1 and shows
            ' "yesterday". A LastChecked later than today gives a negative count, which falls to
            ' Case Else.
            lngDaysSinceLastChecked = CInt(Now.Date.Subtract(mOpt.LastChecked.Date).TotalDays)
            Select Case lngDaysSinceLastChecked
                Case 0 : lblLastChecked.Text = modCommonVar.Tx(modMain.Ty("{{Letzte Überprüfung:}} heute um ~1 Uhr§04018§"), modCommonVar.CultStrOfTime(mOpt.LastChecked))
                Case 1 : lblLastChecked.Text = modCommonVar.Tx(modMain.Ty("{{Letzte Überprüfung:}} gestern um ~1 Uhr§04019§"), modCommonVar.CultStrOfTime(mOpt.LastChecked))
                Case Else : lblLastChecked.Text = modCommonVar.Tx(modMain.Ty("{{Letzte Überprüfung:}} vor ~1 Tagen am ~2§04020§"), modCommonVar.CultStr(lngDaysSinceLastChecked, True), modCommonVar.CultStr(mOpt.LastChecked, False))
            End Select
            lblLastChecked.Visible = True
            lblLastCheckedCapt.Visible = True
        Else
            ' A LastChecked at DtmMinValue or earlier means no recorded check, so both labels are
            ' hidden.
            lblLastChecked.Visible = False
            lblLastCheckedCapt.Visible = False
        End If

        ' The activation is recorded and saved before the dialog is shown, so it is kept whatever
        ' the user then clicks. A failed save is ignored on purpose.
        If vblnAutoActivation Then mOpt.Update_AutoActivation(gUser) Else mOpt.Update_UserActivation(gUser)
        If mOpt.Save(gInstallInfo, True, gUser) < modAPI.ERROR_SUCCESS Then
            'Failed saving setting: This error doesn't justify an error message, but it won't happen exceptionally. :-)
        End If

        ' Must follow mOpt.Load: SetToFrm copies the loaded options into the controls, and
        ' EnableControls then reads chkAutoCheck.
        OptionsSet()

        gfrmFrame.ShowWithCmdGen(Me, modForms.genuForm.UpdateCheck)

        'Depending on user's choice on this form, probably another form has to be shown or the application has to be closed:
        Select Case meintResult
            Case menuResult.frmUpdateLoad
                frmUpdateLoad.CallShow()

            Case menuResult.Hide
                'No other action required.
        End Select
    End Sub

    ''' <summary>
    ''' Shadows intercepts only calls made through a frmUpdateCheck reference; a set through a Form
    ''' reference goes straight to the base property. Each set here first passes the size and
    ''' mblnInitializeDone to SetAutoScaleModeOfSize.
    ''' </summary>
    Public Shadows Property Size() As Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal newSize As Size)
            modForms.SetAutoScaleModeOfSize(Me, newSize, mblnInitializeDone, modForms.genuForm.UpdateCheck, False)
            MyBase.Size = newSize
        End Set
    End Property

    Public Shadows Property ClientSize() As Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal newSize As Size)
            modForms.SetAutoScaleModeOfClientSize(Me, newSize, mblnInitializeDone, modForms.genuForm.UpdateCheck, False)
            MyBase.ClientSize = newSize
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        modForms.BTFActivated(Me, modForms.genuForm.UpdateCheck)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        modForms.BTFShown(Me, modForms.genuForm.UpdateCheck)

        modCommonControl.MousePointerDefault()

        'Topic in online help: Update check:
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)

        modCommonControl.SecureSetFocus(cmdUpdateCheck)
    End Sub

    Private Sub OptionsSet()
        'Set options related to this form on form, e.g. displayed check box and text box properties:
        mOpt.SetToFrm(Me)

        'Set controls' enabled status:
        EnableControls()
    End Sub

    Private Sub OptionsGet()
        mOpt.GetFromFrm(Me)
    End Sub

    Private Sub cmdUpdateCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUpdateCheck.Click
        Dim lngDownloadResult As Long
        Dim colUpdateInfos As clsUpdateInfos
        Dim objDownload As clsDownload
        Dim filDownloadTarget As clsFile
        Dim targetPathFile As String

        ' When update loading isn't allowed, nothing changes and the suggestion keeps blinking.
        If gAccess.AllowUpdateLoad(True) = False Then Exit Sub

        HideSuggestion()

        'Download update info data file from internet:

        'Create target file info (the download file's path will be the target path of the downloaded data).
        filDownloadTarget = gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.UpdateInfo)
        '1. We intend to take the common data file UpdateInfo.xml as storage location.
        targetPathFile = filDownloadTarget.PathFile
        '2. Check whether common data file is writable ...
        If Not modCommonFile.HasWriteAccess(targetPathFile) Then
            '3a. ... if this is not the case: We will use another location within the temp directory. 
            targetPathFile = gInstallInfo.NewTempPathFile(clsFile.Suffix(genuVersion.V5, clsFile.menuType.UpdateInfo))
        End If 'Else: 3b. ... targetPathFile is already set to common data file.

        'Download UpdateInfo.xml:
        objDownload = New clsDownload
        lngDownloadResult = objDownload.DownloadFile(clsURL.UpdateIndex(genuVersion.V5), targetPathFile)
        ' Disposed right after the call, whatever its result.
        objDownload.Dispose()

        'Check file's existence and success of download (cause check file existence obviously doesn't always return the correct result):
        If lngDownloadResult < 0 Or modCommonFile.FileExists(targetPathFile) = False Then
            'Could not load update info from internet.

            'Show error message:
            Dim strMsg As String = modMain.Ty("Fehler{{error}}: Die Update-Informationen konnten nicht aus dem Internet geladen werden.§04024§")
            strMsg = strMsg & ControlChars.CrLf & ControlChars.CrLf & modMain.Ty("Bitte überprüfen Sie den Internetzugang und ggf. die Einstellungen der Firewall, um dem+V+trainer den Zugriff auf das Internet zu erlauben.§08318§")
            strMsg = strMsg & " " & modMain.Ty("Klicken Sie anschließend bitte erneut auf 'Neues Update suchen'.§08319§")
            strMsg = strMsg & ControlChars.CrLf & ControlChars.CrLf & _
                modCommonVar.Tx(modMain.Ty("Statt die Funktion 'Online / Update suchen' zu verwenden, können Sie uns auch direkt unter der Adresse ~1 im Internet besuchen und von dort aus das Update herunterladen (Rubrik 'Support').§07974§"), clsURL.DeveloperMain)
            modMain.MsgBoxWithProgramTitle(strMsg)
            ' The form stays open so the user can retry; options edited on the form are not saved
            ' on this path.
            Exit Sub
        End If

        'UpdateInfo.xml downloaded. Continue with processing UpdateInfo.xml:

        'Extract info from file to colUpdateInfos:
        colUpdateInfos = New clsUpdateInfos
        ' On failure the form stays open and nothing is saved.
        If colUpdateInfos.Load(genuVersion.V5, targetPathFile) < ERROR_SUCCESS Then 'Error message is already displayed by collection object.
            Exit Sub
        End If

        'Successfully extracted info. 

        'Save options (gOptUpdateCheck global variable is not set yet, therefore it has become necessary to tell the
        'routine which instance to use.):
        OptionsGet()
        ' Reached only after the index was downloaded and parsed; a failed download or parse exits
        ' earlier, so it never counts as a check. OptionsGet must run first, because Save writes
        ' whatever mOpt holds.
        mOpt.Update_Checked(gUser)
        If mOpt.Save(gInstallInfo, True, gUser) < ERROR_SUCCESS Then
            'Failed saving setting: This error doesn't justify an error message, but it won't happen exceptionally. :-)
        End If

        With colUpdateInfos
            'Save suggested update info in properties variable of this and mnuMainOnlineLoadUpdate:
            gNotify.UpdateLoad_mUpdateInfo = .SuggestedUpdate

            'Set variable indicating whether mnuMainOnlineLoadUpdate should be called and user prompt to further procedure accordingly:
            ' No suitable update leaves SuggestedUpdate Nothing.
                If gNotify.UpdateLoad_mUpdateInfo Is Nothing OrElse gNotify.UpdateLoad_mUpdateInfo.IsEmpty Then
                    'User wants to load updates and UpdateInfo doesn't suggest any update: There is no newer update available.
                    'Therefore: Don't call mnuMainOnlineLoadUpdate procedure and tell user to keep current version.
                    modMain.MsgBoxWithProgramTitle(modCommonVar.Tx(modMain.Ty("Die auf diesem System installierte Version ~1 vom ~2 ist aktuell. Ein neueres Update ist gegenwärtig nicht verfügbar!§04026§"), clsInstallInfo.VersionString(40050, clsInstallInfo.menuVersionFormat.VersionSubBuild, 1), "10.11.2011"))
                    meintResult = menuResult.Hide
                    ' gNotify.UpdateLoad_mUpdateInfo stays set only when meintResult is
                    ' frmUpdateLoad.
                    gNotify.UpdateLoad_mUpdateInfo = Nothing
                Else
                    'UpdateInfo suggests an update: Continue with mnuMainOnlineLoadUpdate procedure which will inform the user whether the listed version updates are desired.
                    meintResult = menuResult.frmUpdateLoad
                End If
        End With

        HideForm()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        'Save options (gOptUpdateCheck global variable is not set yet, therefore it has become necessary to tell the
        'routine which instance to use.):
        OptionsGet()
        ' Settings are saved but not marked as checked; the Save result is ignored.
        mOpt.Save(gInstallInfo, True, gUser)

        'Invalidate properties variable for mnuMainOnlineLoadUpdate:
        meintResult = menuResult.Hide
        gNotify.UpdateLoad_mUpdateInfo = Nothing

        HideForm()
    End Sub

    Private Sub HideForm()
        timBlink.Enabled = False
        modForms.FormHide(Me, modForms.genuForm.UpdateCheck)
    End Sub

    Private Sub frmUpdateCheck_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A user close only hides the form, so this instance stays alive for reuse; options are
        ' not saved and meintResult is not changed here.
        If modCommonControl.UserIsClosing(Me, e) Then
            HideForm()

            e.Cancel = True
        End If
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling suppresses the help-cursor mode that the title-bar help button would
        ' otherwise start.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' KeyPreview is on, so Return and Escape reach this handler even when a text box has focus.
    ''' The called handlers don't use sender or e, so Nothing is passed.
    ''' </summary>
    Private Sub frmUpdateCheck_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case e.KeyChar
            Case Chr(System.Windows.Forms.Keys.Return)
                cmdUpdateCheck_Click(Nothing, Nothing)

                e.Handled = True

            Case Chr(System.Windows.Forms.Keys.Escape)
                cmdCancel_Click(Nothing, Nothing)

                e.Handled = True
        End Select
    End Sub

    Private Sub EnableControls()
        Dim blnAutoCheckEnabled As Boolean
        blnAutoCheckEnabled = BlnOfChk(chkAutoCheck)

        ' The frequency box is disabled rather than hidden, so its value stays visible.
        txtAutoCheckFreq.Enabled = blnAutoCheckEnabled
        optAnyUser.Visible = blnAutoCheckEnabled
        optCertainUser.Visible = blnAutoCheckEnabled
        ' The user list and its hint are shown only when auto-check is on and a certain user is
        ' chosen.
        txtUserShortcuts.Visible = blnAutoCheckEnabled And BlnOfOpt(optCertainUser)
        lblUserShortcutsInfo.Visible = blnAutoCheckEnabled And BlnOfOpt(optCertainUser)
    End Sub

    Private Sub ctrMISCELLANEOUS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoCheck.CheckedChanged, optAnyUser.CheckedChanged, optCertainUser.CheckedChanged
        EnableControls()
    End Sub

    ''' <summary>
    ''' With the 800 ms interval, one full highlight-and-normal cycle takes 1.6 s.
    ''' </summary>
    Private Sub timBlink_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timBlink.Tick
        mblnBlinkInvert = Not mblnBlinkInvert

        If mblnBlinkInvert Then
            lblSuggestSearch.BackColor = gColors.Item(clsColors.menuType.SystemHighlight)
            lblSuggestSearch.ForeColor = gColors.Item(clsColors.menuType.SystemHighlightText)
        Else
            lblSuggestSearch.BackColor = gColors.Item(clsColors.menuType.SystemControl)
            lblSuggestSearch.ForeColor = gColors.Item(clsColors.menuType.SystemControlText)
        End If
    End Sub

    Private Sub HideSuggestion()
        timBlink.Enabled = False
        ' Once hidden, the suggestion comes back only with a later automatic CallShow.
        lblSuggestSearch.Visible = False
    End Sub

    Private Sub lblSuggestSearch_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles lblSuggestSearch.Click
        HideSuggestion()
    End Sub
End Class
