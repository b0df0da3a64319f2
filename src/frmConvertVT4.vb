' Dialog that imports data from an older installed version (V4 or V5) and rewrites it in the
' current V5 data format. CallShow fixes the source version, fills the captions and shows the form
' through the frame. When that call returns, CallShow acts on meintResult, which cmdCancel_Click
' sets while closing. Entering a main path runs txtMainPath_TextChanged, which builds
' mInstallInfoSource, lists the old accounts and picks the tab pages; the vocabulary path likewise
' refills lstVoc in txtVocPath_TextChanged. cmdConvertData_Click walks the ticked categories
' through ConvertVocFolder, ConvertDataFiles, FolderCopy and the per-type converters, while
' cmdConvertVoc_Click converts the ticked vocabulary files. The cancel buttons only set flags,
' which the loops read after DoEvents has let the click through.
Imports System.ComponentModel
Imports System.IO

Friend Class frmConvertVT4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Identifies this dialog to the shared helpers in modForms, modMain, gColors and the size
    ''' setters, so that layout, translation and colours are looked up for this form.
    ''' </summary>
    Private Const meintForm As modForms.genuForm = modForms.genuForm.ConvertVT4

    ''' <summary>
    ''' Old version being imported. CallShow accepts only V4 or V5 here. Every Load call, suffix
    ''' lookup and folder-name lookup in this form uses it as the source format, while the
    ''' destination is always written as V5.
    ''' </summary>
    Private meintVSource As modMain.genuVersion
    ''' <summary>
    ''' Starts with the value of modMain.EarlyInitializeDone and is set to True only at the end of
    ''' the constructor. The Size and ClientSize setters pass it on, so resizes made during designer
    ''' setup can be told apart from later ones.
    ''' </summary>
    Private mblnInitializeDone As Boolean
    'True, if initialization has been carried out

    Friend mblnCall_FromMenu As Boolean
    ''' <summary>
    ''' Wraps txtMainPath and cmdMainPath. CallShow writes its Path when the source version changes,
    ''' and txtMainPath_TextChanged reads it to find the old installation.
    ''' </summary>
    Friend mFilMain As clsFileListBox
    ''' <summary>
    ''' Wraps txtVocPath and cmdVocPath. txtMainPath_TextChanged sets its Path when it finds a
    ''' vocabulary folder, and txtVocPath_TextChanged reads it to fill lstVoc.
    ''' </summary>
    Friend mFilVoc As clsFileListBox

    ''' <summary>
    ''' Joins a subfolder and a file name in lstVoc entries and in status text. cmdConvertVoc_Click
    ''' turns it back into a directory separator, so the entry "Sub: Words" becomes the relative
    ''' path "Sub\Words".
    ''' </summary>
    Private Const mstrVOC_FOLDER_FILE_SEP As String = ": "
    'In Liste der V+dateien: Trennzeichen zwischen Ordner und Datei

    Private Const mstrAUDIO_HBO_BWHEB_V3 As String = "Audio_HBO-BWHEB_V3Th_w"
    ''' <summary>
    ''' The six collection base names are special only when importing V4. ConvertDataFiles renames
    ''' their .MI/.MD files through clsMediaCollInfo.SuggestName, and ConvertMediaIndex converts
    ''' their index text to Unicode. The four names without "_ws" also form the exclude list built
    ''' in cmdConvertData_Click.
    ''' </summary>
    Private Const mstrAUDIO_HBO_BWHEB_V3_DEMO As String = "Audio_HBO-BWHEB_V3Th-Demo_w"
    Private Const mstrAUDIO_HBO_BWHEB_V3_DEMO_WS As String = "Audio_HBO-BWHEB_V3Th-Demo_ws"
    Private Const mstrAUDIO_GRC_BWGRK_V3 As String = "Audio_GRC-BWGRK_V3Th_w"
    Private Const mstrAUDIO_GRC_BWGRK_V3_DEMO As String = "Audio_GRC-BWGRK_V3Th-Demo_w"
    Private Const mstrAUDIO_GRC_BWGRK_V3_DEMO_WS As String = "Audio_GRC-BWGRK_V3Th-Demo_ws"

    ''' <summary>
    ''' Shared status display: task and file captions plus the progress bar, whose mProgress.Value
    ''' ConvertDataFiles sets as a percentage.
    ''' </summary>
    Private mStatus As clsConvertStatus

    ''' <summary>
    ''' Set by txtMainPath_TextChanged when the main path is an old installation, and reset to
    ''' Nothing when it is not. cmdConvertVoc_Click falls back to the Personal location when it is
    ''' Nothing.
    ''' </summary>
    Private mInstallInfoSource As clsInstallInfo 'Installation details for old version

    ''' <summary>
    ''' Main path of the old installation, always stored with a trailing directory separator by
    ''' AddDirSep.
    ''' </summary>
    Private mstrMainPath As String
    Private mstrDataPath As String
    ''' <summary>
    ''' Root folder listed in lstVoc, with a trailing separator. cmdConvertVoc_Click joins the entry
    ''' texts of lstVoc to it to rebuild each source file path.
    ''' </summary>
    Private mstrVocPath As String

    ''' <summary>
    ''' Set by cmdCancelConvertData_Click and reset at the start of each data run. It is tested
    ''' between the stages of cmdConvertData_Click and before each file in ConvertDataFiles.
    ''' </summary>
    Private mblnCancelConvertData As Boolean
    ''' <summary>
    ''' Set by cmdCancelConvertVoc_Click and reset at the start of each run. cmdConvertVoc_Click
    ''' tests it after each file has been finished.
    ''' </summary>
    Private mblnCancelConvertVoc As Boolean

    ''' <summary>
    ''' Both TextChanged handlers return at once while this is True, so selecting a tab during the
    ''' rebuild does not start a new path scan.
    ''' </summary>
    Private mblnChangingTab As Boolean
    'Set to True when we are modifying the TabPages collection of tabConvert
    Private mtpgLastSelected As TabPage

#Region "New - Designer?"
    ''' <summary>
    ''' The order matters here. The designer controls must exist before the file-box wrappers and
    ''' the status object wrap them. Translation, combo filling and colours then run while
    ''' mblnInitializeDone still holds the early value.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Call clsMonoProblem.InitializeComponent2(Me)
        mblnInitializeDone = modMain.EarlyInitializeDone()
        ' The last argument is False here and True for the vocabulary box; that is the only
        ' difference between the two wrappers.
        mFilMain = New clsFileListBox(Me.txtMainPath, Me.cmdMainPath, Nothing, "", False) 'Handles the two controls txtMainPath, cmdMainPath
        mFilVoc = New clsFileListBox(Me.txtVocPath, Me.cmdVocPath, Nothing, "", True)
        mStatus = New clsConvertStatus(lblStatus, picProgress, ToolTip1)
        Call modMain.Ty(Me, ToolTip1, meintForm, modMain.Ty(""), clsUserInterface.menuResolveMode.FirstTime)

        ' The '#'-separated list gives two actions: Kopieren, copy, at index 0, and Verschieben,
        ' move, at index 1. cmdConvertData_Click passes SelectedIndex = 0 on as the copy flag, so
        ' any other index moves the files. The last argument is 0 for installed media and 1 for
        ' public and private media.
        Call modCommonControl.CboFill(cboInstalledMediaAction, modMain.Ty("Kopieren#Verschieben#§08603§"), 0)
        Call modCommonControl.CboFill(cboPublicMediaAction, modMain.Ty("Kopieren#Verschieben#§08604§"), 1)
        Call modCommonControl.CboFill(cboPrivateMediaAction, modMain.Ty("Kopieren#Verschieben#§08605§"), 1)
        Call modMain.gColors.NewColors(Me, meintForm, clsColors.menuResolveMode.FirstTime)
        ' Only from this point on do the Size and ClientSize setters see a completed
        ' initialization.
        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Entry point of the dialog. It sets up version-dependent texts and the default path, shows
    ''' the form, and after it closes runs the follow-up chosen by cmdCancel_Click.
    ''' </summary>
    Friend Sub CallShow(ByVal veintVSource As modMain.genuVersion, ByVal vblnFromMenu As Boolean)
        Dim eintVSource_Old As modMain.genuVersion
        Dim strPathMainDefault As String

        ' The old version is kept so that a path the user chose earlier survives a second call
        ' with the same source version.
        eintVSource_Old = meintVSource
        mblnCall_FromMenu = vblnFromMenu
        Select Case veintVSource
            Case modMain.genuVersion.V4, modMain.genuVersion.V5
                meintVSource = veintVSource

            Case Else
                ' Any version other than V4 or V5 reports an unexpected case and leaves
                ' meintVSource at its previous value.
                Call UnexpectedCase("")
        End Select
        ' Tx fills the placeholder ~1 with the main version string of the source, e.g. the string
        ' for V4 in the title "Datenimport aus Version ~1".
        Call modForms.SetFrmTitle(Me, 22, modCommonVar.Tx(modMain.Ty("Datenimport aus Version ~1§08600§"), clsInstallInfo.MainVersionString(meintVSource)))
        lblEnterPath.Text = modCommonVar.Tx(modMain.Ty("Bitte stellen Sie den Ordner ein, in dem sich die alte Version des+V+trainers (Version ~1) befindet:§08601§"), clsInstallInfo.MainVersionString(meintVSource))
        lblInfoData.Text = modCommonVar.Tx(modMain.Ty("Bitte wählen Sie aus, welche Daten aus Version ~1 kopiert und ins Datenformat von Version ~2 umgewandelt werden sollen. Beim ersten Start von Version ~2 sollten Sie alle Daten übertragen. Version ~1 kann anschließend deinstalliert werden.§08602§"), clsInstallInfo.MainVersionString(meintVSource), clsInstallInfo.MainVersionString(genuVersion.V5))
        ' mFilMain.Path is reset only when the source version changes.
        If veintVSource = eintVSource_Old Then
            'Leave mFilMain.Path unchanged
        Else
            strPathMainDefault = clsInstallInfo.StandardInstallPath(meintVSource)
            ' The standard install path is used only when it is non-empty and exists. Otherwise
            ' the root of drive C is used: "c:" plus DirSep, e.g. "c:\".
            If Not String.IsNullOrEmpty(strPathMainDefault) AndAlso modCommonFile.PathExists(strPathMainDefault) Then mFilMain.Path = strPathMainDefault _
            Else mFilMain.Path = "c:" & modCommonFile.DirSep()
        End If
        lblPrivate.Text = modCommonVar.Tx(modMain.Ty("Persönliche Daten für ~1:§08606§"), clsMonoProblem.My_User_Name)
        lblAccountInfo.Text = modCommonVar.Tx(modMain.Ty("Bitte markieren Sie oben, welche Anwenderkonten übertragen werden sollen, um unter dem aktuellen Windows-Benutzerkonto '~1' zur Verfügung zu stehen. Für die markierten Anwender werden übertragen:§08607§"), clsMonoProblem.My_User_Name)
        ' Window options stored per source version are applied before the form is shown, and
        ' cmdCancel_Click reads them back with OptionsGet.
        Call OptionsSet()
        ' The code below runs only after this call returns, once cmdCancel_Click has set
        ' meintResult.
        Call modForms.gfrmFrame.ShowWithCmdGen(Me, modForms.genuForm.ConvertVT4)
        ' meintResult is a field, so it keeps the last value between calls. Before the first
        ' cancel it holds the default 0, which is frmNewUser.
        Select Case meintResult
            Case menuResult.frmNewUser
                ' With no first user registered yet the new-user dialog opens in FirstUser mode;
                ' otherwise it opens in NewUserX mode.
                If String.IsNullOrEmpty(gInstallInfo.NameOfFirstUser) Then frmNewUser.CallShow(frmNewUser.menuCall_Type.FirstUser, False) Else frmNewUser.CallShow(frmNewUser.menuCall_Type.NewUserX, False)
            Case menuResult.MenuStep_0
                Call modForms.gfrmFrame.SetMenuStep(True, 0, False)
            Case menuResult.MenuStep_0_2
                Call modForms.gfrmFrame.ShowMenu(0, 2)
        End Select
    End Sub
#End Region

#Region "Forms"
    ''' <summary>
    ''' Shadows Form.Size so that every size assignment passes through
    ''' modForms.SetAutoScaleModeOfSize before the base property is set.
    ''' </summary>
    Public Overloads Property Size() As Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As Size)
            Call modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.Size = Value
        End Set
    End Property

    ''' <summary>
    ''' Same as Size, for ClientSize through SetAutoScaleModeOfClientSize.
    ''' </summary>
    Public Overloads Property ClientSize() As Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As Size)
            Call modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Call modForms.BTFActivated(Me, meintForm)
    End Sub

    ''' <summary>
    ''' Once the form is visible the hourglass is reset and the help topic is bound to the source
    ''' version.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Call modForms.BTFShown(Me, meintForm)
        Call modCommonControl.MousePointerDefault()
        Call gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, meintVSource, clsSystems.menuType.Learn)
    End Sub

    ''' <summary>
    ''' A close started by the user is routed through cmdCancel_Click, which saves options, closes
    ''' the form itself and sets meintResult. The original close request is then cancelled so the
    ''' form is not closed twice.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If modCommonControl.UserIsClosing(Me, e) Then
            Call cmdCancel_Click(Nothing, Nothing)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Setting e.Cancel stops Windows Forms from switching to its question-mark help mode after the
    ''' program's own hint is shown.
    ''' </summary>
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Call gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Esc acts like Cancel only while cmdCancel is enabled, and both ShowControls methods disable
    ''' it during a conversion run.
    ''' </summary>
    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            Case Chr(27) 'Esc
                If cmdCancel.Enabled Then
                    Call cmdCancel_Click(Nothing, Nothing)
                    e.Handled = True
                End If
        End Select
    End Sub

    Private Sub Form_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        If mblnInitializeDone Then
            If Me.WindowState = FormWindowState.Minimized Then Exit Sub
            If Not modCommonControl.LayoutAffectsControl(e, Me) Then Exit Sub
        End If
    End Sub
#End Region

#Region "Options"
    ''' <summary>
    ''' Restores this form's window options, stored under the source version, through gWinOpt.
    ''' </summary>
    Private Sub OptionsSet()
        Call gWinOpt.SetToFrm(Me, meintVSource)
    End Sub

    ''' <summary>
    ''' Counterpart of OptionsSet: cmdCancel_Click calls it so the current control states are stored
    ''' under the source version.
    ''' </summary>
    Private Sub OptionsGet()
        Call gWinOpt.GetFromFrm(Me, meintVSource)
    End Sub

    Private Sub HideForm()
        Call modForms.FormHide(Me, meintForm)
    End Sub
#End Region

#Region "Results"
    ''' <summary>
    ''' Follow-up that CallShow runs after the dialog has closed. cmdCancel_Click is the only place
    ''' in this form that sets it.
    ''' </summary>
    Private Enum menuResult
        frmNewUser
        MenuStep_0
        MenuStep_0_2
    End Enum

    Private meintResult As menuResult
#End Region

#Region "Cancel"
    ''' <summary>
    ''' Controls are validated before OptionsGet, so values still being edited are stored. Then the
    ''' form is hidden and closed. meintResult is chosen last: MenuStep_0_2 when opened from the
    ''' menu, otherwise frmNewUser if no first user exists, else MenuStep_0.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Call modCommonControl.ValidateControls(Me)
        Call OptionsGet()
        Call HideForm()
        Call modCommonControl.FormClose(Me)
        If mblnCall_FromMenu Then
            meintResult = menuResult.MenuStep_0_2
        Else
            If String.IsNullOrEmpty(gInstallInfo.NameOfFirstUser) Then
                meintResult = menuResult.frmNewUser
            Else
                meintResult = menuResult.MenuStep_0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only flags the request and changes the caption. The vocabulary loop stops after the file it
    ''' is working on.
    ''' </summary>
    Private Sub cmdCancelConvertVoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelConvertVoc.Click
        mblnCancelConvertVoc = True
        cmdCancelConvertVoc.Text = modMain.Ty("{{Umwandlungsvorgang}} wird abgebrochen...§08608§")
    End Sub

    ''' <summary>
    ''' Only flags the request. ConvertDataFiles stops before its next file, and
    ''' cmdConvertData_Click stops at its next stage check.
    ''' </summary>
    Private Sub cmdCancelConvertData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelConvertData.Click
        mblnCancelConvertData = True
        cmdCancelConvertData.Text = modMain.Ty("{{Umwandlungsvorgang}} wird abgebrochen...§08609§")
    End Sub
#End Region

    ''' <summary>
    ''' The four All/None buttons tick or untick every entry of lstVoc or lstAccounts through
    ''' modCommonControl.LstCheck.
    ''' </summary>
    Private Sub cmdAllVFs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllVFs.Click
        Call modCommonControl.LstCheck(lstVoc, True)
    End Sub

    Private Sub cmdNoVFs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNoVFs.Click
        Call modCommonControl.LstCheck(lstVoc, False)
    End Sub

    Private Sub cmdAllAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllAccounts.Click
        Call modCommonControl.LstCheck(lstAccounts, True)
    End Sub

    Private Sub cmdNoAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNoAccounts.Click
        Call modCommonControl.LstCheck(lstAccounts, False)
    End Sub

    ''' <summary>
    ''' Clicking an info label selects the radio button it describes.
    ''' </summary>
    Private Sub lblPublicVFInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPublicVFInfo.Click
        optPublicVF.Checked = True
    End Sub

    Private Sub lblPrivateVFInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPrivateVFInfo.Click
        optPrivateVF.Checked = True
    End Sub

    ''' <summary>
    ''' Each media action combo is usable only while its media checkbox is ticked.
    ''' </summary>
    Private Sub chkInstalledMedia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInstalledMedia.CheckedChanged
        cboInstalledMediaAction.Enabled = modCommonControl.BlnOfChk(chkInstalledMedia)
    End Sub

    Private Sub chkPublicMedia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPublicMedia.CheckedChanged
        cboPublicMediaAction.Enabled = modCommonControl.BlnOfChk(chkPublicMedia)
    End Sub

    Private Sub chkPrivateMedia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrivateMedia.CheckedChanged
        cboPrivateMediaAction.Enabled = modCommonControl.BlnOfChk(chkPrivateMedia)
    End Sub

    ''' <summary>
    ''' Runs every ticked import category in a fixed order. First come installed vocabulary files,
    ''' installed media and installed data files. Then public vocabulary files, public media and
    ''' public settings. Last, for each ticked account, the user file, private vocabulary, private
    ''' media, private settings and training data. A cancel ends the run at the next check and jumps
    ''' to ConvertDataExit, which restores the controls and reports.
    ''' </summary>
    Private Sub cmdConvertData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConvertData.Click
        Dim strNP As String
        Dim User1 As clsUser, User2 As clsUser, strName As String
        Dim intAcc As Integer
        Dim strOldPathData As String
        Dim strNewPathData As String
        Dim strOldPathMedia As String
        Dim strNewPathMedia As String
        Dim intSystem As clsFileList.menuType, strsetExcludeResults() As String = Nothing
        Dim strsetExcludeTrain() As String
        Dim UserOld As clsUser

        ' Nothing happens unless gAccess.AllowsConvertData permits conversion for this source
        ' version.
        If Not gAccess.AllowsConvertData(meintVSource, True) Then Exit Sub
        Call modCommonControl.MousePointerHourglass()
        Call ConvertDataShowControls(True)
        ' The flag is cleared only after the controls are switched to in-progress mode, so a
        ' cancel click from an earlier run has no effect on this one.
        mblnCancelConvertData = False
        cmdCancelConvertData.Text = modMain.Ty("&Abbrechen§08610§")
        mStatus.SetTask("", "")
        ' Lets the UI repaint with the cancel button visible before the long work starts.
        Call modCommonControl.DoEvents(modCommonControl.genuDoEventsReason.LongLoopGetCancel)

        'Non-relevant media collections
        If meintVSource = genuVersion.V4 Then
            ' For V4 the list holds eight file names: each of the four collection names with the
            ' MI suffix and with the MD suffix of V4. For V5 the list stays Nothing.
            strsetExcludeResults = New String() {mstrAUDIO_HBO_BWHEB_V3 & modMain.gstrSUFFIX_MI(meintVSource), _
                                                  mstrAUDIO_HBO_BWHEB_V3 & modMain.gstrSUFFIX_MD(meintVSource), _
                                                  mstrAUDIO_GRC_BWGRK_V3 & modMain.gstrSUFFIX_MI(meintVSource), _
                                                  mstrAUDIO_GRC_BWGRK_V3 & modMain.gstrSUFFIX_MD(meintVSource), _
                                                  mstrAUDIO_HBO_BWHEB_V3_DEMO & modMain.gstrSUFFIX_MI(meintVSource), _
                                                  mstrAUDIO_HBO_BWHEB_V3_DEMO & modMain.gstrSUFFIX_MD(meintVSource), _
                                                  mstrAUDIO_GRC_BWGRK_V3_DEMO & modMain.gstrSUFFIX_MI(meintVSource), _
                                                  mstrAUDIO_GRC_BWGRK_V3_DEMO & modMain.gstrSUFFIX_MD(meintVSource)}
        End If

        ' Installed vocabulary files are written to the common vocabulary folder of the current
        ' installation, without a user.
        If BlnOfChk(chkInstalledVF) Then
            mStatus.SetTask(modMain.Ty("Mitgelieferte V+dateien§08611§"), "")
            picProgress.Visible = True
            Call Me.ConvertVocFolder(mInstallInfoSource.PathInstalled(clsFile.menuFolder.Voc), clsFile.menuLocation.Common, gInstallInfo.PathCommon(clsFile.menuFolder.Voc), Nothing, genuFileListMode.None, Nothing)
            picProgress.Visible = False
        End If
        If mblnCancelConvertData Then GoTo ConvertDataExit

        If BlnOfChk(chkInstalledMedia) Then
            mStatus.SetTask(modMain.Ty("Mitgelieferte Media-Dateien§08612§"), "")
            ' The index files (MI) are always copied, because the last argument is True. The data
            ' files (MD) are copied or moved according to cboInstalledMediaAction.
            Call Me.ConvertDataFiles(mInstallInfoSource.PathInstalled(clsFile.menuFolder.Media), gInstallInfo.PathCommon(clsFile.menuFolder.Media), _
                                     gstrSUFFIX_MI(meintVSource), gstrSUFFIX_MI(genuVersion.V5), "", "", genuFileListMode.None, Nothing, True)
            Call Me.ConvertDataFiles(mInstallInfoSource.PathInstalled(clsFile.menuFolder.Media), gInstallInfo.PathCommon(clsFile.menuFolder.Media), _
                                     gstrSUFFIX_MD(meintVSource), gstrSUFFIX_MD(genuVersion.V5), "", "", genuFileListMode.None, Nothing, cboInstalledMediaAction.SelectedIndex = 0)
            ' The media collections are reloaded so the current installation sees the newly added
            ' index files.
            Call gInstallInfo.LoadMediaColls()
        End If
        If mblnCancelConvertData Then GoTo ConvertDataExit

        ' A cancel made during this section takes effect when the section ends.
        If BlnOfChk(chkInstalledData) Then
          'Word lists
            mStatus.SetTask(modMain.Ty("Mitgelieferte Dateien: Wörterbücher§08613§"), "")
            ' NeverOverwrite keeps any file that already exists in the current installation.
            modCommonFile.FolderCopy(mInstallInfoSource.PathInstalled(clsFile.menuFolder.Data_Dic), gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Dic), False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, False, genuFileListMode.None, Nothing)
          'Speech recognition
            mStatus.SetTask(modMain.Ty("Mitgelieferte Dateien: Spracherkenner§08614§"), "")
            modCommonFile.FolderCopy(mInstallInfoSource.PathInstalled(clsFile.menuFolder.Data_Hapi), gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Hapi), False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, False, genuFileListMode.None, Nothing)
        End If
        If mblnCancelConvertData Then GoTo ConvertDataExit

        ' Public vocabulary files go to the same common folder as the installed ones, so
        ' ConvertVocFolder reports a name clash between the two as an existing file.
        If BlnOfChk(chkPublicVF) Then
            mStatus.SetTask(modMain.Ty("Öffentliche V+dateien§08615§"), "")
            picProgress.Visible = True
            Call Me.ConvertVocFolder(mInstallInfoSource.PathCommon(clsFile.menuFolder.Voc), clsFile.menuLocation.Common, gInstallInfo.PathCommon(clsFile.menuFolder.Voc), Nothing, genuFileListMode.None, Nothing)
            picProgress.Visible = False
        End If
        If mblnCancelConvertData Then GoTo ConvertDataExit

        If BlnOfChk(chkPublicMedia) Then
            mStatus.SetTask(modMain.Ty("Öffentliche Media-Dateien§08616§"), "")
            ' The plain copy leaves out the eight V4 collection files named in
            ' strsetExcludeResults. The two ConvertDataFiles calls below then handle only those
            ' names (RestrictToList), so they are renamed and their index is converted instead of
            ' being copied unchanged.
            Call FolderCopy(mInstallInfoSource.PathCommon(clsFile.menuFolder.Media), gInstallInfo.PathCommon(clsFile.menuFolder.Media), True, cboPublicMediaAction.SelectedIndex = 0, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, False, genuFileListMode.ExcludeList, strsetExcludeResults)
          'Verzeichnisse Media_w+.MI und Media_w+.MD:
            If meintVSource = genuVersion.V4 Then
                ConvertDataFiles(mInstallInfoSource.PathCommon(clsFile.menuFolder.Media), gInstallInfo.PathCommon(clsFile.menuFolder.Media), _
                                 gstrSUFFIX_MI(meintVSource), gstrSUFFIX_MI(genuVersion.V5), "", "", genuFileListMode.RestrictToList, strsetExcludeResults, cboPublicMediaAction.SelectedIndex = 0)
                ConvertDataFiles(mInstallInfoSource.PathCommon(clsFile.menuFolder.Media), gInstallInfo.PathCommon(clsFile.menuFolder.Media), _
                                 gstrSUFFIX_MD(meintVSource), gstrSUFFIX_MD(genuVersion.V5), "", "", genuFileListMode.RestrictToList, strsetExcludeResults, cboPublicMediaAction.SelectedIndex = 0)
            End If

        End If
        If mblnCancelConvertData Then GoTo ConvertDataExit

        ' For public settings, the colour definition file is matched by using its file name as the
        ' prefix in ConvertDataFiles. The single-file converters follow, and the wiki list is
        ' added only for V5 sources.
        If BlnOfChk(chkPublicData) Then
            mStatus.SetTask(modMain.Ty("Öffentliche Einstellungen§08617§"), "")
            Call ConvertDataFiles(mInstallInfoSource.PathCommon(clsFile.menuFolder.Data_Cfg), gInstallInfo.PathCommon(clsFile.menuFolder.Data_Cfg), gstrSUFFIX_DT(meintVSource), gstrSUFFIX_DT(genuVersion.V5), clsFile.FileName(meintVSource, clsFile.menuType.Colors_), clsFile.FileName(genuVersion.V5, clsFile.menuType.Colors_), genuFileListMode.None, Nothing, True)
            ConvertFileDirStyles(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.DirStyles, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.DirStyles, Nothing, False))
            ConvertFileLangInfos(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.LangInfo, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.LangInfo, Nothing, False))
            ConvertFilePuzzleChars(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.PuzzleChars, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.PuzzleChars, Nothing, False))
            ConvertFileSpellWrong(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.SpellWrong, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.SpellWrong, Nothing, False))
            ConvertFileTrainDef(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.TrainDef, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.TrainDef, Nothing, False))
            ConvertFileTutor(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.Tutor, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.Tutor, Nothing, False))
            ConvertFilePrinter(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.Printer, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.Printer, Nothing, False))
            ConvertFileStys(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.Stys, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.Stys, Nothing, False))
            ConvertFileTemplate(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.Templates, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.Templates, Nothing, False))
            ConvertFileSystemsLearn(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.Systems_Learn, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.Systems_Learn, Nothing, False))
            ConvertFileSystemsTut(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.Systems_Tut, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.Systems_Tut, Nothing, False))
            ConvertFileOptionsOpt(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.OptionsOpt_Theo, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.OptionsOpt_Theo, Nothing, False))
            ConvertFileOptionsOpt(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.OptionsOpt_LKG, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.OptionsOpt_LKG, Nothing, False))
            ConvertFileWinOpt(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.WinOpt, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.WinOpt, Nothing, False))
            ConvertFileDefaultUILang(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.DefaultUILang, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.DefaultUILang, Nothing, False))
            If meintVSource >= genuVersion.V5 Then ConvertDataFiles(mInstallInfoSource.PathCommon(clsFile.Folder(meintVSource, clsFile.menuType.Wiki_)), gInstallInfo.PathCommon(clsFile.Folder(genuVersion.V5, clsFile.menuType.Wiki_)), clsFile.Suffix(meintVSource, clsFile.menuType.Wiki_), clsFile.Suffix(genuVersion.V5, clsFile.menuType.Wiki_), clsFile.FileName(meintVSource, clsFile.menuType.Wiki_), clsFile.FileName(genuVersion.V5, clsFile.menuType.Wiki_), genuFileListMode.None, Nothing, True)
            picProgress.Visible = True
            ' Runs once for each of the 14 file-list types 0 to 13. Each pass lists files named
            ' with that type's prefix and the SE suffix, and ConvertDataFiles then chooses the
            ' converter by that prefix.
            For intSystem = 0 To 13
                ConvertDataFiles(mInstallInfoSource.PathCommon(clsFile.menuFolder.Data_Set), gInstallInfo.PathCommon(clsFile.menuFolder.Data_Set), gstrSUFFIX_SE(meintVSource), gstrSUFFIX_SE(genuVersion.V5), clsInstallInfo.FilePrefix(intSystem), clsInstallInfo.FilePrefix(intSystem), genuFileListMode.None, Nothing, True)
            Next intSystem
            ConvertDataFiles(mInstallInfoSource.PathCommon(clsFile.menuFolder.Data_Sty), gInstallInfo.PathCommon(clsFile.menuFolder.Data_Sty), gstrSUFFIX_ST(meintVSource), gstrSUFFIX_ST(genuVersion.V5), "", "", genuFileListMode.None, Nothing, True)
            picProgress.Visible = False
            ' MID, picture and WAV data are copied unchanged, and existing target files are kept.
            modCommonFile.FolderCopy(mInstallInfoSource.PathCommon(clsFile.menuFolder.Data_Mid), gInstallInfo.PathCommon(clsFile.menuFolder.Data_Mid), False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, False, genuFileListMode.None, Nothing)
            modCommonFile.FolderCopy(mInstallInfoSource.PathCommon(clsFile.menuFolder.Data_Pic), gInstallInfo.PathCommon(clsFile.menuFolder.Data_Pic), False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, False, genuFileListMode.None, Nothing)
            modCommonFile.FolderCopy(mInstallInfoSource.PathCommon(clsFile.menuFolder.Data_Wav), gInstallInfo.PathCommon(clsFile.menuFolder.Data_Wav), False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, False, genuFileListMode.None, Nothing)
        End If
        If mblnCancelConvertData Then GoTo ConvertDataExit

        'Process accounts
        For intAcc = 0 To lstAccounts.Items.Count() - 1
            ' The entries of lstAccounts are the account folder names found under the old user
            ' path. Only ticked entries are imported.
            If lstAccounts.GetItemChecked(intAcc) Then
                strName = modCommonVar.ObjStr(lstAccounts.Items(intAcc), "", "")
                strNP = modCommonVar.Tx(modMain.Ty("Anwender ~1:§08618§"), strName) & " "

                ' UserOld resolves paths in the old installation and User2 in the current one.
                ' Both get the same shortcut, so each account keeps its name.
                UserOld = New clsUser(mInstallInfoSource)
                UserOld.Shortcut = strName
                User2 = New clsUser(modMain.gInstallInfo)
                User2.Shortcut = strName

                ' The user file is converted first, before the private categories of the same
                ' account.
                Call ConvertUser(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.User, UserOld, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.User, User2, False))
                If BlnOfChk(chkPrivateVF) Then
                    User1 = Nothing
                    ' An existing user of the current installation is loaded only if its data file
                    ' is already there, and is saved after its vocabulary files have been
                    ' converted. Otherwise Nothing is passed to ConvertVocFolder.
                    If modCommonFile.FileExists(clsUser.DataPathFile(modMain.gInstallInfo, strName)) Then User1 = New clsUser(modMain.gInstallInfo, strName, False, False)
                    mStatus.SetTask(strNP & modMain.Ty("V+dateien§08619§"), "")
                    picProgress.Visible = True
                    Call Me.ConvertVocFolder(modCommonFile.WithDirSep(modCommonFile.PathAndPath(UserOld.mstrPathMain, clsInstallInfo.FolderNameVoc(meintVSource))), clsFile.menuLocation.Personal, User2.mstrPathMain & clsInstallInfo.FolderNameVoc(genuVersion.V5), User1, genuFileListMode.None, Nothing)
                    picProgress.Visible = False
                    If Not (User1 Is Nothing) Then Call User1.Save()
                    User1 = Nothing
                End If
                ' Leaving the account loop drops straight to ConvertDataExit, so the remaining
                ' accounts and categories are skipped.
                If mblnCancelConvertData Then Exit For

                If BlnOfChk(chkPrivateMedia) Then
                    strOldPathMedia = modCommonFile.WithDirSep(modCommonFile.PathAndPath(UserOld.mstrPathMain, clsInstallInfo.FolderNameMedia(meintVSource)))
                    strNewPathMedia = User2.mstrPathMain & clsInstallInfo.FolderNameMedia(genuVersion.V5) & modCommonFile.DirSep()
                    mStatus.SetTask(strNP & modMain.Ty("Media-Dateien§08620§"), "")
                    ' Same pattern as public media: the copy leaves out the V4 collection files,
                    ' which the two ConvertDataFiles calls below then rename and convert.
                    ' cboPrivateMediaAction decides between copy and move.
                    Call modCommonFile.FolderCopy(strOldPathMedia, strNewPathMedia, True, cboPrivateMediaAction.SelectedIndex = 0, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, False, genuFileListMode.ExcludeList, strsetExcludeResults)
                  'Verzeichnisse Media_w+.MI und Media_w+.MD:
                    If meintVSource = genuVersion.V4 Then
                        Call ConvertDataFiles(strOldPathMedia, strNewPathMedia, gstrSUFFIX_MI(meintVSource), gstrSUFFIX_MI(genuVersion.V5), "", "", genuFileListMode.RestrictToList, strsetExcludeResults, cboPrivateMediaAction.SelectedIndex = 0)
                        Call ConvertDataFiles(strOldPathMedia, strNewPathMedia, gstrSUFFIX_MD(meintVSource), gstrSUFFIX_MD(genuVersion.V5), "", "", genuFileListMode.RestrictToList, strsetExcludeResults, cboPrivateMediaAction.SelectedIndex = 0)
                    End If
                End If
                If mblnCancelConvertData Then Exit For

                If BlnOfChk(chkPrivateData) Then
                    mStatus.SetTask(strNP & modMain.Ty("Einstellungen§08621§"), "")
                    strOldPathData = UserOld.mstrPathDataCfg
                    strNewPathData = User2.mstrPathDataCfg
                    ' Private settings follow the same order as the public ones, but the paths
                    ' come from UserOld and User2, and the default UI language file is not part of
                    ' them.
                    Call ConvertDataFiles(strOldPathData, strNewPathData, gstrSUFFIX_DT(meintVSource), gstrSUFFIX_DT(genuVersion.V5), clsFile.FileName(meintVSource, clsFile.menuType.Colors_), clsFile.FileName(genuVersion.V5, clsFile.menuType.Colors_), genuFileListMode.None, Nothing, True)
                    ConvertFileDirStyles(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.DirStyles, UserOld, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.DirStyles, User2, False))
                    ConvertFileLangInfos(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.LangInfo, UserOld, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.LangInfo, User2, False))
                    ConvertFilePuzzleChars(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.PuzzleChars, UserOld, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.PuzzleChars, User2, False))
                    ConvertFileSpellWrong(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.SpellWrong, UserOld, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.SpellWrong, User2, False))
                    ConvertFileTrainDef(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.TrainDef, UserOld, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.TrainDef, User2, False))
                    ConvertFileTutor(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.Tutor, UserOld, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Tutor, User2, False))
                    ConvertFilePrinter(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.Printer, UserOld, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Printer, User2, False))
                    ConvertFileStys(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.Stys, UserOld, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Stys, User2, False))
                    ConvertFileTemplate(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.Templates, UserOld, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Templates, User2, False))
                    ConvertFileSystemsLearn(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.Systems_Learn, UserOld, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Systems_Learn, User2, False))
                    ConvertFileSystemsTut(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.Systems_Tut, UserOld, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Systems_Tut, User2, False))
                    ConvertFileOptionsOpt(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.OptionsOpt_Theo, UserOld, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.OptionsOpt_Theo, User2, False))
                    ConvertFileOptionsOpt(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.OptionsOpt_LKG, UserOld, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.OptionsOpt_LKG, User2, False))
                    ConvertFileWinOpt(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.WinOpt, UserOld, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.WinOpt, User2, False))
                    If meintVSource >= genuVersion.V5 Then ConvertDataFiles(UserOld.Path(clsFile.Folder(meintVSource, clsFile.menuType.Wiki_)), User2.Path(clsFile.Folder(genuVersion.V5, clsFile.menuType.Wiki_)), clsFile.Suffix(meintVSource, clsFile.menuType.Wiki_), clsFile.Suffix(genuVersion.V5, clsFile.menuType.Wiki_), clsFile.FileName(meintVSource, clsFile.menuType.Wiki_), clsFile.FileName(genuVersion.V5, clsFile.menuType.Wiki_), genuFileListMode.None, Nothing, True)

                    picProgress.Visible = True
                    For intSystem = 0 To 13
                        ' The Style prefix is skipped among the personal settings; the call after
                        ' the loop converts the user's style folder with the ST suffix.
                        If intSystem = clsFileList.menuType.Style Then Continue For
                        ConvertDataFiles(UserOld.mstrPathDataSet, User2.mstrPathDataSet, gstrSUFFIX_SE(meintVSource), gstrSUFFIX_SE(genuVersion.V5), clsInstallInfo.FilePrefix(intSystem), clsInstallInfo.FilePrefix(intSystem), genuFileListMode.None, Nothing, True)
                    Next intSystem
                    Call ConvertDataFiles(UserOld.mstrPathDataSty, User2.mstrPathDataSty, gstrSUFFIX_ST(meintVSource), gstrSUFFIX_ST(genuVersion.V5), "", "", genuFileListMode.None, Nothing, True)
                    picProgress.Visible = False
                    modCommonFile.FolderCopy(UserOld.mstrPathDataMid, User2.mstrPathDataMid, False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, False, genuFileListMode.None, Nothing)
                    modCommonFile.FolderCopy(UserOld.mstrPathDataPic, User2.mstrPathDataPic, False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, False, genuFileListMode.None, Nothing)
                    modCommonFile.FolderCopy(UserOld.mstrPathDataWav, User2.mstrPathDataWav, False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, False, genuFileListMode.None, Nothing)
                End If
                If mblnCancelConvertData Then Exit For

                If BlnOfChk(chkPrivateTraining) Then
                    ' The one-entry list holds the results file name, so the ST pass at the end of
                    ' this block does not touch the results file. That file is merged by
                    ' ConvertFileResults instead.
                    ReDim strsetExcludeTrain(0) : strsetExcludeTrain(0) = clsFile.FileName(Me.meintVSource, clsFile.menuType.Results)
                    Dim strOldPath2 As String, strNewPath2 As String
                    strOldPath2 = modCommonFile.WithDirSep(modCommonFile.PathAndPath(UserOld.mstrPathMain, clsInstallInfo.FolderNameTrain(Me.meintVSource)))
                    strNewPath2 = modCommonFile.WithDirSep(modCommonFile.PathAndPath(User2.mstrPathMain, clsInstallInfo.FolderNameTrain(genuVersion.V5)))

                    picProgress.Visible = True
                    mStatus.SetTask(strNP & modMain.Ty("Lernergebnisse§08622§"), "")
                    ' Results are merged into an existing target file instead of being skipped.
                    ' This is the only import step here that changes a file that already exists.
                    ConvertFileResults(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.Results, UserOld, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Results, User2, False))
                    ConvertDataFiles(strOldPath2, strNewPath2, gstrSUFFIX_TR(Me.meintVSource), gstrSUFFIX_TR(genuVersion.V5), "", "", genuFileListMode.None, Nothing, True)
                    mStatus.SetTask(strNP & modMain.Ty("Tutorien und Trainings-Einstellungen§08623§"), "")
                    ConvertDataFiles(strOldPath2, strNewPath2, gstrSUFFIX_TF(Me.meintVSource), gstrSUFFIX_TF(genuVersion.V5), "", "", genuFileListMode.None, Nothing, True)
                    ConvertDataFiles(strOldPath2, strNewPath2, gstrSUFFIX_TO(Me.meintVSource), gstrSUFFIX_TO(genuVersion.V5), "", "", genuFileListMode.None, Nothing, True)
                    ConvertDataFiles(strOldPath2, strNewPath2, gstrSUFFIX_TT(Me.meintVSource), gstrSUFFIX_TT(genuVersion.V5), "", "", genuFileListMode.None, Nothing, True)
                    ConvertDataFiles(strOldPath2, strNewPath2, gstrSUFFIX_TP(Me.meintVSource), gstrSUFFIX_TP(genuVersion.V5), "", "", genuFileListMode.None, Nothing, True)
                    mStatus.SetTask(strNP & modMain.Ty("Gespeicherte Lektionen§08624§"), "")
                    ConvertDataFiles(strOldPath2, strNewPath2, gstrSUFFIX_TU(Me.meintVSource), gstrSUFFIX_TU(genuVersion.V5), "", "", genuFileListMode.None, Nothing, True)
                    ConvertDataFiles(strOldPath2, strNewPath2, gstrSUFFIX_TV(Me.meintVSource), gstrSUFFIX_TV(genuVersion.V5), "", "", genuFileListMode.None, Nothing, True)

                    ConvertDataFiles(strOldPath2, strNewPath2, gstrSUFFIX_ST(meintVSource), gstrSUFFIX_ST(genuVersion.V5), "", "", genuFileListMode.ExcludeList, strsetExcludeTrain, True)
                    picProgress.Visible = False
                End If
                If mblnCancelConvertData Then Exit For
            End If
        Next
' Reached after all stages or after a cancel. The controls are restored, and the message says
' whether the run finished or was cancelled.
ConvertDataExit:
        Call ConvertDataShowControls(False)
        Call modCommonControl.MousePointerDefault()
        If mblnCancelConvertData Then
            Call MsgBoxWithProgramTitle(Ty("Die Übertragung der Daten wurde abgebrochen.§08813§"), MsgBoxStyle.OkOnly)
        Else
            Call MsgBoxWithProgramTitle(Ty("Übertragung der Daten beendet.§08625§"), MsgBoxStyle.OkOnly)
        End If
    End Sub

    ''' <summary>
    ''' Switches the dialog between idle and running a data import. While running, both convert
    ''' buttons and Cancel are disabled, so a second run cannot start and Esc does nothing.
    ''' </summary>
    Private Sub ConvertDataShowControls(ByVal vblnInProgress As Boolean)
        lblConvertDataInfo.Visible = vblnInProgress
        mStatus.LabelVisible = vblnInProgress
        cmdConvertVoc.Enabled = Not vblnInProgress
        cmdConvertData.Enabled = Not vblnInProgress
        cmdCancel.Enabled = Not vblnInProgress
        cmdCancelConvertData.Visible = vblnInProgress
        If vblnInProgress Then Call modCommonControl.SecureSetFocus(tabConvert)
    End Sub

    ''' <summary>
    ''' Same as ConvertDataShowControls, but for a vocabulary run, with its own info label and
    ''' cancel button.
    ''' </summary>
    Private Sub ConvertVocShowControls(ByVal vblnInProgress As Boolean)
        lblConvertVocInfo.Visible = vblnInProgress
        mStatus.LabelVisible = vblnInProgress
        cmdConvertVoc.Enabled = Not vblnInProgress
        cmdConvertData.Enabled = Not vblnInProgress
        cmdCancel.Enabled = Not vblnInProgress
        cmdCancelConvertVoc.Visible = vblnInProgress
        If vblnInProgress Then Call modCommonControl.SecureSetFocus(tabConvert)
    End Sub


    ''' <summary>
    ''' Converts each vocabulary file in vstrOldPath and in its direct subfolders; deeper levels are
    ''' not visited. A subfolder keeps its name below vstrNewPath, and the file gets the current
    ''' suffix. Files whose target already exists are not converted but collected into one message.
    ''' A cancel request is acted on only by the caller, after the whole tree has been done.
    ''' </summary>
    Private Sub ConvertVocFolder(ByVal vstrOldPath As String, ByVal veintNewLocation As clsFile.menuLocation, ByVal vstrNewPath As String, ByVal vUser As clsUser, Optional ByVal veintFileListMode As genuFileListMode = genuFileListMode.None, Optional ByVal vstrFileList() As String = Nothing)
        Dim strFolderSource() As String, intFolderSource As Int32
        Dim strFiles() As String, strFile As String, strFileOf As String
        Dim strSubOfOld As String, strSubOfNew As String
        Dim strNP As String, strSub As String
        Dim strPathNewSub As String
        Dim objVF As clsVF
        Dim intExisting As Integer = 0
        Dim strExisting As New System.Text.StringBuilder  'Liste derjenigen VF, die nicht umgewandelt wurden, weil sie bereits existieren

        ' A trailing separator is added so that subfolder and file names can be appended directly.
        Call AddDirSep(vstrNewPath)
        If Not modCommonFile.PathExists(vstrOldPath) Then Exit Sub
      'For selected Path and each of its sub-folders:
        strFolderSource = IO.Directory.GetDirectories(vstrOldPath)
        ' Index -1 stands for the root folder itself, before the subfolders. For -1, strSub is "",
        ' so root files have relative names without a folder part.
        For intFolderSource = -1 To strFolderSource.Length - 1
            If intFolderSource = -1 Then
                strSubOfOld = vstrOldPath : strSub = "" : strPathNewSub = vstrNewPath
            Else
                strSubOfOld = strFolderSource(intFolderSource)
                strSub = modCommonFile.FolderOfPath(strSubOfOld)
                strPathNewSub = modCommonFile.WithDirSep(modCommonFile.PathAndPath(vstrNewPath, strSub))
            End If
          'Get all VF in selected Path and sub-folder:
            strFiles = modCommonFile.SecureGetFiles(strSubOfOld, "*" & gstrSUFFIX_VT(meintVSource))
            ' A folder whose listing returns Nothing is skipped, and the other folders are still
            ' processed.
            If strFiles Is Nothing Then Continue For
            For Each strFile In strFiles
                strFileOf = modCommonFile.FileOf(strFile)
                strNP = modCommonFile.PathAndFile(strSub, strFileOf)
                ' The filter gets the relative name, e.g. "Sub\Words.ext" for a file in subfolder
                ' Sub, so file lists must use that form.
                If modCommonFile.PerformActionOnFile(strNP, veintFileListMode, vstrFileList) Then
                    mStatus.SetFile(strSub & mstrVOC_FOLDER_FILE_SEP & strFileOf)
                    ' The old suffix is removed and the current one added, e.g. "Words" plus the
                    ' V4 suffix becomes "Words" plus the current suffix, in the matching new
                    ' subfolder.
                    strSubOfNew = modCommonFile.PathAndFile(strPathNewSub, modMain.WithSuffixVTCur(modCommonFile.NoSuffix(strFileOf, gstrSUFFIX_VT(meintVSource), False)))
                    ' Existing targets are listed comma-separated without suffix. Two clashes give
                    ' "Words, Sub\Verbs" and intExisting = 2.
                    If modCommonFile.FileExists(strSubOfNew) Then
                        If intExisting > 0 Then strExisting.Append(", ")
                        intExisting = intExisting + 1
                        strExisting.Append(modCommonFile.PathAndFile(strSub, modCommonFile.NoSuffix(strFileOf, gstrSUFFIX_VT(meintVSource), False)))
                    Else
                      'Load and convert vocabulary file:
                        objVF = New clsVF
                        ' Only a file that loads without error is saved. Its target folder tree is
                        ' created first, and the frame's file list is marked for refresh.
                        If objVF.LoadFile(meintVSource, mInstallInfoSource.LocationOfVocPath(strFile), strFile, True, False, vUser) = genuVFOpenError.None Then
                            modCommonFile.CreateDirTree(strSubOfNew, True)
                            Call objVF.SaveFile(veintNewLocation, strSubOfNew, vUser, False, False)
                            Call gfrmFrame.InvalidateFileList()
                            ' Conversion statistics go to the current user only when one is logged
                            ' in.
                            If gUser IsNot Nothing Then
                                gUser.mintConvertFiles += 1
                                gUser.mintConvertVocs += objVF.mintNVoc
                            End If
                        End If
                        If objVF IsNot Nothing Then
                            objVF.Clear()
                            objVF.Dispose()
                        End If
                        ' Gives the cancel button and the UI a chance to run after each converted
                        ' file.
                        Call modCommonControl.DoEvents(modCommonControl.genuDoEventsReason.LongLoopGetCancel)
                    End If
                End If
            Next
        Next
        If intExisting > 0 Then ShowExistingMsg(intExisting, strExisting.ToString)
    End Sub

    ''' <summary>
    ''' Builds one message for all files that were not converted. One file is named in a single
    ''' sentence, more are counted and listed after a blank line, and two hints about the old
    ''' version's supplied files are appended.
    ''' </summary>
    Private Sub ShowExistingMsg(ByVal vintNExisting As Integer, ByVal vstrExistingFiles As String)
        Dim strFiles As String
        'Assemble message for non-converted VF:
        If vintNExisting = 1 Then
            strFiles = modCommonVar.Tx(modMain.Ty("Die Datei '~1' konnte nicht umgewandelt werden, weil eine gleichnamige Datei bereits existiert.§08626§"), vstrExistingFiles)
        Else
            strFiles = modCommonVar.Tx(modMain.Ty("Folgende ~1 Dateien konnten nicht umgewandelt werden, weil bereits gleichnamige Dateien existieren:§08627§"), modCommonVar.CultStr(vintNExisting)) & vbNewLine & vbNewLine & vstrExistingFiles
        End If
        Call MsgBoxWithProgramTitle(strFiles & vbNewLine & vbNewLine & _
                                modCommonVar.Tx(modMain.Ty("Hinweis: Die in der aktuellen Version mitgelieferten V+dateien sollten *nicht* durch ältere, aus Version ~1 importierte Dateien ersetzt werden.§08628§"), clsInstallInfo.MainVersionString(meintVSource)) & " " & _
                                modCommonVar.Tx(modMain.Ty("Wenn Sie Ihre persönlichen Lernergebnisse übertragen, können Sie unmittelbar mit den neuen Dateien weiterarbeiten, ohne dass Sie die in Version ~1 mitgelieferten V+dateien importieren müssen!§08629§"), clsInstallInfo.MainVersionString(meintVSource)), MsgBoxStyle.OkOnly)
    End Sub

    ''' <summary>
    ''' Converts every file named vstrFilePrefixVSource*vstrSuffixVSource in vstrOldPath into
    ''' vstrNewPath. The new name uses the destination suffix and prefix; for V4 media files a known
    ''' collection name is replaced. A file whose target already exists is skipped, and so is a
    ''' media file already present in the installed media folder. The converter is chosen by suffix
    ''' and, for settings files, by prefix. vblnCopyIt matters only for media data files.
    ''' </summary>
    Private Sub ConvertDataFiles(ByVal vstrOldPath As String, ByVal vstrNewPath As String, ByVal vstrSuffixVSource As String, ByVal vstrSuffixVDest As String, ByVal vstrFilePrefixVSource As String, ByVal vstrFilePrefixVDest As String, Optional ByVal veintFileListMode As genuFileListMode = genuFileListMode.None, Optional ByVal vstrFileList() As String = Nothing, Optional ByVal vblnCopyIt As Boolean = True)
        Dim strFiles() As String, intFiles As Int32, strFile As String, strFileOf As String
        Dim strFileNewOf As String, strFileNew As String

        ' Both paths get a trailing separator; a missing source folder ends the call without
        ' output.
        Call AddDirSep(vstrOldPath) : Call AddDirSep(vstrNewPath)
        If Not modCommonFile.PathExists(vstrOldPath) Then Exit Sub
        strFiles = modCommonFile.SecureGetFiles(vstrOldPath, vstrFilePrefixVSource & "*" & vstrSuffixVSource)
        If strFiles IsNot Nothing Then
            ' Nothing to do for an empty folder; the progress bar is left as it is.
            If strFiles.Length = 0 Then Exit Sub
            For intFiles = 0 To strFiles.Length() - 1
                ' Progress is shown before the file is handled: with 4 files the values are 0, 25,
                ' 50 and 75, and 100 is set after the loop.
                mStatus.mProgress.Value = CDbl(intFiles) / CDbl(strFiles.Length) * 100
                strFile = strFiles(intFiles)
                ' Checked before each file, so a cancel stops this folder at once and leaves the
                ' remaining files unconverted.
                If mblnCancelConvertData Then Exit For
                strFileOf = modCommonFile.FileOf(strFile)
                ' The filter sees only the bare file name. With RestrictToList only names in
                ' vstrFileList are processed, with ExcludeList they are skipped.
                If modCommonFile.PerformActionOnFile(strFileOf, veintFileListMode, vstrFileList) Then
                    mStatus.SetFile(strFileOf)
                    Call modCommonControl.DoEvents(modCommonControl.genuDoEventsReason.LongLoopGetCancel)
                    Select Case vstrSuffixVSource
                        ' Renaming applies only to MI and MD files of a V4 source. Other suffixes
                        ' and V5 media just change suffix.
                        Case gstrSUFFIX_MI(meintVSource), gstrSUFFIX_MD(meintVSource)
                            If meintVSource = genuVersion.V4 Then
                                strFileNewOf = modCommonFile.NoSuffix(strFileOf, vstrSuffixVSource, False)
                                ' A base name matching none of the six collection names keeps its
                                ' name, and WithSuffix below adds the destination suffix. A
                                ' matched name is replaced by the name SuggestName builds for the
                                ' same language, full or demo source and _ws variant.
                                Select Case strFileNewOf
                                    Case mstrAUDIO_HBO_BWHEB_V3
                                        strFileNewOf = clsMediaCollInfo.SuggestName(genuMT.Aud, clsISOLang.OldHebrew, genuVersion.V3, clsInstallInfo.menuProduct.VocTh, clsMediaCollInfo.menuSource.Full, True, False, False)
                                    Case mstrAUDIO_GRC_BWGRK_V3
                                        strFileNewOf = clsMediaCollInfo.SuggestName(genuMT.Aud, clsISOLang.OldGreek, genuVersion.V3, clsInstallInfo.menuProduct.VocTh, clsMediaCollInfo.menuSource.Full, True, False, False)
                                    Case mstrAUDIO_HBO_BWHEB_V3_DEMO
                                        strFileNewOf = clsMediaCollInfo.SuggestName(genuMT.Aud, clsISOLang.OldHebrew, genuVersion.V3, clsInstallInfo.menuProduct.VocTh, clsMediaCollInfo.menuSource.Demo, True, False, False)
                                    Case mstrAUDIO_GRC_BWGRK_V3_DEMO
                                        strFileNewOf = clsMediaCollInfo.SuggestName(genuMT.Aud, clsISOLang.OldGreek, genuVersion.V3, clsInstallInfo.menuProduct.VocTh, clsMediaCollInfo.menuSource.Demo, True, False, False)
                                    Case mstrAUDIO_HBO_BWHEB_V3_DEMO_WS
                                        strFileNewOf = clsMediaCollInfo.SuggestName(genuMT.Aud, clsISOLang.OldHebrew, genuVersion.V3, clsInstallInfo.menuProduct.VocTh, clsMediaCollInfo.menuSource.Demo, True, True, False)
                                    Case mstrAUDIO_GRC_BWGRK_V3_DEMO_WS
                                        strFileNewOf = clsMediaCollInfo.SuggestName(genuMT.Aud, clsISOLang.OldGreek, genuVersion.V3, clsInstallInfo.menuProduct.VocTh, clsMediaCollInfo.menuSource.Demo, True, True, False)
                                End Select
                                strFileNewOf = modCommonFile.WithSuffix(strFileNewOf, vstrSuffixVDest)
                            Else
                                strFileNewOf = modCommonFile.ChangeSuffix(strFileOf, vstrSuffixVSource, vstrSuffixVDest)
                            End If

                        Case Else
                            strFileNewOf = modCommonFile.ChangeSuffix(strFileOf, vstrSuffixVSource, vstrSuffixVDest)
                    End Select
                    ' Swaps the prefix: NoPrefix strips the source prefix and the destination
                    ' prefix is put in front. With "" for both, the name is unchanged. With the
                    ' Colors_ file names of V4 and V5, the old colour file name is replaced by the
                    ' new one.
                    strFileNewOf = vstrFilePrefixVDest & modCommonFile.NoPrefix(strFileNewOf, vstrFilePrefixVSource, False)
                    strFileNew = modCommonFile.PathAndFile(vstrNewPath, strFileNewOf)
                    ' An existing target is never overwritten by this method.
                    If modCommonFile.FileExists(strFileNew) Then
                      'File exists, do nothing
                    Else
                        Select Case vstrSuffixVSource
                            ' Media files already present in the installed media folder of the
                            ' current installation are skipped without conversion.
                            Case gstrSUFFIX_MI(meintVSource), gstrSUFFIX_MD(meintVSource)
                              'Do not convert media files that are already installed:
                                If modCommonFile.FileExists(gInstallInfo.PathInstalled(clsFile.menuFolder.Media), strFileNewOf) Then Continue For

                        End Select
                      'Convert file by type
                        Select Case vstrSuffixVSource
                            ' Training files are chosen by suffix. TU and TV files both go through
                            ' the unit-options converter.
                            Case gstrSUFFIX_TO(meintVSource)
                                Call ConvertTrainingFileUserOpt(strFile, strFileNew)
                            Case gstrSUFFIX_TT(meintVSource)
                                Call ConvertTrainingTutorial(strFile, strFileNew)
                            Case gstrSUFFIX_TR(meintVSource)
                                Call ConvertTrainingResults(strFile, strFileNew)
                            Case gstrSUFFIX_TU(meintVSource), gstrSUFFIX_TV(meintVSource)
                                Call ConvertTrainingUnitOpt(strFile, strFileNew)
                            Case gstrSUFFIX_TF(meintVSource)
                                Call ConvertTrainingFilterSorts(strFile, strFileNew)
                            Case gstrSUFFIX_TP(meintVSource)
                                Call ConvertTrainingTutResults(strFile, strFileNew)
                            Case gstrSUFFIX_MI(meintVSource)
                                Call ConvertMediaIndex(strFile, strFileNew)
                            Case gstrSUFFIX_MD(meintVSource)
                                Call ConvertMediaData(strFile, strFileNew, vblnCopyIt)
                          'Settings files
                            Case gstrSUFFIX_SE(meintVSource), gstrSUFFIX_ST(meintVSource), gstrSUFFIX_DT(meintVSource)
                                ' For settings suffixes the prefix passed by the caller decides
                                ' the converter. The Colors_ and Wiki_ file names act as prefixes
                                ' here, and any other prefix is reported as unexpected.
                                Select Case vstrFilePrefixVSource
                                    Case clsInstallInfo.FilePrefix(clsFileList.menuType.ExportAudio)
                                        Call ConvertSetExportAudio(strFile, strFileNew)
                                    Case clsInstallInfo.FilePrefix(clsFileList.menuType.ExportMedia)
                                        Call ConvertSetExportMedia(strFile, strFileNew)
                                    Case clsInstallInfo.FilePrefix(clsFileList.menuType.ExportText)
                                        Call ConvertSetExportText(strFile, strFileNew)
                                    Case clsInstallInfo.FilePrefix(clsFileList.menuType.ExportVoc)
                                        Call ConvertSetExportVoc(strFile, strFileNew)
                                    Case clsInstallInfo.FilePrefix(clsFileList.menuType.ExportSwap)
                                        Call ConvertSetExportSwap(strFile, strFileNew)
                                    Case clsInstallInfo.FilePrefix(clsFileList.menuType.ExportPic)
                                        Call ConvertSetExportPic(strFile, strFileNew)
                                    Case clsInstallInfo.FilePrefix(clsFileList.menuType.ImportText)
                                        Call ConvertSetImportText(strFile, strFileNew)
                                    Case clsInstallInfo.FilePrefix(clsFileList.menuType.PrintCard)
                                        Call ConvertSetPrintCard(strFile, strFileNew)
                                    Case clsInstallInfo.FilePrefix(clsFileList.menuType.PrintCross)
                                        Call ConvertSetPrintCross(strFile, strFileNew)
                                    Case clsInstallInfo.FilePrefix(clsFileList.menuType.PrintList)
                                        Call ConvertSetPrintList(strFile, strFileNew)
                                    Case clsInstallInfo.FilePrefix(clsFileList.menuType.PrintSearch)
                                        Call ConvertSetPrintCross(strFile, strFileNew)
                                    Case clsInstallInfo.FilePrefix(clsFileList.menuType.PrintDoc_Results)
                                        Call ConvertSetPrintDoc(strFile, strFileNew)
                                    Case clsInstallInfo.FilePrefix(clsFileList.menuType.Style)
                                        Call ConvertStysFile(strFile, strFileNew)
                                    Case clsInstallInfo.FilePrefix(clsFileList.menuType.DBTable)
                                        Call ConvertSetDBTable(strFile, strFileNew)
                                    Case clsFile.FileName(meintVSource, clsFile.menuType.Colors_)
                                        Call ConvertCfgColors(strFile, strFileNew)
                                    Case clsFile.FileName(meintVSource, clsFile.menuType.Wiki_)
                                        Call ConvertWiki(strFile, strFileNew)
                                    Case Else
                                        Call UnexpectedCase("")
                                End Select
                            Case Else
                                Call UnexpectedCase("")

                        End Select
                    End If
                End If
            Next intFiles
            mStatus.mProgress.Value = 100
        End If
    End Sub

    ''' <summary>
    ''' Like the converters below it, this one loads with the source version and saves only when
    ''' Load returns genuError.None, so a file that fails to load leaves no target file behind.
    ''' </summary>
    Private Sub ConvertTrainingFileUserOpt(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        Dim objLOLang As New clsVFUserOpt
        If objLOLang.Load(meintVSource, vstrOldPathFile) = genuError.None Then Call objLOLang.Save(vstrNewPathFile)
        objLOLang.Dispose()
    End Sub

    Private Sub ConvertTrainingTutorial(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        ' The tutorial is built with clsTutor.mintNTrait traits before it loads.
        Dim TT As New clsTutorial(Nothing, clsTutor.mintNTrait, Nothing)
        If TT.Load(meintVSource, vstrOldPathFile) = genuError.None Then Call TT.Save(vstrNewPathFile)
    End Sub

    Private Sub ConvertTrainingResults(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        Dim objLR As New clsResults_OLD
        If objLR.Load(meintVSource, vstrOldPathFile, 0) = genuError.None Then Call objLR.Save(vstrNewPathFile, Nothing)
        objLR.Dispose()
    End Sub

    Private Sub ConvertTrainingUnitOpt(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        ' A fresh tutorial object is passed to both Load and Save of the unit options, so both
        ' calls work with the same context.
        Dim objLL As New clsUnitOpt, TT As New clsTutorial(Nothing, clsTutor.mintNTrait, Nothing)
        If objLL.Load(meintVSource, vstrOldPathFile, TT) = genuError.None Then Call objLL.Save(vstrNewPathFile, TT, False)
        objLL.Dispose()
    End Sub

    Private Sub ConvertTrainingFilterSorts(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        Dim objVoc As New clsVocIDItems(Of clsFilterSort)
        If objVoc.Load(meintVSource, vstrOldPathFile) = genuError.None Then Call objVoc.Save(vstrNewPathFile)
        objVoc.Dispose()
    End Sub

    Private Sub ConvertTrainingTutResults(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        Dim objVoc As New clsVocIDItems(Of clsTutResult)
        If objVoc.Load(meintVSource, vstrOldPathFile) = genuError.None Then Call objVoc.Save(vstrNewPathFile)
        objVoc.Dispose()
    End Sub

    Private Sub ConvertMediaIndex(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        ' The collection is opened from the old path without the MI suffix. If its index could not
        ' be loaded the object is disposed and nothing is written.
        Dim objCD As New clsMediaColl(clsVF.menuAuthorType.Unknown, meintVSource, modCommonFile.NoSuffix(vstrOldPathFile, gstrSUFFIX_MI(meintVSource), False), True)
        If Not objCD.IndexLoaded Then objCD.Dispose() : Exit Sub
        ' Only the six V4 collection names get Unicode conversion: the HBO names with the old
        ' Hebrew encoding, the GRC names with the old Greek encoding.
        If meintVSource = genuVersion.V4 Then
            Select Case modCommonFile.NoSuffix(modCommonFile.FileOf(vstrOldPathFile), gstrSUFFIX_MI(meintVSource), False)
                Case mstrAUDIO_HBO_BWHEB_V3, mstrAUDIO_HBO_BWHEB_V3_DEMO, mstrAUDIO_HBO_BWHEB_V3_DEMO_WS
                    Call objCD.ConvertToUnicode(clsISOLang.OldHebrew_BWHEB_OLD)
                Case mstrAUDIO_GRC_BWGRK_V3, mstrAUDIO_GRC_BWGRK_V3_DEMO, mstrAUDIO_GRC_BWGRK_V3_DEMO_WS
                    Call objCD.ConvertToUnicode(clsISOLang.OldGreek_BWGRK_OLD)
            End Select
        End If
        ' Saving and disposing happen in one call, so no separate Dispose follows.
        Call objCD.SaveIndexAsAndDispose(vstrNewPathFile)
    End Sub

    Private Sub ConvertMediaData(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String, ByVal vblnCopyIt As Boolean)
        ' Nothing happens if the source is missing or the target already exists.
        If Not modCommonFile.FileExists(vstrOldPathFile) Or modCommonFile.FileExists(vstrNewPathFile) Then Exit Sub
        Try
            ' vblnCopyIt True copies and keeps the original; False moves it. Any exception is
            ' swallowed, so one locked or failing file does not stop the run.
            If vblnCopyIt Then System.IO.File.Copy(vstrOldPathFile, vstrNewPathFile) Else System.IO.File.Move(vstrOldPathFile, vstrNewPathFile)
        Catch ex As Exception
          'Ignore it
        End Try
    End Sub

    ''' <summary>
    ''' The ConvertSet* converters below share one pattern: create an options object, load the old
    ''' file with the source version, save on success, then dispose.
    ''' </summary>
    Private Sub ConvertSetPrintCard(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        Dim D2 As New clsPrintCardOpt
        If D2.Load(meintVSource, vstrOldPathFile) = genuError.None Then Call D2.Save(vstrNewPathFile)
        D2.Dispose()
    End Sub

    Private Sub ConvertSetPrintList(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        Dim D2 As New clsPrintListOpt
        If D2.Load(meintVSource, vstrOldPathFile) = genuError.None Then Call D2.Save(vstrNewPathFile)
        D2.Dispose()
    End Sub

    Private Sub ConvertSetPrintCross(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        Dim D2 As New clsPrintCrossOpt
        If D2.Load(meintVSource, vstrOldPathFile) = genuError.None Then Call D2.Save(vstrNewPathFile)
        D2.Dispose()
    End Sub

    Private Sub ConvertSetPrintDoc(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        Dim D2 As New clsPrintDocOpt
        If D2.Load(meintVSource, vstrOldPathFile) = genuError.None Then Call D2.Save(vstrNewPathFile)
        D2.Dispose()
    End Sub

    Private Sub ConvertStysFile(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        Dim Sty As New clsStys
        ' The True argument and the plain path string differ from the clsFile-based converters;
        ' Save is still called only when Load succeeds.
        If Sty.Load(meintVSource, True, vstrOldPathFile, False) = genuError.None Then Call Sty.Save(vstrNewPathFile)
        Sty.Dispose()
    End Sub

    Private Sub ConvertSetImportText(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        Dim D2 As New clsTextImportOpt
        If D2.Load(meintVSource, vstrOldPathFile) = genuError.None Then Call D2.Save(vstrNewPathFile)
        D2.Dispose()
    End Sub

    Private Sub ConvertSetExportAudio(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        ' The two export-option classes here are built with Nothing as their only argument.
        Dim D2 As New clsSmartAudioOpt(Nothing)
        If D2.Load(meintVSource, vstrOldPathFile) = genuError.None Then Call D2.Save(vstrNewPathFile)
        D2.Dispose()
    End Sub

    Private Sub ConvertSetExportPic(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        Dim D2 As New clsSmartMobileOpt(Nothing)
        If D2.Load(meintVSource, vstrOldPathFile) = genuError.None Then Call D2.Save(vstrNewPathFile)
        D2.Dispose()
    End Sub

    Private Sub ConvertSetExportMedia(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        Dim D2 As New clsCompileMediaOpt
        If D2.Load(meintVSource, vstrOldPathFile) = genuError.None Then Call D2.Save(vstrNewPathFile)
        D2.Dispose()
    End Sub

    Private Sub ConvertSetExportText(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        Dim D2 As New clsTextExportOpt
        If D2.Load(meintVSource, vstrOldPathFile) = genuError.None Then Call D2.Save(vstrNewPathFile)
        D2.Dispose()
    End Sub

    Private Sub ConvertSetExportVoc(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        Dim D2 As New clsExportDBOpt
        If D2.Load(meintVSource, vstrOldPathFile) = genuError.None Then Call D2.Save(vstrNewPathFile)
        D2.Dispose()
    End Sub

    Private Sub ConvertSetExportSwap(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        Dim D2 As New clsExportSwapOpt
        If D2.Load(meintVSource, vstrOldPathFile) = genuError.None Then Call D2.Save(vstrNewPathFile)
        D2.Dispose()
    End Sub

    Private Sub ConvertSetDBTable(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        Dim D2 As New clsDBTableOpt
        If D2.Load(meintVSource, vstrOldPathFile) = genuError.None Then Call D2.Save(vstrNewPathFile)
        D2.Dispose()
    End Sub

    'Color definitions
    Private Sub ConvertCfgColors(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        ' A missing colour file is skipped before any object is created.
        If Not modCommonFile.FileExists(vstrOldPathFile) Then Exit Sub
        Dim Colors As New clsColors
        If Colors.Load(meintVSource, True, vstrOldPathFile) = genuError.None Then Call Colors.Save(vstrNewPathFile)
        Colors.Dispose()
    End Sub

    'List of web references
    Private Sub ConvertWiki(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
        If Not modCommonFile.FileExists(vstrOldPathFile) Then Exit Sub
        ' The constructor reads the file itself. Save runs only if the loaded list is valid,
        ' otherwise nothing is written.
        Dim Wiki As New clsWikiRef(Nothing, clsWikiRef.menuType.UserGenerated, vstrOldPathFile, clsFile.menuLocation.NotFound)
        If Wiki.IsValid Then Call Wiki.Save(vstrNewPathFile)
    End Sub

    ''' <summary>
    ''' The ConvertFile* methods take clsFile objects, run only when the source exists, and save
    ''' only after a load that returns genuError.None. DirStyles takes its load version from
    ''' mInstallInfoSource instead of meintVSource.
    ''' </summary>
    Private Sub ConvertFileDirStyles(ByVal vFileSource As clsFile, ByVal vFileDest As clsFile)
        If vFileSource.Exists Then
            Dim DS As New clsDirStyles(clsChapDirs.menuDirType.ChapDir, False)
            If DS.Load(mInstallInfoSource.meintVersion, False, vFileSource, Nothing) = genuError.None Then Call DS.Save(vFileDest)
        End If
    End Sub

    Private Sub ConvertFileLangInfos(ByVal vFileSource As clsFile, ByVal vFileDest As clsFile)
        If vFileSource.Exists Then
            Dim LL As New clsLangInfos
            If LL.Load(meintVSource, False, vFileSource) = genuError.None Then Call LL.Save(vFileDest)
        End If
    End Sub

    Private Sub ConvertFilePuzzleChars(ByVal vFileSource As clsFile, ByVal vFileDest As clsFile)
        If vFileSource.Exists Then
            Dim P2 As New clsPuzzleChars
            If P2.Load(meintVSource, False, vFileSource) = genuError.None Then Call P2.Save(vFileDest)
        End If
    End Sub

    Private Sub ConvertFileSpellWrong(ByVal vFileSource As clsFile, ByVal vFileDest As clsFile)
        If vFileSource.Exists Then
            Dim D2 As New clsSpellWrong
            If D2.Load(meintVSource, False, vFileSource) = genuError.None Then Call D2.Save(vFileDest)
        End If
    End Sub

    Private Sub ConvertFileTrainDef(ByVal vFileSource As clsFile, ByVal vFileDest As clsFile)
        If vFileSource.Exists Then
            Dim D2 As New clsTrainDef
            If D2.Load(meintVSource, False, vFileSource) = genuError.None Then Call D2.Save(vFileDest)
        End If
    End Sub

    Private Sub ConvertFileTutor(ByVal vFileSource As clsFile, ByVal vFileDest As clsFile)
        If vFileSource.Exists Then
            Dim T2 As New clsTutor
            If clsTutor.Load(meintVSource, False, vFileSource) = genuError.None Then Call clsTutor.Save(vFileDest)
        End If
    End Sub

    Private Sub ConvertFilePrinter(ByVal vFileSource As clsFile, ByVal vFileDest As clsFile)
        If vFileSource.Exists Then
            Dim P2 As New clsPrinter
            ' Some converters save to vFileDest.PathFile while others pass the clsFile itself,
            ' depending on the Save signature of each class.
            If P2.Load(meintVSource, True, vFileSource) = genuError.None Then Call P2.Save(vFileDest.PathFile)
        End If
    End Sub

    Private Sub ConvertFileStys(ByVal vFileSource As clsFile, ByVal vFileDest As clsFile)
        If vFileSource.Exists Then
            Dim Sty As New clsStys
            If Sty.Load(meintVSource, True, vFileSource.PathFile, False) = genuError.None Then Call Sty.Save(vFileDest.PathFile)
            Sty.Dispose()
        End If
    End Sub

    Private Sub ConvertFileTemplate(ByVal vFileSource As clsFile, ByVal vFileDest As clsFile)
        If vFileSource.Exists Then
            Dim D2 As New clsTemplates
            If D2.Load(meintVSource, True, vFileSource) = genuError.None Then Call D2.Save(vFileDest.PathFile)
        End If
    End Sub

    Private Sub ConvertFileSystemsLearn(ByVal vFileSource As clsFile, ByVal vFileDest As clsFile)
        If vFileSource.Exists Then
            Dim L2 As New clsSystems(clsSystems.menuType.Learn)
            If L2.Load(meintVSource, True, vFileSource.PathFile) = genuError.None Then Call L2.Save(vFileDest.PathFile)
        End If
    End Sub

    Private Sub ConvertFileSystemsTut(ByVal vFileSource As clsFile, ByVal vFileDest As clsFile)
        If vFileSource.Exists Then
            Dim T2 As New clsSystems(clsSystems.menuType.Tut)
            If T2.Load(meintVSource, True, vFileSource.PathFile) = genuError.None Then Call T2.Save(vFileDest.PathFile)
        End If
    End Sub

    ''' <summary>
    ''' Options loading also takes the global colour object gColors.
    ''' </summary>
    Private Sub ConvertFileOptionsOpt(ByVal vFileSource As clsFile, ByVal vFileDest As clsFile)
        If vFileSource.Exists Then
            Dim D2 As New clsOptionsOpt
            If D2.Load(meintVSource, gColors, vFileSource) = genuError.None Then Call D2.Save(vFileDest)
            D2.Dispose()
        End If
    End Sub

    Private Sub ConvertFileWinOpt(ByVal vFileSource As clsFile, ByVal vFileDest As clsFile)
        If vFileSource.Exists Then
            Dim D2 As New clsWinOpt
            If D2.Load(meintVSource, vFileSource) = genuError.None Then Call D2.Save(vFileDest.PathFile)
            D2.Dispose()
        End If
    End Sub

    Private Sub ConvertFileDefaultUILang(ByVal vFileSource As clsFile, ByVal vFileDest As clsFile)
        If vFileSource.Exists Then
            Dim D2 As New clsDefaultUILang
            If D2.Load(meintVSource, vFileSource) = genuError.None Then Call D2.Save(vFileDest.PathFile)
        End If
    End Sub

    ''' <summary>
    ''' Converts the training results file. When no target exists the source is saved as it is.
    ''' Otherwise each source entry is compared with the target entry found by the same hash. More
    ''' units wins; equal units fall back to the later LastLearned. Source 5 units against target 3
    ''' is copied, 3 against 5 keeps the target, and 4 against 4 keeps the entry with the later
    ''' date.
    ''' </summary>
    Private Sub ConvertFileResults(ByVal vFileSource As clsFile, ByVal vFileDest As clsFile)

        If Not vFileSource.Exists Then Exit Sub
        Dim colRSource As New clsHashItems(Of clsTrainResult)
        ' The load result is not checked, so a source that fails to load still leads to a save of
        ' whatever the collection holds.
        colRSource.Load(meintVSource, vFileSource.PathFile)
        If vFileDest.Exists = False Then
            colRSource.Save(vFileDest.PathFile)
            colRSource.Dispose()
        Else
            'File exists: Upgrade existing information:
            Dim colRDest As New clsHashItems(Of clsTrainResult), intres As Integer
            ' The existing target is read as V5, since it was written by the current version.
            colRDest.Load(genuVersion.V5, vFileDest.PathFile)
            ' Items are indexed from 1 to Count.
            For intres = 1 To colRSource.Count
                Dim R As clsTrainResult = colRSource.ItemOfIndex(intres)
                Dim RDest As clsTrainResult = colRDest.ItemOfHash(R.mintHash, True)
                ' CopyFrom is called with False on the target entry, so the entry object in
                ' colRDest is updated in place and then saved with the rest.
                If RDest.Units < R.Units Then
                    RDest.CopyFrom(R, False)
                ElseIf RDest.Units = R.Units Then
                    If RDest.LastLearned < R.LastLearned Then RDest.CopyFrom(R, False)
                End If
            Next
            colRDest.Save(vFileDest.PathFile)
            colRDest.Dispose()
            colRSource.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' The account's user file is loaded in the old format and saved at the current installation's
    ''' path for the same shortcut.
    ''' </summary>
    Private Sub ConvertUser(ByVal vFileSource As clsFile, ByVal vFileDest As clsFile)
        If vFileSource.Exists Then
            Dim User As New clsUser(modMain.gInstallInfo)
            If User.Load(meintVSource, vFileSource.PathFile, False) = genuError.None Then Call User.Save(vFileDest.PathFile)
            User.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Converts the ticked entries of lstVoc into the vocabulary folder of the current
    ''' installation, in the common or personal location. Each processed entry is unticked, existing
    ''' targets are reported together, and a count of successes is shown at the end. The loop stops
    ''' after the current file when cancel is pressed.
    ''' </summary>
    Private Sub cmdConvertVoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConvertVoc.Click
        Dim intFiles As Int32
        Dim strFile As String, strVocFilePath As String, strVocFileCur As String
        Dim eintPathVoc As clsFile.menuLocation
        Dim strFilesSuccess As String
        Dim objVF As clsVF = Nothing
        Dim blnVFLoaded As Boolean, eintOldLoc As clsFile.menuLocation

        ' Nothing happens unless gAccess.Convert_Allow permits conversion for this source version.
        If Not gAccess.Convert_Allow(meintVSource, True) Then Exit Sub
        ' An empty list and a list with nothing ticked each stop the run with their own message
        ' before any control changes.
        If lstVoc.Items.Count = 0 Then Call MsgBoxWithProgramTitle(Ty("In dem von Ihnen eingestellten Verzeichnis konnten keine V+dateien gefunden werden!§08630§"), MsgBoxStyle.OkOnly) : Exit Sub
        Dim intNSelected As Integer = modCommonControl.LstCheckedCount(Me.lstVoc)
        If intNSelected <= 0 Then Call MsgBoxWithProgramTitle(Ty("Bitte markieren Sie die V+dateien, die Sie übertragen möchten!§08631§"), MsgBoxStyle.OkOnly) : Exit Sub

        Call ConvertVocShowControls(True)
        mblnCancelConvertVoc = False
        cmdCancelConvertVoc.Text = Ty("&Abbrechen§08632§")
        Call mStatus.SetTask("", "")
        Call modCommonControl.DoEvents(modCommonControl.genuDoEventsReason.LongLoopGetCancel)

        'Convert selected VFs:
        Dim intVF As Integer = 0, intNExisting As Integer = 0
        Dim strExisting As New System.Text.StringBuilder 'List of VFs not converted because they already exist

        ' The progress bar is shown here, but the loop itself only updates the file caption, which
        ' counts up as "name (1 / 3)", "name (2 / 3)" and so on.
        mStatus.ProgressVisible = True
        For intFiles = 0 To lstVoc.Items.Count() - 1
            If lstVoc.GetItemChecked(intFiles) = False Then Continue For

            'Get details of VF to be converted:
            strFile = modCommonVar.ObjStr(lstVoc.Items(intFiles), "", "")
            Call mStatus.SetFile(modCommonVar.Tx("~1 (~2 / ~3)", strFile, modCommonVar.CultStr(intVF + 1), modCommonVar.CultStr(intNSelected)))
            ' The list text becomes a relative path, e.g. "Sub: Words" becomes "Sub\Words", and
            ' the old suffix is appended below.
            strFile = modCommonVar.SReplace(strFile, mstrVOC_FOLDER_FILE_SEP, modCommonFile.DirSep(), False)
            blnVFLoaded = False
            strVocFilePath = modCommonFile.PathAndFile(mstrVocPath, strFile & gstrSUFFIX_VT(meintVSource))
            ' Files go to the common location when Public is selected or when no user is logged
            ' in; otherwise to the current user's personal folder.
            If BlnOfOpt(optPublicVF) Or gUser Is Nothing Then eintPathVoc = clsFile.menuLocation.Common Else eintPathVoc = clsFile.menuLocation.Personal
            ' Without an old installation the source is treated as personal; otherwise the old
            ' installation decides from the file's path.
            If mInstallInfoSource Is Nothing Then eintOldLoc = clsFile.menuLocation.Personal Else eintOldLoc = mInstallInfoSource.LocationOfVocPath(strVocFilePath)

            'Create new path+file:
            strVocFileCur = modMain.WithSuffixVTCur(strFile)
            ' A name without a folder part came from the root of the list. The file is loaded now
            ' so that its Folder caption can be used as the subfolder, e.g. "Words" becomes
            ' "<Caption>\Words" with the current suffix.
            If InStr(strVocFileCur, modCommonFile.DirSep()) = 0 Then
              'Keep Subfolder name in file name like in audio collections:
                objVF = New clsVF
                If objVF.LoadFile(meintVSource, eintOldLoc, strVocFilePath, True, False, gUser) <> genuVFOpenError.None Then GoTo VocContinue
                blnVFLoaded = True
                strVocFileCur = modCommonFile.PathAndFile(objVF.Folder.Caption, strVocFileCur)
            End If

            'Get path of new file:
            strVocFileCur = modCommonFile.PathAndFile(gInstallInfo.Path(eintPathVoc, clsFile.menuFolder.Voc, gUser), strVocFileCur)
            ' The existing target keeps its content, and the entry is added to the clash list
            ' shown after the loop.
            If modCommonFile.FileExists(strVocFileCur) Then
              'File exists already, do not convert
                If intNExisting > 0 Then strExisting.Append(", ")
                intNExisting = intNExisting + 1
                strExisting.Append(strFile)
            Else
              'Import data from old file location if not yet loaded:
                If blnVFLoaded = False Then
                    ' Files that already had a folder part are loaded only here, after the
                    ' existence check, so a clash costs no load.
                    objVF = New clsVF
                    If objVF.LoadFile(meintVSource, eintOldLoc, strVocFilePath, True, False, gUser) <> genuVFOpenError.None Then GoTo VocContinue
                End If
                ' The target folder tree is created before saving.
                modCommonFile.CreateDirTree(strVocFileCur, True)
                Call objVF.SaveFile(eintPathVoc, strVocFileCur, gUser, False, False)
                Call gfrmFrame.InvalidateFileList()
                intVF = intVF + 1
                If gUser IsNot Nothing Then
                    gUser.mintConvertFiles += 1
                    gUser.mintConvertVocs += objVF.mintNVoc
                End If
            End If
' Every processed entry is unticked, including clashes and failed loads, so running again after a
' cancel continues with the untouched entries.
VocContinue:
            Call lstVoc.SetItemChecked(intFiles, False)
            If objVF IsNot Nothing Then
                objVF.Clear()
                objVF.Dispose()
            End If
            ' Cancel is checked only after the current file has been finished and released.
            If mblnCancelConvertVoc Then Exit For
        Next
        mStatus.mProgress.Value = 100
        Call ConvertVocShowControls(False)
        Call mStatus.SetTask("", "")
        mStatus.ProgressVisible = False
        ' The clash message comes before the success message.
        If intNExisting > 0 Then ShowExistingMsg(intNExisting, strExisting.ToString)

        ' The success message appears only when at least one file was converted, and it mentions a
        ' cancel if there was one.
        If intVF > 0 Then
            'Display a success message
            If intVF = 1 Then
                strFilesSuccess = modMain.Ty("1 V+datei wurde erfolgreich übertragen.§08633§")
            Else
                strFilesSuccess = modCommonVar.Tx(modMain.Ty("~1 V+dateien wurden erfolgreich übertragen.§08634§"), modCommonVar.CultStr(intVF))
            End If
            If mblnCancelConvertVoc Then strFilesSuccess = strFilesSuccess & vbNewLine & vbNewLine & modMain.Ty("Die Übertragung der V+dateien wurde abgebrochen.§08814§")
            Call modMain.MsgBoxNormal(strFilesSuccess, MsgBoxStyle.OkOnly, modCommonVar.Tx(modMain.Ty("V+dateien aus Version ~1 importieren§08635§"), clsInstallInfo.MainVersionString(meintVSource)))
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the dialog for a new main path. An old installation there sets mInstallInfoSource
    ''' and lists its accounts; otherwise the data tab is dropped. When opened from the menu, a
    ''' vocabulary source is searched in three places in order. The tab pages are then rebuilt and
    ''' the previous selection restored. Any exception is swallowed, leaving the controls as far as
    ''' they were updated.
    ''' </summary>
    Private Sub txtMainPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMainPath.TextChanged
        Dim blnData As Boolean, blnVoc As Boolean, strType As String
        Dim strFiles() As String
        Dim objInstallInfo As clsInstallInfo

        ' Ignored while the tab pages are being rebuilt, and also when the path does not exist, so
        ' typing half a path changes nothing.
        If mblnChangingTab Then Exit Sub
        If Not modCommonFile.PathExists(mFilMain.Path) Then Exit Sub
        Try
            ' The selection is remembered only while the tab control is visible, so a hidden
            ' control does not overwrite the last real choice.
            If tabConvert.Visible Then
                mtpgLastSelected = tabConvert.SelectedTab
            End If

            ' The path is stored with a trailing separator before it is handed to clsInstallInfo.
            mstrMainPath = mFilMain.Path : AddDirSep(mstrMainPath)
            objInstallInfo = New clsInstallInfo(mstrMainPath, True, False, meintVSource, False, False)
            If objInstallInfo.IsInstallation Then
                mInstallInfoSource = objInstallInfo : blnData = True
                mstrDataPath = mInstallInfoSource.PathInstalled(clsFile.menuFolder.Data)
              'Add accounts from V+trainer in Version Me.meintVSource
                lstAccounts.Items.Clear()
                ' Accounts are the direct subfolders of the old user path. They are ticked by
                ' default only when the dialog was not opened from the menu.
                If modCommonFile.PathExists(mInstallInfoSource.mstrPathUser) Then
                    strFiles = IO.Directory.GetDirectories(mInstallInfoSource.mstrPathUser)
                    For Each strType In strFiles
                        lstAccounts.Items.Add(modCommonFile.FolderOfPath(strType), Not mblnCall_FromMenu)
                    Next
                End If
            Else
                ' Without an installation the data tab is dropped, and the source reference is
                ' cleared for both pipelines.
                blnData = False : mstrDataPath = "" : objInstallInfo = Nothing
                mInstallInfoSource = Nothing
            End If

            'Is there a V+ folder in the new path?
            If mblnCall_FromMenu = False Then
                ' When not opened from the menu, the vocabulary tab is never offered.
                blnVoc = False
            ElseIf (mInstallInfoSource IsNot Nothing) AndAlso modCommonFile.PathExists(mInstallInfoSource.PathInstalled(clsFile.menuFolder.Voc)) Then
                ' First choice: the old installation's vocabulary folder. This also selects the
                ' Public option.
                blnVoc = True : mFilVoc.Path = mInstallInfoSource.PathInstalled(clsFile.menuFolder.Voc)
                Call modCommonControl.SetOpt(optPublicVF, True)
            ElseIf modCommonFile.PathExists(modCommonFile.PathAndPath(mstrMainPath, clsInstallInfo.FolderNameVoc(meintVSource))) Then
                blnVoc = True : mFilVoc.Path = modCommonFile.PathAndPath(mstrMainPath, clsInstallInfo.FolderNameVoc(meintVSource))
                Call modCommonControl.SetOpt(optPublicVF, True)
            ElseIf modCommonFile.FileExists(mstrMainPath, "*" & gstrSUFFIX_VT(meintVSource)) Then
                blnVoc = True : mFilVoc.Path = mstrMainPath
            Else
                blnVoc = False
            End If

            'Set tab pages in tabConvert:
            tabConvert.TabPages.Clear()
            ' Pages are added in a fixed order, data first, then vocabulary.
            If blnData Then tabConvert.TabPages.Add(Me.tpgData)
            If blnVoc Then tabConvert.TabPages.Add(Me.tpgVF)
            ' A tab is selected only when both pages exist. The last selected page wins; otherwise
            ' the vocabulary page when opened from the menu, else the data page.
            If blnVoc And blnData Then
                mblnChangingTab = True
                If mtpgLastSelected IsNot Nothing AndAlso tabConvert.TabPages.Contains(mtpgLastSelected) Then
                    tabConvert.SelectedTab = mtpgLastSelected
                ElseIf mblnCall_FromMenu Then
                    tabConvert.SelectedTab = tpgVF
                Else
                    tabConvert.SelectedTab = tpgData
                End If
                mblnChangingTab = False
            End If
            ' The whole tab control is hidden when neither data nor vocabulary files were found.
            tabConvert.Visible = blnVoc Or blnData
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Refills lstVoc from the vocabulary path. Root files are listed without suffix and all
    ''' ticked. If the folder itself is named like the version's vocabulary folder, files in its
    ''' direct subfolders are added as "Sub: Name", ticked only when the current installation has no
    ''' file of that name. The Public or Personal option is then chosen from where the folder sits.
    ''' The visibility block at the end runs even after an exception.
    ''' </summary>
    Private Sub txtVocPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVocPath.TextChanged
        Dim blnTemp As Boolean
        Dim strFiles() As String, strFile As String
        Dim strVocSub() As String
        Dim strVocPath2 As String
        Dim strVocDir2 As String
        Dim strFileNew As String
        Dim strFolderOfVocPath As String

        If mblnChangingTab Then Exit Sub
        Try
            ' A path that does not exist leaves the old list in place and jumps to the visibility
            ' update.
            If Not modCommonFile.PathExists(mFilVoc.Path) Then Exit Sub
            lstVoc.Items.Clear()
            mstrVocPath = mFilVoc.Path
            AddDirSep(mstrVocPath)
            strFiles = modCommonFile.SecureGetFiles(mstrVocPath, "*" & gstrSUFFIX_VT(meintVSource))
            If strFiles IsNot Nothing Then
                For Each strFile In strFiles
                    ' Entries carry no suffix; cmdConvertVoc_Click adds the source suffix back.
                    lstVoc.Items.Add(modCommonFile.NoSuffix(modCommonFile.FileOf(strFile), gstrSUFFIX_VT(meintVSource), False), True)
                Next
            End If 'All VFs in selected root directory have been added

            'Add VF in direct sub-folders if mstrVocPath is the VF folder
            strFolderOfVocPath = modCommonFile.FolderOfPath(mstrVocPath)
            ' The folder names are compared case-insensitively through ToUpper.
            If strFolderOfVocPath.ToUpper = clsInstallInfo.FolderNameVoc(meintVSource).ToUpper Then
              'User has selected a VF folder
                strVocDir2 = mstrVocPath
                If modCommonFile.PathExists(mstrVocPath) Then
                    strVocSub = IO.Directory.GetDirectories(mstrVocPath)
                    For Each strVocPath2 In strVocSub
                        strFolderOfVocPath = modCommonFile.FolderOfPath(strVocPath2)
                        strFiles = modCommonFile.SecureGetFiles(strVocPath2, "*" & gstrSUFFIX_VT(meintVSource))
                        If strFiles Is Nothing Then Continue For
                        For Each strFile In strFiles
                            strFileNew = modCommonFile.ChangeSuffix(modCommonFile.FileOf(strFile), gstrSUFFIX_VT(meintVSource), gstrSUFFIX_VT(genuVersion.V5))
                            ' A file counts as present when the current installation has it in
                            ' either the installed or the common vocabulary folder of the same
                            ' subfolder. Present files are listed but left unticked.
                            blnTemp = modCommonFile.FileExists(gInstallInfo.PathInstalledVoc(strFolderOfVocPath), strFileNew) _
                                Or modCommonFile.FileExists(gInstallInfo.PathCommonVoc(strFolderOfVocPath), strFileNew)
                            'Check only VF not yet installed:
                            lstVoc.Items.Add(strFolderOfVocPath & mstrVOC_FOLDER_FILE_SEP & modCommonFile.NoSuffix(modCommonFile.FileOf(strFile), gstrSUFFIX_VT(meintVSource), False), Not blnTemp)
                        Next
                    Next
                End If
            Else
              'User has selected another folder
                strVocDir2 = modCommonFile.ParentPath(mstrVocPath)
            End If
            'Select option by location of the VF folder:
            Try
                ' strVocDir2 is the vocabulary folder itself or, for another folder, its parent.
                ' For "X\<Voc>\Sub" the parent "X\<Voc>" matches, and X is then checked as an
                ' installation.
                If modCommonFile.FolderOfPath(strVocDir2).ToUpper = clsInstallInfo.FolderNameVoc(meintVSource).ToUpper Then
                    If modCommonFile.PathExists(strVocDir2) Then
                        strVocDir2 = modCommonFile.ParentPath(strVocDir2)
                        ' An installation directly above the vocabulary folder means public files.
                        If clsInstallInfo.IsInstallation(meintVSource, strVocDir2) Then
                          'Select "Public VFs" option
                            Call modCommonControl.SetOpt(optPublicVF, True)
                        Else
                            strVocDir2 = modCommonFile.ParentPath(strVocDir2)
                            ' Otherwise the folder two levels above the vocabulary folder is
                            ' checked: if it carries the version's user folder name, the files are
                            ' personal. In every other case the option stays as it was.
                            If modCommonFile.FolderOfPath(strVocDir2).ToUpper = clsInstallInfo.FolderNameUser(meintVSource).ToUpper Then
                              'Select "Personal VFs" option
                                Call modCommonControl.SetOpt(optPrivateVF, True)
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ' The list, its buttons, the options panel and the convert button are shown only when at
        ' least one vocabulary file was listed.
        blnTemp = lstVoc.Items.Count > 0
        lblVoc.Visible = blnTemp
        lstVoc.Visible = blnTemp
        cmdAllVFs.Visible = blnTemp
        cmdNoVFs.Visible = blnTemp
        pnlOptions.Visible = blnTemp
        cmdConvertVoc.Visible = blnTemp
    End Sub

End Class
