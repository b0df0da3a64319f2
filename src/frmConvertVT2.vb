' Imports data from an older installation (genuVersion.V2) into the current one, renaming folders
' and suffixes to the genuVersion.V5 layout. Picking a source folder in txtMainPath_TextChanged
' recognises an installation, builds mInstallInfoSource, fills the account list and decides which
' tab pages appear; txtVocPath_TextChanged lists the V+dateien that can be picked one by one.
' cmdConvertData_Click walks the public data first and then each checked account, handing work to
' ConvertVocFolder, ConvertDataFiles, FolderCopy and the Convert helpers, each of which loads with
' LoadVT2 and saves only on success. cmdConvertVoc_Click converts checked V+dateien individually;
' both runs poll cancel flags that the cancel buttons set between DoEvents calls.
Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Text

''' <summary>
''' Form for the import. CallShow shows it and, once ShowWithCmdGen returns, routes on the result
''' that cmdCancel_Click left in meintResult.
''' </summary>
Friend Class frmConvertVT2
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Form identifier passed to the shared text, colour and help helpers; the methods below mostly
	''' repeat genuForm.ConvertVT2 literally instead of reading this constant.
	''' </summary>
	Private Const meintForm As genuForm = genuForm.ConvertVT2
    Private Const meintVSource As genuVersion = genuVersion.V2
    ''' <summary>
    ''' Passed to the Size and ClientSize setters. The constructor gives it an interim value from
    ''' EarlyInitializeDone and only sets True at its end, so the setters can tell layout changes
    ''' made during construction from later ones.
    ''' </summary>
    Private mblnInitializeDone As Boolean
    ''' <summary>
    ''' Set by CallShow. Decides the cancel routing in cmdCancel_Click, whether accounts are checked
    ''' by default, and whether the V+dateien tab can appear at all.
    ''' </summary>
    Friend mblnCall_FromMenu As Boolean
    ''' <summary>
    ''' Wraps txtMainPath and cmdMainPath; its Path is the source installation folder that
    ''' txtMainPath_TextChanged examines.
    ''' </summary>
    Friend mFilMain As clsFileListBox
    ''' <summary>
    ''' Wraps txtVocPath and cmdVocPath; its Path is the folder whose V+dateien
    ''' txtVocPath_TextChanged lists in lstVoc.
    ''' </summary>
    Friend mFilVoc As clsFileListBox
    ''' <summary>
    ''' Joins subfolder and file name in lstVoc entries and in status text. cmdConvertVoc_Click
    ''' turns it back into a path: the entry "Englisch: Lektion1" becomes "Englisch" &amp; DirSep()
    ''' &amp; "Lektion1" before the V2 suffix is appended.
    ''' </summary>
    Private Const mstrVOC_FOLDER_FILE_SEP As String = ": "
    ''' <summary>
    ''' Status label, progress bar and tooltip shared by both conversion runs; ConvertDataFiles and
    ''' the V+datei loaders write progress into its mProgress.
    ''' </summary>
    Private mStatus As clsConvertStatus
    ''' <summary>
    ''' Assigned only in txtMainPath_TextChanged, and only when the chosen folder is recognised as a
    ''' V2 installation; cmdConvertData_Click reads all public source paths and the users folder
    ''' from it.
    ''' </summary>
    Private mInstallInfoSource As clsInstallInfo

    ''' <summary>
    ''' Chosen source folder, always with a trailing separator once set, so folder names can be
    ''' appended directly.
    ''' </summary>
    Private mstrMainPath As String                          'Haupt-Dateiordner der Quell-Benutzerkonten
    ''' <summary>
    ''' Data folder of the source; left empty when the chosen folder is not recognised as an
    ''' installation.
    ''' </summary>
    Private mstrDataPath As String                          'Dateiordner der Quell-Daten
    ''' <summary>
    ''' Folder listed in lstVoc, with trailing separator; cmdConvertVoc_Click rebuilds every source
    ''' path from it plus the entry text, so the list must belong to this folder.
    ''' </summary>
    Private mstrVocPath As String                           'Ordner mit V+dateien
    ''' <summary>
    ''' Reset at the start of cmdConvertData_Click and set by cmdCancelConvertData_Click; read
    ''' between steps and by ConvertDataFiles for each file, and the final message depends on it.
    ''' </summary>
    Private mblnCancelConvertData As Boolean
    ''' <summary>
    ''' Reset at the start of cmdConvertVoc_Click and set by cmdCancelConvertVoc_Click; checked
    ''' after each list item.
    ''' </summary>
    Private mblnCancelConvertVoc As Boolean
    ''' <summary>
    ''' While True both TextChanged handlers return at once; txtMainPath_TextChanged raises it
    ''' around its change of the selected tab page.
    ''' </summary>
    Private mblnChangingTab As Boolean

    ''' <summary>
    ''' Next screen after the form closes, set in cmdCancel_Click. The enum's first member is zero,
    ''' so if nothing sets it, CallShow opens frmNewUser.
    ''' </summary>
    Private meintResult As menuResult
    Private Enum menuResult
        frmNewUser
        MenuStep_0
        MenuStep_0_2
    End Enum

    ''' <summary>
    ''' Builds the controls, localises captions, creates the file list box and status wrappers,
    ''' fills the combo boxes, sets colours and proposes a default source path.
    ''' </summary>
    Public Sub New()
    '========
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        '+++Start Zus‰tze, die nicht vom Win-Designer erzeugt wurden
        'UPGRADE_NOTE: Das Verschieben von InitializeComponent-Aufrufen wird nicht unterstützt. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        clsMonoProblem.InitializeComponent2(Me)
        ' Interim value until construction ends; the flag is set to True only after the default
        ' path has been assigned.
        mblnInitializeDone = EarlyInitializeDone()

        'File list boxes:
        mFilMain = New clsFileListBox(txtMainPath, cmdMainPath, Nothing, "", False)
        ' Both file list boxes wrap a text box and a button; only the last constructor argument
        ' differs between the two.
        mFilVoc = New clsFileListBox(txtVocPath, cmdVocPath, Nothing, "", True)
        ' Must exist before any conversion starts, since every status and progress update goes
        ' through it.
        mStatus = New clsConvertStatus(lblStatus, picProgress, ToolTip1)

        'Texte aller Controls ohne Programmcode-Abh‰ngigkeiten festsetzen:
        Ty(Me, ToolTip1, meintForm, Tx(Ty("Datenimport aus Version ~1§06987§"), clsInstallInfo.MainVersionString(genuVersion.V2)), clsUserInterface.menuResolveMode.FirstTime)
        lblEnterPath.Text = Tx(Ty("Bitte stellen Sie den Ordner ein, in dem sich die alte Version des+V+trainers (Version ~1) befindet:§06988§"), clsInstallInfo.MainVersionString(genuVersion.V2))

        lblInfoData.Text = Tx(Ty("Bitte wählen Sie aus, welche Daten aus Version ~1 kopiert und ins Datenformat von Version ~2 umgewandelt werden sollen. Beim ersten Start von Version ~2 sollten Sie alle Daten übertragen. Version ~1 kann anschließend deinstalliert werden.§06989§"), clsInstallInfo.MainVersionString(genuVersion.V2), clsInstallInfo.MainVersionString(genuVersion.V5))
        lblAccountInfo.Text = Tx(Ty("Bitte markieren Sie unten, welche Anwenderkonten übertragen werden sollen, um unter dem aktuellen Windows-Benutzerkonto '~1' zur Verfügung zu stehen. Für die markierten Anwender werden übertragen:§06990§"), clsMonoProblem.My_User_Name())

        chkPrivateMedia.Text = Tx(Ty("Media-Dateien (Unterordner '~1')§08212§"), clsInstallInfo.FolderNameMedia(genuVersion.V2))
        chkPublicMedia.Text = Tx(Ty("Media-Dateien (Unterordner '~1')§08213§"), clsInstallInfo.FolderNameMedia(genuVersion.V2))
        chkPrivateText.Text = Tx(Ty("Textdateien (Unterordner '~1')§08214§"), clsInstallInfo.FolderNameText_OLD(genuVersion.V2))

        'ComboBoxen füllen:
        CboFill(cboPublicMediaAction, Ty("Kopieren#Verschieben#§00372§"), 1)
        ' Index 0 of each action combo is what cmdConvertData_Click tests; the result of
        ' SelectedIndex = 0 is passed to FolderCopy.
        CboFill(cboPrivateMediaAction, Ty("Kopieren#Verschieben#§00373§"), 1)

        'Farben einstellen:
        gColors.NewColors(Me, genuForm.ConvertVT2, clsColors.menuResolveMode.FirstTime)

        'Standard-Vorbesetzungen der Optionen einlesen und -setzen:

        'Standard-Quell-Installationsverzeichnis des Hauptprogramms suchen; wenn es existiert, wird dieses als Vorgabe genommen:
        Dim strPathVT2 As String = clsInstallInfo.StandardInstallPath(genuVersion.V2)
        ' Proposes the standard V2 install folder when it is known and present; otherwise the
        ' drive root "c:" plus separator is used, which a V2 installation is unlikely to match, so
        ' the tab control then stays as the selection handler leaves it.
        If Not String.IsNullOrEmpty(strPathVT2) AndAlso PathExists(strPathVT2) Then
            mFilMain.Path = strPathVT2                          'Vorbesetzung des Installationsverzeichnisses
        Else
            mFilMain.Path = "c:" & DirSep()
        End If

        mblnInitializeDone = True
    
    End Sub

    ''' <summary>
    ''' Entry point: stores where the call came from, applies saved window options, shows the form,
    ''' and after ShowWithCmdGen returns opens the next screen chosen by meintResult.
    ''' </summary>
    Friend Sub CallShow(ByVal vblnFromMenu As Boolean)
    '===========================================================
        mblnCall_FromMenu = vblnFromMenu
        ' Must come before showing so the form opens with the options OptionsGet stored last time.
        OptionsSet()

        gfrmFrame.ShowWithCmdGen(Me, genuForm.ConvertVT2)

        Select Case meintResult
            Case menuResult.frmNewUser
                ' With no first user yet the new-user dialog opens in FirstUser mode; otherwise it
                ' opens for an additional user.
                If String.IsNullOrEmpty(gInstallInfo.NameOfFirstUser) Then
                    frmNewUser.CallShow(frmNewUser.menuCall_Type.FirstUser, False)
                Else
                    frmNewUser.CallShow(frmNewUser.menuCall_Type.NewUserX, False)
                End If
            Case menuResult.MenuStep_0
                gfrmFrame.SetMenuStep(True, 0, False)
            Case menuResult.MenuStep_0_2
                gfrmFrame.ShowMenu(0, 2)
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Shadows Size so every assignment first passes through SetAutoScaleModeOfSize with the
    ''' initialisation flag, and only then reaches the base class.
    ''' </summary>
    Public Overloads Property Size() As System.Drawing.Size
        '================================================
        Set
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.ConvertVT2, False)
            MyBase.Size = Value

        End Set
        Get
            Return MyBase.Size

        End Get
    End Property

    ''' <summary>
    ''' Same pattern as Size, for ClientSize, using SetAutoScaleModeOfClientSize.
    ''' </summary>
    Public Overloads Property ClientSize() As System.Drawing.Size
        '========================================================
        Set
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.ConvertVT2, False)
            MyBase.ClientSize = Value

        End Set
        Get
            Return MyBase.ClientSize

        End Get
    End Property

    ''' <summary>
    ''' Copies stored window options from gWinOpt onto this form; paired with OptionsGet, which
    ''' cmdCancel_Click calls before hiding.
    ''' </summary>
    Private Sub OptionsSet()
    '======================
    'set control values

        gWinOpt.SetToFrm(Me)

    End Sub

    ''' <summary>
    ''' Copies the form's current option values back into gWinOpt so the next CallShow restores
    ''' them.
    ''' </summary>
    Private Sub OptionsGet()
    '======================
    'set control values

        gWinOpt.GetFromFrm(Me)

    End Sub

	''' <summary>
	''' A close started by the user is routed through cmdCancel_Click so options and meintResult are
	''' set the same way as with the button, and the event itself is cancelled; with a single-line
	''' If, both statements run only when UserIsClosing returns True.
	''' </summary>
	Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
	'============================================================================================================================
        
        If UserIsClosing(Me, e) Then cmdCancel_Click(Nothing, Nothing) : e.Cancel = True
        'Mono-Problem:
        'In Mono 1.0.4 wird e.CloseReason immer mit genuFormClosedReason.Unknown (0) angegeben (ungeachtet dessen,
        'wie die Schlieﬂung stattgefunden hat). Der Fehler wurde in 1.1.14 schon behoben.
    End Sub

	Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
	'======================================================================================================

		BTFActivated(Me, genuForm.ConvertVT2)

	End Sub

    ''' <summary>
    ''' After the form appears the wait cursor is reset and the help topic is set.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    '============================================================================================

        BTFShown(Me, genuForm.ConvertVT2)

        MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

    End Sub

	''' <summary>
	''' Escape acts like the cancel button. Both statements after Then belong to the single-line If,
	''' so the key is marked handled only when cmdCancel is enabled, which is not the case while a
	''' conversion runs.
	''' </summary>
	Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
	'==========================================================================================================================

		Select Case e.KeyChar
			Case Chr(System.Windows.Forms.Keys.Escape) : If Me.cmdCancel.Enabled Then cmdCancel_Click(Nothing, Nothing) : e.Handled = True
		End Select

	End Sub

	Private Sub HideForm()
	'===============

        FormHide(Me, genuForm.ConvertVT2)
        Exit Sub

	End Sub

	''' <summary>
	''' Sole close path: validates pending edits, saves options, hides and closes the form, then
	''' picks the follow-up screen. Example: opened at first start (not from menu) with no user yet,
	''' meintResult becomes frmNewUser.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
	'====================================================================================================
		
        ValidateControls(Me)

        ' Must run after ValidateControls so the last edit is included, and before the form is
        ' closed.
        OptionsGet()

        HideForm()

        FormClose(Me)

        ' From the menu, control returns to menu 0, 2; otherwise to the new-user dialog if no user
        ' exists yet, else to menu step 0.
        If mblnCall_FromMenu Then
            meintResult = menuResult.MenuStep_0_2
        Else
            If String.IsNullOrEmpty(gInstallInfo.NameOfFirstUser()) Then
                meintResult = menuResult.frmNewUser
            Else
                meintResult = menuResult.MenuStep_0
            End If
        End If

    End Sub

	''' <summary>
	''' Only raises the flag; cmdConvertVoc_Click stops after the current item. The changed caption
	''' stays until the next run resets it.
	''' </summary>
	Private Sub cmdCancelConvertVoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelConvertVoc.Click
	'=========================================================================================================================

        mblnCancelConvertVoc = True
		cmdCancelConvertVoc.Text = Ty("wird abgebrochen...§00374§")
	
	End Sub

	''' <summary>
	''' Only raises the flag; cmdConvertData_Click and ConvertDataFiles notice it at their next
	''' check, so a file or folder in progress is finished first.
	''' </summary>
	Private Sub cmdCancelConvertData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelConvertData.Click
	'===========================================================================================================================

        mblnCancelConvertData = True
		cmdCancelConvertData.Text = Ty("wird abgebrochen...§00375§")
	
	End Sub

	Private Sub cmdAllVFs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAllVFs.Click
	'========================================================================================================

        LstCheck(lstVoc, True)

	End Sub

	Private Sub cmdNoVFs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNoVFs.Click
	'======================================================================================================

        LstCheck(lstVoc, False)

	End Sub

    Private Sub cmdAllAccounts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAllAccounts.Click
    '================================================================================================================

        LstCheck(lstAccounts, True)

    End Sub

    Private Sub cmdNoAccounts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNoAccounts.Click
    '================================================================================================================

        LstCheck(lstAccounts, False)

    End Sub

	''' <summary>
	''' Clicking the descriptive label selects the matching radio button, which cmdConvertVoc_Click
	''' reads to choose the target location.
	''' </summary>
	Private Sub lblPublicVFInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPublicVFInfo.Click
	'===================================================================================================================

        optPublicVF.Checked = True

	End Sub

	Private Sub lblPrivateVFInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPrivateVFInfo.Click
	'=====================================================================================================================

        optPrivateVF.Checked = True
	
	End Sub

	''' <summary>
	''' The copy/move choice only matters when its media checkbox is ticked.
	''' </summary>
	Private Sub chkPublicMedia_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPublicMedia.CheckedChanged
	'====================================================================================================================================

        cboPublicMediaAction.Enabled = chkPublicMedia.Checked

	End Sub

	Private Sub chkPrivateMedia_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrivateMedia.CheckedChanged
	'====================================================================================================================================

        cboPrivateMediaAction.Enabled = chkPrivateMedia.Checked
	
	End Sub

	''' <summary>
	''' Runs the whole data import: public V+dateien, public media, public data, then per checked
	''' account its user file, V+dateien, media, training results and settings. Every exit, normal
	''' or cancelled, passes through the ExitSubConvertData label, which restores the controls and
	''' reports the outcome.
	''' </summary>
	Private Sub cmdConvertData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConvertData.Click
    '==================================================================================================================
    'Ausgew‰hlte Daten konvertieren

    Dim intC_User As Integer
    Dim strAccountName As String
    Dim strUserInfo As String
    Dim strOldUserPath As String                   'Quellverzeichnis
    Dim strNewUserPath As String                   'Zielverzeichnis
    Dim strOldPathUserData As String
    Dim strNewPathUserData As String
    Dim strOldPathDefData As String
    Dim strNewPathDefData As String
    Dim user As clsUser
    Dim OptionsOpt_LKG As clsOptionsOpt
    Dim OptionsOpt_Theorie As clsOptionsOpt

    ' Stops before any control changes if access rules forbid converting V2 data.
    If Not gAccess.AllowsConvertData(genuVersion.V2, True) Then Exit Sub

    MousePointerHourglass()

    'Darstellung der Controls f¸r laufende Konvertierung an:
    ConvertDataShowControls(True)

    ' The flag is reset before the first DoEvents, so a cancel click left from an earlier run
    ' cannot stop this one.
    mblnCancelConvertData = False
    cmdCancelConvertData.Text = Ty("&Abbrechen§00377§")

    mStatus.SetTask("", "")
    ' Processes pending clicks once before the long work starts.
    DoEvents(genuDoEventsReason.LongLoopGetCancel)              'f¸r Abbruchmˆglichkeit

    If BlnOfChk(chkPublicVF) Then
        mStatus.SetTask(Ty("Öffentliche V+dateien§00378§"), "")
        mStatus.ProgressVisible = True
        ' Public V+dateien have no owning user, so Nothing is passed as user and the files are
        ' saved with the Common location.
        ConvertVocFolder(mInstallInfoSource.PathCommon(clsFile.menuFolder.Voc), clsFile.menuLocation.Common, gInstallInfo.PathCommon(clsFile.menuFolder.Voc), Nothing, BlnOfChk(chkRemoveOldAudPhoData))
        mStatus.ProgressVisible = False
    End If

    ' GoTo jumps past the remaining steps but still reaches the shared finish that re-enables the
    ' controls and shows the cancelled message.
    If mblnCancelConvertData Then GoTo ExitSubConvertData

    'Öffentliche Media-Dateien:
    If BlnOfChk(chkPublicMedia) Then
        mStatus.SetTask(Ty("Öffentliche Media-Dateien§00379§"), "")
        ' The copy/move choice comes from the combo: SelectedIndex = 0 gives True, any other index
        ' False.
        FolderCopy(mInstallInfoSource.PathCommon(clsFile.menuFolder.Media), gInstallInfo.PathCommon(clsFile.menuFolder.Media), True, cboPublicMediaAction.SelectedIndex = 0, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, False, genuFileListMode.None, Nothing)
    End If

    If mblnCancelConvertData Then GoTo ExitSubConvertData

    If BlnOfChk(chkPublicData) Then
        'Öffentliche W˛rterbuch-Dateien:
        mStatus.SetTask(Ty("Öffentliche Dateien: Wörterbücher§00380§"), "")
        ' Dictionaries go through clsDicts rather than FolderCopy, with the same status label and
        ' status text.
        clsDicts.CopyFromV2OrV3(mInstallInfoSource.PathInstalled(clsFile.menuFolder.Data_Dic), gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Dic), mStatus.mlblStatus, mStatus.StatusWithoutFile)

        'Öffentliche Spracherkenner-Dateien:
        mStatus.SetTask(Ty("Öffentliche Dateien: Spracherkenner§00381§"), "")
        FolderCopy(mInstallInfoSource.PathInstalled(clsFile.menuFolder.Data_Hapi), gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Hapi), False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, False, genuFileListMode.None, Nothing)

        'Öffentliche Daten: Men¸-Vorbesetzungen:
        mStatus.SetTask(Ty("Öffentliche Dateien: Menü-Voreinstellungen§00382§"), "")
        mStatus.ProgressVisible = True
        ' The four settings kinds come from separate V2 folders but land in the same Data_Set
        ' folder with the same V5 suffix; only the destination prefix from FilePrefix keeps
        ' printing cards, print lists, text import and text export apart. The empty source prefix
        ' matches every file with the given suffix.
        ConvertDataFiles(mInstallInfoSource.mstrPathCommonDataPrC_OLD, gInstallInfo.PathCommon(clsFile.menuFolder.Data_Set), ".prc", gstrSUFFIX_SE(genuVersion.V5), "", clsInstallInfo.FilePrefix(clsFileList.menuType.PrintCard))
        ConvertDataFiles(mInstallInfoSource.mstrPathCommonDataPrL_OLD, gInstallInfo.PathCommon(clsFile.menuFolder.Data_Set), ".prl", gstrSUFFIX_SE(genuVersion.V5), "", clsInstallInfo.FilePrefix(clsFileList.menuType.PrintList))
        ConvertDataFiles(mInstallInfoSource.mstrPathCommonDataTxL_OLD, gInstallInfo.PathCommon(clsFile.menuFolder.Data_Set), ".txl", gstrSUFFIX_SE(genuVersion.V5), "", clsInstallInfo.FilePrefix(clsFileList.menuType.ImportText))
        ConvertDataFiles(mInstallInfoSource.mstrPathCommonDataTxS_OLD, gInstallInfo.PathCommon(clsFile.menuFolder.Data_Set), ".txs", gstrSUFFIX_SE(genuVersion.V5), "", clsInstallInfo.FilePrefix(clsFileList.menuType.ExportText))
        ' Style sets keep their own folder and only change suffix from the V2 to the V5 style
        ' suffix.
        ConvertDataFiles(mInstallInfoSource.PathCommon(clsFile.menuFolder.Data_Sty), gInstallInfo.PathCommon(clsFile.menuFolder.Data_Sty), gstrSUFFIX_ST(genuVersion.V2), gstrSUFFIX_ST(genuVersion.V5), "", "")
        mStatus.ProgressVisible = False
    End If

    If mblnCancelConvertData Then GoTo ExitSubConvertData

    'Private Daten:

    For intC_User = 0 To lstAccounts.Items.Count - 1
        ' Only checked accounts are converted; the item text is the account folder name and is
        ' used unchanged for both source and target.
        If lstAccounts.GetItemChecked(intC_User) Then

            strAccountName = ObjStr(lstAccounts.Items.Item(intC_User), "", "")
            strUserInfo = Tx(Ty("Anwender ~1:§00383§"), strAccountName) & " "

            ' Example for the account "Anna": the source data folder is the source users folder &
            ' "Anna" & separator & V2 data folder name & separator, and its settings subfolder
            ' adds the V2 def folder name; the target side uses the current users folder and the
            ' V5 names.
            strOldUserPath = mInstallInfoSource.mstrPathUser & strAccountName & DirSep()
            strNewUserPath = gInstallInfo.mstrPathUser & strAccountName & DirSep()
            strOldPathUserData = strOldUserPath & clsInstallInfo.FolderNameData(genuVersion.V2) & DirSep()
            strNewPathUserData = strNewUserPath & clsInstallInfo.FolderNameData(genuVersion.V5) & DirSep()
            strOldPathDefData = strOldPathUserData & clsInstallInfo.FolderNameDef(genuVersion.V2) & DirSep()
            strNewPathDefData = strNewPathUserData & clsInstallInfo.FolderNameDef(genuVersion.V5) & DirSep()

            ' The user file is converted for every checked account, whatever the checkboxes say,
            ' so later steps find an account in the target.
            ConvertUser(strOldPathUserData & clsFile.FileName(genuVersion.V2, clsFile.menuType.User), strNewPathUserData & clsFile.FileName(genuVersion.V5, clsFile.menuType.User))

            'Private V+dateien:
            If BlnOfChk(chkPrivateVF) Then
                ' A user object for the target account is created so ConvertVocFolder can use its
                ' temp path and save the files for it; Save persists it once the folder is done.
                user = New clsUser(gInstallInfo, strAccountName, False, False)
                mStatus.SetTask(strUserInfo & Ty("V+dateien§00384§"), "")
                mStatus.ProgressVisible = True
                ConvertVocFolder(strOldUserPath & clsInstallInfo.FolderNameVoc(genuVersion.V2) & DirSep(), clsFile.menuLocation.Personal, strNewUserPath & clsInstallInfo.FolderNameVoc(genuVersion.V5), user, BlnOfChk(chkRemoveOldAudPhoData))
                mStatus.ProgressVisible = False
                user.Save()
                user = Nothing
            End If

            ' Checked after each block; Exit For leaves the account loop and falls through to the
            ' shared finish.
            If mblnCancelConvertData Then Exit For                              'Schleife User; Konvertierung insgesamt abbrechen

            'Private Media-Dateien:
            If BlnOfChk(chkPrivateMedia) Then
                mStatus.SetTask(strUserInfo & Ty("Media-Dateien§00385§"), "")
                FolderCopy(strOldUserPath & clsInstallInfo.FolderNameMedia(genuVersion.V2) & DirSep(), strNewUserPath & clsInstallInfo.FolderNameMedia(genuVersion.V5) & DirSep(), True, cboPrivateMediaAction.SelectedIndex = 0, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, False, genuFileListMode.None, Nothing)
            End If

            If mblnCancelConvertData Then Exit For                              'Schleife User; Konvertierung insgesamt abbrechen

            ' All four training kinds are read from the same V2 training folder and written to the
            ' V5 training folder, each pair of suffixes selecting its converter in
            ' ConvertDataFiles.
            If BlnOfChk(chkPrivateTraining) Then

                'Lernergebnisse, gespeicherte Lektionen, Tutorien etc.:
                Dim strOldPathTr As String = strOldUserPath & clsInstallInfo.FolderNameTrain(genuVersion.V2) & DirSep()
                Dim strNewPathTr As String = strNewUserPath & clsInstallInfo.FolderNameTrain(genuVersion.V5) & DirSep()

                mStatus.SetTask(strUserInfo & Ty("Lernergebnisse§00386§"), "")
                mStatus.ProgressVisible = True
                ConvertDataFiles(strOldPathTr, strNewPathTr, gstrSUFFIX_TR(genuVersion.V2), gstrSUFFIX_TR(genuVersion.V5), "", "")
                mStatus.SetTask(strUserInfo & Ty("Tutorien und Trainings-Einstellungen§00387§"), "")
                ConvertDataFiles(strOldPathTr, strNewPathTr, gstrSUFFIX_TO(genuVersion.V2), gstrSUFFIX_TO(genuVersion.V5), "", "")
                mStatus.SetTask(strUserInfo & Ty("Gespeicherte Lektionen§00388§"), "")
                ConvertDataFiles(strOldPathTr, strNewPathTr, gstrSUFFIX_TU(genuVersion.V2), gstrSUFFIX_TU(genuVersion.V5), "", "")
                ConvertDataFiles(strOldPathTr, strNewPathTr, gstrSUFFIX_TV(genuVersion.V2), gstrSUFFIX_TV(genuVersion.V5), "", "")
                mStatus.ProgressVisible = False
            End If

            If mblnCancelConvertData Then Exit For                              'Schleife User; Konvertierung insgesamt abbrechen

            ' Per-account settings: printer, styles, templates, learning and tutorial systems, two
            ' option files, window options and the settings folders.
            If BlnOfChk(chkPrivateData) Then

                'Menüs für Lernsysteme, Tutorien, Druckkarten/-listen etc.:
                mStatus.SetTask(strUserInfo & Ty("Einstellungen§00389§"), "")

                ConvertDefPrinter(strOldPathDefData & clsFile.FileName(genuVersion.V2, clsFile.menuType.Printer), strNewPathDefData & clsFile.FileName(genuVersion.V5, clsFile.menuType.Printer))
                ConvertDefStys(strOldPathDefData & clsFile.FileName(genuVersion.V2, clsFile.menuType.Stys), strNewPathDefData & clsFile.FileName(genuVersion.V5, clsFile.menuType.Stys))
                ConvertDefTemplate(strOldPathDefData & clsFile.FileName(genuVersion.V2, clsFile.menuType.Templates), strNewPathDefData & clsFile.FileName(genuVersion.V5, clsFile.menuType.Templates))
                ConvertDefLearnSys(strOldPathDefData & clsFile.FileName(genuVersion.V2, clsFile.menuType.Systems_Learn), strNewPathDefData & clsFile.FileName(genuVersion.V5, clsFile.menuType.Systems_Learn))
                ConvertDefTutSys(strOldPathDefData & clsFile.FileName(genuVersion.V2, clsFile.menuType.Systems_Tut), strNewPathDefData & clsFile.FileName(genuVersion.V5, clsFile.menuType.Systems_Tut))

                OptionsOpt_LKG = Nothing
                OptionsOpt_Theorie = Nothing

                ' Each returns the loaded object only when its file exists and loads; otherwise
                ' Nothing.
                OptionsOpt_LKG = ConvertDefOptionsOpt(strOldPathDefData & clsFile.FileName(genuVersion.V2, clsFile.menuType.OptionsOpt_LKG), strNewPathDefData & clsFile.FileName(genuVersion.V5, clsFile.menuType.OptionsOpt_LKG))
                OptionsOpt_Theorie = ConvertDefOptionsOpt(strOldPathDefData & clsFile.FileName(genuVersion.V2, clsFile.menuType.OptionsOpt_Theo), strNewPathDefData & clsFile.FileName(genuVersion.V5, clsFile.menuType.OptionsOpt_Theo))

                'Startup-Optionen festelegen:

                If OptionsOpt_LKG Is Nothing Then OptionsOpt_LKG = OptionsOpt_Theorie
                ' If the first options file is missing or fails to load, the second is used for
                ' the window options; if both are Nothing, ConvertDefWinOpt receives Nothing.
                ConvertDefWinOpt(strOldPathDefData & clsFile.FileName(genuVersion.V2, clsFile.menuType.WinOpt), strNewPathDefData & clsFile.FileName(genuVersion.V5, clsFile.menuType.WinOpt), OptionsOpt_LKG)

                'Men¸-Vorbesetzungen:

                mStatus.ProgressVisible = True
                ' In V2 each settings kind had its own folder under the user data folder; here all
                ' four go into the single V5 Set folder, told apart by the type prefix as for the
                ' public data.
                ConvertDataFiles(strOldPathUserData & clsInstallInfo.FolderNamePrc_OLD(genuVersion.V2), strNewPathUserData & clsInstallInfo.FolderNameSet(genuVersion.V5), ".prc", gstrSUFFIX_SE(genuVersion.V5), "", clsInstallInfo.FilePrefix(clsFileList.menuType.PrintCard))
                ConvertDataFiles(strOldPathUserData & clsInstallInfo.FolderNamePrl_OLD(genuVersion.V2), strNewPathUserData & clsInstallInfo.FolderNameSet(genuVersion.V5), ".prl", gstrSUFFIX_SE(genuVersion.V5), "", clsInstallInfo.FilePrefix(clsFileList.menuType.PrintList))
                ConvertDataFiles(strOldPathUserData & clsInstallInfo.FolderNameTxI_OLD(genuVersion.V2), strNewPathUserData & clsInstallInfo.FolderNameSet(genuVersion.V5), ".txl", gstrSUFFIX_SE(genuVersion.V5), "", clsInstallInfo.FilePrefix(clsFileList.menuType.ImportText))
                ConvertDataFiles(strOldPathUserData & clsInstallInfo.FolderNameTxE_OLD(genuVersion.V2), strNewPathUserData & clsInstallInfo.FolderNameSet(genuVersion.V5), ".txs", gstrSUFFIX_SE(genuVersion.V5), "", clsInstallInfo.FilePrefix(clsFileList.menuType.ExportText))
                ConvertDataFiles(strOldPathUserData & clsInstallInfo.FolderNameSty(genuVersion.V2), strNewPathUserData & clsInstallInfo.FolderNameSty(genuVersion.V5), gstrSUFFIX_ST(genuVersion.V2), gstrSUFFIX_ST(genuVersion.V5), "", "")
                mStatus.ProgressVisible = False
                ' Mid and Pic folders have no format change and are copied as they are.
                FolderCopy(strOldPathUserData & clsInstallInfo.FolderNameMid(genuVersion.V2), strNewPathUserData & clsInstallInfo.FolderNameMid(genuVersion.V5), False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, False, genuFileListMode.None, Nothing)
                FolderCopy(strOldPathUserData & clsInstallInfo.FolderNamePic(genuVersion.V2), strNewPathUserData & clsInstallInfo.FolderNamePic(genuVersion.V5), False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, False, genuFileListMode.None, Nothing)
            End If

            ' Last cancel check for this account, before the next checked account starts.
            If mblnCancelConvertData Then Exit For                              'Schleife User; Konvertierung insgesamt abbrechen

            If mblnCancelConvertData Then Exit For

        End If
    Next intC_User

' Reached both after the last account and by the GoTo jumps above; the restore steps below
' therefore run exactly once per click.
ExitSubConvertData:
    'Wechsel in den Bereitschaftsmodus:
    '---------------------------------

    'Steuerelemente wieder in die Ruhemodus-Darstellung wechseln:
    ConvertDataShowControls(False)

    'Cursor wieder in den Ruhemodus versetzen:
    MousePointerDefault()

    'Benutzerinfo:
    '------------

    If mblnCancelConvertData Then
        MsgBoxWithProgramTitle(Ty("Die Übertragung der Daten wurde abgebrochen.§08809§"), MsgBoxStyle.OkOnly)
    Else
        MsgBoxWithProgramTitle(Ty("Übertragung der Daten beendet.§00391§"), MsgBoxStyle.OkOnly)
    End If

	End Sub

	''' <summary>
	''' Shows or hides the running-state controls for the data import. Disabling both start buttons
	''' and cmdCancel blocks a second run and closing by button or Escape while the loop runs.
	''' </summary>
	Private Sub ConvertDataShowControls(ByVal vblnInProgress As Boolean)
	'================================================================
		
        lblConvertDataInfo.Visible = vblnInProgress
        mStatus.LabelVisible = vblnInProgress
        cmdConvertVoc.Enabled = Not vblnInProgress
        cmdConvertData.Enabled = Not vblnInProgress
        cmdCancel.Enabled = Not vblnInProgress
        cmdCancelConvertData.Visible = vblnInProgress
        If vblnInProgress Then SecureSetFocus(tabConvert)       'irgendetwas auﬂer Cancel...Button (irrelevantes Control)
	
	End Sub

	''' <summary>
	''' Same as ConvertDataShowControls for the V+datei import, showing its own info label and
	''' cancel button.
	''' </summary>
	Private Sub ConvertVocShowControls(ByVal vblnInProgress As Boolean)
	'===============================================================
		
        lblConvertVocInfo.Visible = vblnInProgress
        mStatus.LabelVisible = vblnInProgress
        cmdConvertVoc.Enabled = Not vblnInProgress
        cmdConvertData.Enabled = Not vblnInProgress
        cmdCancel.Enabled = Not vblnInProgress
        cmdCancelConvertVoc.Visible = vblnInProgress
        If vblnInProgress Then SecureSetFocus(tabConvert)   'irgendetwas auﬂer Cancel...Button (irrelevantes Control)
	
	End Sub

	''' <summary>
	''' Converts every V2 V+datei in a folder and in its direct subfolders; it does not descend
	''' further. Subfolder names are kept in the target, targets already present are skipped and
	''' reported once at the end.
	''' </summary>
	Private Sub ConvertVocFolder(ByVal vstrOldPath As String, ByVal veintNewLocation As clsFile.menuLocation, ByVal vstrNewPath As String, ByVal vUser As clsUser, ByVal vblnRemoveOldAudPho As Boolean)
	'=================================================================================================================================================================================================================
	'V+dateien im gesamten Ordner mit Unterordnern umwandeln (ruft sich selbst rekursiv auf)
	'veintNewLocation: neuer genuLocation-Wert, um ggf. Medien-Dateien noch korrekt auzufl˛sen!
        Const COUNT_0 As Integer = 0
        ' Count and comma list of skipped files, filled in the loop and passed to ShowExistingMsg.
        Dim intCountExist As Integer = COUNT_0
        Dim sbExisting As New System.Text.StringBuilder()
        ' The target needs a trailing separator because subfolder names are appended to it
        ' directly.
        AddDirSep(vstrNewPath)

        ' A missing source folder ends the method quietly, with no message and no counts changed.
        If Not PathExists(vstrOldPath) Then Exit Sub

        Dim strVocFiles() As String
        Dim strVocFile As String
        Dim vocFile As clsVF
        Dim strVocSubFolderOldPath As String
        Dim strVocSubFolderOld As String
        Dim strVocSubFolderNewPath As String
        ' GetDirectories returns only the immediate subfolders, which limits the method to one
        ' level.
        Dim strVocSubFolders() As String = System.IO.Directory.GetDirectories(vstrOldPath)
        Dim e As Integer

        ' e = -1 stands for the folder itself; with two subfolders A and B the loop visits the
        ' folder, then A, then B.
        For e = -1 To strVocSubFolders.Length - 1
            If e = -1 Then                                  'Zuerst den Haupt-V+ordner durchgehen
                strVocSubFolderOldPath = vstrOldPath
                ' Root files have no subfolder name, so their status text starts with the
                ' separator alone.
                strVocSubFolderOld = ""                     'Neuer LektionsCaption = alter S-Caption (Standard)
                strVocSubFolderNewPath = vstrNewPath
            Else                                            'Dann dessen Unterordner durchgehen
                strVocSubFolderOldPath = strVocSubFolders(e)
                strVocSubFolderOld = FolderOfPath(strVocSubFolderOldPath)      'Neuer LektionsCaption = alter S-Caption (Standard)
                strVocSubFolderNewPath = vstrNewPath & strVocSubFolderOld & DirSep()
            End If

            strVocFiles = SecureGetFiles(strVocSubFolderOldPath, "*" & gstrSUFFIX_VT(genuVersion.V2))
            ' SecureGetFiles may return Nothing; that folder is skipped and the others are still
            ' processed.
            If strVocFiles Is Nothing Then Continue For
            For Each strVocFile In strVocFiles
                Dim strNewVocFile As String = FileOf(strVocFile)
                mStatus.SetFile(strVocSubFolderOld & mstrVOC_FOLDER_FILE_SEP & strNewVocFile)

                'Vorher ¸berpr¸fen, ob bereits eine Datei mit demselben Namen als .vtz, .vtx, .vtw etc. existiert, und in diesem Fall
                'die Datei ¸berspringen:
                Dim strFileVTCur As String = PathAndFile(strVocSubFolderNewPath, WithSuffixVTCur(NoSuffix(strNewVocFile, gstrSUFFIX_VT(genuVersion.V2), False)))
                ' The target name is the source name without its V2 suffix, given the current
                ' suffix by WithSuffixVTCur. Example: "Lektion1" in subfolder "Englisch" with a
                ' target already present adds PathAndFile("Englisch", "Lektion1") to the list and
                ' is not loaded.
                If FileExists(strFileVTCur) Then
                    If intCountExist > COUNT_0 Then sbExisting.Append(", ")
                    intCountExist += CInt(1)
                    sbExisting.Append(PathAndFile(strVocSubFolderOld, NoSuffix(strNewVocFile, gstrSUFFIX_VT(genuVersion.V2), False)))

                Else
                    vocFile = New clsVF()

                    ' Only a load without error is saved; files that fail to load are neither
                    ' saved nor reported.
                    If vocFile.LoadVT2File(strVocFile, True, gInstallInfo.TempPath(vUser), vUser, gLangInfos, mStatus.mProgress, TriState.UseDefault) = genuVFOpenError.None Then

                        If vblnRemoveOldAudPho Then
                            vocFile.RemoveOldAudPho(True, True, Nothing, mStatus.mProgress, Nothing)
                        End If
                        ' Creates the target folder chain first, since subfolders may not exist
                        ' yet in the target.
                        CreateDirTree(strFileVTCur, True)
                        vocFile.SaveFile(veintNewLocation, strFileVTCur, vUser, False, False)
                        ' Tells the main frame its file list is stale after each saved file.
                        gfrmFrame.InvalidateFileList()

                        ' The conversion counters are kept on the global gUser, not on vUser, and
                        ' only when a user is logged in.
                        If Not gUser Is Nothing Then
                            gUser.mintConvertFiles += 1
                            gUser.mintConvertVocs += vocFile.mintNVoc
                        End If
                    End If

                    ' The file object is always cleared and disposed here, whether loading
                    ' succeeded or not.
                    If vocFile Is Nothing Then
                    Else
                        vocFile.Clear()
                        vocFile.Dispose()
                    End If
                End If

                ' Lets the cancel click be processed; this method does not read the flag itself,
                ' so the caller sees it only after the whole folder.
                DoEvents(genuDoEventsReason.LongLoopGetCancel)              'f¸r Abbruchmˆglichkeit
            Next strVocFile
        Next e
        If intCountExist > COUNT_0 Then
            ShowExistingMsg(intCountExist, sbExisting.ToString())
        End If

    End Sub

    ''' <summary>
    ''' Reports files skipped because the target already existed. One file gets a singular text with
    ''' its name; more get a count and the comma list, e.g. 3 and "A, B, C". Both forms end with the
    ''' same two notes about the supplied V+dateien.
    ''' </summary>
    Private Sub ShowExistingMsg(ByVal vintNExisting As Integer, ByVal vstrExistingFiles As String)
    '============================================================================================
        Dim strMessage As String

        If vintNExisting = 1 Then
            strMessage = Tx(Ty("Die Datei '~1' konnte nicht umgewandelt werden, weil eine gleichnamige Datei bereits existiert.§00392§"), vstrExistingFiles)
        Else
            strMessage = Tx(Ty("Folgende ~1 Dateien konnten nicht umgewandelt werden, weil bereits gleichnamige Dateien existieren:§00393§"), CultStr(vintNExisting)) & vbCrLf & vbCrLf & vstrExistingFiles
        End If

        MsgBoxWithProgramTitle(strMessage & vbCrLf & vbCrLf & Tx(Ty("Hinweis: Die in der aktuellen Version mitgelieferten V+dateien sollten *nicht* durch ältere, aus Version ~1 importierte Dateien ersetzt werden.§06991§"), clsInstallInfo.MainVersionString(genuVersion.V2)) & " " & Tx(Ty("Wenn Sie Ihre persönlichen Lernergebnisse übertragen, können Sie unmittelbar mit den neuen Dateien weiterarbeiten, ohne dass Sie die in Version ~1 mitgelieferten V+dateien importieren müssen!§06992§"), clsInstallInfo.MainVersionString(genuVersion.V2)), MsgBoxStyle.OkOnly)

    End Sub

    ''' <summary>
    ''' Converts every file in a folder matching source prefix and suffix into the target folder,
    ''' renaming it and choosing the converter by the source suffix. Targets already present are
    ''' skipped without a message. Progress runs 0 to 100 across the files.
    ''' </summary>
    Private Sub ConvertDataFiles(ByVal vstrOldPath As String, ByVal vstrNewPath As String, ByVal vstrSuffixVSource As String, ByVal vstrSuffixVDest As String, ByVal vstrFilePrefixVSource As String, ByVal vstrFilePrefixVDest As String)
        Dim strOldPathFile As String
        Dim strText As String
        Dim strNewName As String
        Dim strNewPathFile As String
        Dim e As Integer

        ' A missing source folder ends the method before progress is touched.
        If Not PathExists(vstrOldPath) Then Exit Sub

        ' Both paths get a trailing separator before the file pattern is built and the target
        ' names are joined.
        AddDirSep(vstrOldPath)
        AddDirSep(vstrNewPath)

        If Not PathExists(vstrOldPath) Then Exit Sub

        'Alte Dateien:
        Dim strOldFiles() As String = SecureGetFiles(vstrOldPath, vstrFilePrefixVSource & "*" & vstrSuffixVSource)
        ' The search pattern is the source prefix, "*" and the source suffix; with prefix "" and
        ' suffix ".prc" it is "*.prc". Nothing found leaves the progress bar unchanged.
        If strOldFiles Is Nothing Then Exit Sub
        If strOldFiles.Length = 0 Then Exit Sub

        For e = 0 To strOldFiles.Length - 1
            ' Set before each file, so four files show 0, 25, 50 and 75, with 100 after the loop.
            mStatus.mProgress.Value = CDbl(e / strOldFiles.Length * 100)
            strOldPathFile = strOldFiles(e)
            ' Only the data cancel flag is read here, so a cancel takes effect between files.
            If mblnCancelConvertData Then Exit For

            'Name der alten Datei feststellen:
            strText = FileOf(strOldPathFile)
            mStatus.SetFile(strText)

            'Text der neuen Datei:
            strNewName = ChangeSuffix(strText, vstrSuffixVSource, vstrSuffixVDest)         'In Zielversions-afin umwandeln (bisherige Endung aus Namen tilgen und neue anh‰ngen)
            strNewName = vstrFilePrefixVDest & NoPrefix(strNewName, vstrFilePrefixVSource, False)
            ' Example: "Karte.prc" with source prefix "" and destination prefix P becomes P &
            ' "Karte" & the V5 settings suffix in the target folder.
            strNewPathFile = PathAndFile(vstrNewPath, strNewName)

            'Vorher ¸berpr¸fen, ob bereits eine Datei im Zielordner existiert, in diesem Fall ¸berspringen:
            If Not FileExists(strNewPathFile) Then
                ' The source suffix selects the converter, so callers must pass one of the
                ' suffixes below; any other value reaches UnexpectedCase and nothing is written.
                Select Case vstrSuffixVSource

                    ' This kind may also yield a separate tutorial file, named like the source
                    ' with the V5 tutorial suffix.
                    Case gstrSUFFIX_TO(genuVersion.V2)                                  'Optionen > Tutorien
                        'Tut-Datei hat neuen Dateinamen:
                        Dim strNewPathFileTut As String = PathAndFile(vstrNewPath, ChangeSuffix(strText, vstrSuffixVSource, gstrSUFFIX_TT(genuVersion.V5)))
                        Call ConvertTO2File(strOldPathFile, strNewPathFile, strNewPathFileTut)

                    Case gstrSUFFIX_TR(genuVersion.V2)                                  'Ergebnisse
                        Call ConvertTR2File(strOldPathFile, strNewPathFile)

                    Case gstrSUFFIX_TU(genuVersion.V2), gstrSUFFIX_TV(genuVersion.V2)   'Units/Konfigurationen
                        Call ConvertTU2OrTV2File(strOldPathFile, strNewPathFile)

                    Case ".prc"
                        Call ConvertPC2File(strOldPathFile, strNewPathFile)             'Druckkartensets

                    Case ".prl"
                        Call ConvertPL2File(strOldPathFile, strNewPathFile)             'Druckkartensets

                    Case ".txl"
                        Call ConvertTL2File(strOldPathFile, strNewPathFile)             'Textimport-Einstellungen

                    Case ".txs"
                        Call ConvertTS2File(strOldPathFile, strNewPathFile)             'Textexport-Einstellungen

                    Case gstrSUFFIX_ST(genuVersion.V2)
                        Call ConvertST2File(strOldPathFile, strNewPathFile)             'Schriftarten-Sets

                    Case Else
                        UnexpectedCase("")

                End Select
            End If
        Next e

        mStatus.mProgress.Value = 100

    End Sub

    ''' <summary>
    ''' Loads a V2 user options file; when its tutorial part is active, builds a standalone tutorial
    ''' from it and saves it to the tutorial path. The options file itself is saved whether or not
    ''' the tutorial step succeeds, but nothing is written if the first load fails.
    ''' </summary>
    Private Sub ConvertTO2File(ByVal vstrOldPathFile As String, ByVal vstrNewPathFileOpt As String, ByVal vstrNewPathFileTut As String)
    '=============================================================================================================================================
        'DIOP-Datei konvertieren
        'vstrOldPathFile - Original-Vokabeltrainer-DIOP-Datei
        'vstrNewPath - Zieldateipfad

        Dim filOld As New clsVFUserOpt
        Dim filOpToTut As clsTutorial                'f¸r die alleinstehende .tut-Datei, die aus .diop konvertiert wird

        If filOld.LoadVT2(vstrOldPathFile) = genuLoadError.Success Then
            If filOld.mblnTutActive Then                        'Ur-dateien: Optionen > Tutorien
                filOpToTut = New clsTutorial(Nothing, clsTutor.mintNTrait, Nothing)

                If filOpToTut.LoadVT2(filOld) = genuLoadError.Success Then      'Datei lesen
                    filOpToTut.Save(vstrNewPathFileTut)
                End If
            End If

            'Datei nach P:/Accounts/Data/Options kopieren:
            filOld.Save(vstrNewPathFileOpt)
        End If
    
    End Sub

    ''' <summary>
    ''' Loads a V2 results file and saves it in the new format only when loading succeeds.
    ''' </summary>
    Private Sub ConvertTR2File(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
    '=========================================================================================
    'R-Datei konvertieren

        Dim filOld As New clsResults_OLD
        
        If filOld.LoadVT2(vstrOldPathFile, 0) = genuLoadError.Success Then          '0: W‰rterbuch-ID wird nicht verwendet
            filOld.Save(vstrNewPathFile, Nothing)                                   'Datei nach P:/Accounts/Data/Results kopieren
        End If
    
    End Sub

    ''' <summary>
    ''' A unit and a tutorial object are loaded together from one V2 file, and the filled tutorial
    ''' is passed back to Save; both are written only when loading succeeds.
    ''' </summary>
    Private Sub ConvertTU2OrTV2File(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
    '================================================================================================
        'Tut- oder U-Datei konvertieren

        Dim unitOld As clsUnitOpt
        Dim OpToTut As clsTutorial
        
        unitOld = New clsUnitOpt
        OpToTut = New clsTutorial(Nothing, clsTutor.mintNTrait, Nothing)

        If unitOld.LoadVT2(vstrOldPathFile, OpToTut) = genuLoadError.Success Then      'Datei lesen
            unitOld.Save(vstrNewPathFile, OpToTut, False)    'Datei nach F:/../VokTrain/Units kopieren (mit der Option, dass es eine Eigene Lektion ist!
        End If
    End Sub

	''' <summary>
	''' Each of these converters loads one V2 file into its options class and saves it only on
	''' success; failures are silent. They get paths from a directory listing, so no existence check
	''' is made here.
	''' </summary>
	Private Sub ConvertPC2File(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
	'=========================================================================================
	'PC-Datei konvertieren


		Dim filOld As New clsPrintCardOpt
		If filOld.LoadVT2(vstrOldPathFile) = genuLoadError.Success Then 'Datei lesen
			filOld.Save(vstrNewPathFile)
		End If
		
	End Sub
	
	Private Sub ConvertPL2File(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
	'=========================================================================================
		'PL-Datei konvertieren
		
		
		Dim filOld As New clsPrintListOpt
		If filOld.LoadVT2(vstrOldPathFile) = genuLoadError.Success Then 'Datei lesen
			filOld.Save(vstrNewPathFile)
		End If
		
	End Sub
	
	''' <summary>
	''' Style sets are loaded with False as second argument and saved through the same class the
	''' per-account style defaults use.
	''' </summary>
	Private Sub ConvertST2File(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
	'========================================================================================
        'ST-Datei konvertieren (überflüssige Dateien bereinigen)

        Dim filOld As New clsStys
		
		If filOld.LoadVT2(vstrOldPathFile, False) = genuLoadError.Success Then                   'Datei lesen
            filOld.Save(vstrNewPathFile) 'Datei nach P:/Data/Sty/... kopieren (Untermenge-Anpassung enthalten)
		End If

    End Sub
	
	Private Sub ConvertTL2File(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
	'=========================================================================================
	'TL-Datei konvertieren
		
		Dim filOld As New clsTextImportOpt 
		If filOld.LoadVT2(vstrOldPathFile) = genuLoadError.Success Then 'Datei lesen
			filOld.Save(vstrNewPathFile)
		End If
		
	End Sub
	
	Private Sub ConvertTS2File(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
	'=========================================================================================
	'TS-Datei konvertieren
		
		Dim filOld As New clsTextExportOpt
		If filOld.LoadVT2(vstrOldPathFile) = genuLoadError.Success Then 'Datei lesen
			filOld.Save(vstrNewPathFile)
		End If
		
	End Sub
	
	''' <summary>
	''' The ConvertDef converters check that the file exists first, because their paths are built
	''' from fixed names and the file may be absent. This one uses the learning-system type of
	''' clsSystems.
	''' </summary>
	Private Sub ConvertDefLearnSys(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
	'=============================================================================================
	'Lernsysteme als Vorbesetzung konvertieren
		
		Dim filOld As clsSystems
		
		If FileExists(vstrOldPathFile) Then
			filOld = New clsSystems(clsSystems.menuType.Learn)
			If filOld.LoadVT2(vstrOldPathFile) = genuLoadError.Success Then 'Datei lesen
				filOld.Save(vstrNewPathFile)
			End If
			
		End If
	End Sub

    ''' <summary>
    ''' Besides writing the converted file, returns the loaded options so cmdConvertData_Click can
    ''' pass them to ConvertDefWinOpt; the result is Nothing when the file is missing or fails to
    ''' load.
    ''' </summary>
    Private Function ConvertDefOptionsOpt(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String) As clsOptionsOpt
        '=========================================================================================================================
        'OptionsOpt als Vorbesetzung konvertieren

        Dim filOld As clsOptionsOpt

        ConvertDefOptionsOpt = Nothing

        If FileExists(vstrOldPathFile) Then
            filOld = New clsOptionsOpt
            If filOld.LoadVT2(vstrOldPathFile) = genuLoadError.Success Then 'Datei lesen
                filOld.Save(vstrNewPathFile)
                ConvertDefOptionsOpt = filOld
            End If
        End If

    End Function

    Private Sub ConvertDefPrinter(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
    '=============================================================================================
    'Druckereinrichtung in Vorbesetzung konvertieren

        Dim filOld As clsPrinter

        If FileExists(vstrOldPathFile) Then
            filOld = New clsPrinter
            If filOld.LoadVT2(vstrOldPathFile) = genuLoadError.Success Then 'Datei lesen
                filOld.Save(vstrNewPathFile)
            End If
        End If
    End Sub

	Private Sub ConvertDefStys(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
	'=========================================================================================
    'Darstellungs-Stys in Vorbesetzung konvertieren (überflüssige bereinigen)

        Dim filOld As clsStys
		
		If FileExists(vstrOldPathFile) Then
			filOld = New clsStys
            If filOld.LoadVT2(vstrOldPathFile, False) = genuLoadError.Success Then             'Datei lesen
                filOld.Save(vstrNewPathFile) 'Datei nach P:/Data/Sty/... kopieren (Untermenge-Bereinigung enthalten)
			End If

		End If
	End Sub
	
	Private Sub ConvertDefTemplate(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
	'=========================================================================================
	'Template-Datei in Vorbesetzung konvertieren
		
		Dim filOld As clsTemplates
		
		If FileExists(vstrOldPathFile) Then
			filOld = New clsTemplates
			If filOld.LoadVT2(vstrOldPathFile) = genuLoadError.Success Then 'Datei lesen
				filOld.Save(vstrNewPathFile)
			End If
        End If

    End Sub

    ''' <summary>
    ''' Same as ConvertDefLearnSys but with the tutorial-system type of clsSystems.
    ''' </summary>
    Private Sub ConvertDefTutSys(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
    '=============================================================================================
    'Lernsysteme als Vorbesetzung konvertieren

        Dim filOld As clsSystems

        If FileExists(vstrOldPathFile) Then
            filOld = New clsSystems(clsSystems.menuType.Tut)
            If filOld.LoadVT2(vstrOldPathFile) = genuLoadError.Success Then 'Datei lesen
                filOld.Save(vstrNewPathFile)
            End If

        End If
    End Sub

	''' <summary>
	''' Window options are loaded together with an options object, which may be Nothing when neither
	''' options file could be converted.
	''' </summary>
	Private Sub ConvertDefWinOpt(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String, Optional ByVal vOptionsOpt As clsOptionsOpt = Nothing)
	'=========================================================================================
	'WinOpt-Datei in Vorbesetzung konvertieren
		
		Dim filOld As clsWinOpt
		
		If FileExists(vstrOldPathFile) Then
			filOld = New clsWinOpt
			If filOld.LoadVT2(vstrOldPathFile, vOptionsOpt) = genuLoadError.Success Then 'Datei lesen
				filOld.Save(vstrNewPathFile)
			End If
		End If
	End Sub
	
	''' <summary>
	''' The user object is built from the current install info, so Save writes into the target
	''' layout.
	''' </summary>
	Private Sub ConvertUser(ByVal vstrOldPathFile As String, ByVal vstrNewPathFile As String)
	'=========================================================================================
	'User-Datei in Vorbesetzung konvertieren
		
		Dim userOld As clsUser
		
		If FileExists(vstrOldPathFile) Then
			userOld = New clsUser(gInstallInfo)
			If userOld.LoadVT2(vstrOldPathFile, False) = genuLoadError.Success Then 'Datei lesen
				userOld.Save(vstrNewPathFile)
			End If
			
		End If
	End Sub
	
	''' <summary>
	''' Converts the checked lstVoc entries one by one into the Common or personal V+ folder. Each
	''' processed entry is unchecked, so after a cancel or a skip a second click handles only what
	''' remains. Targets already present are collected and reported; a summary names how many were
	''' converted.
	''' </summary>
	Private Sub cmdConvertVoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConvertVoc.Click
	'============================================================================================================

        Const COUNT_0 As Integer = 0
        Dim eintLoc As clsFile.menuLocation
		Dim vocFil As clsVF
		Dim strPathFile As String
		Dim strText As String
        Dim strVTCurFile As String
        Dim intNVFFiles As Integer
        Dim strFolder As String
        Dim intCountExist As Integer
        Dim sbExisting As New System.Text.StringBuilder()

        ' Uses Convert_Allow, a different access check from the one in cmdConvertData_Click.
        If Not gAccess.Convert_Allow(genuVersion.V2, True) Then Exit Sub

        If lstVoc.Items.Count = 0 Then
            MsgBoxWithProgramTitle(Ty("In dem von Ihnen eingestellten Verzeichnis konnten keine V+dateien gefunden werden!§00397§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        'Pr¸fen, ob ¸berhaupt Dateien markiert sind:
        intNVFFiles = LstCheckedCount(lstVoc)

        ' intNVFFiles is also the total shown in the status text.
        If intNVFFiles <= 0 Then
            MsgBoxWithProgramTitle(Ty("Bitte markieren Sie die V+dateien, die Sie übertragen möchten!§00398§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        'Darstellung der Controls f¸r laufende Konvertierung an:
        ConvertVocShowControls(True)

        mblnCancelConvertVoc = False
        cmdCancelConvertVoc.Text = Ty("&Abbrechen§00399§")

        mStatus.SetTask("", "")
        DoEvents(genuDoEventsReason.LongLoopGetCancel)               'f¸r Abbruchmˆglichkeit

        'Konvertieren:
        '------------
        Dim intC_Item As Integer
        Dim intC_Voc As Integer
        Dim intC_Pos As Integer
        vocFil = Nothing
        intC_Voc = 0
        intCountExist = 0

        If lstVoc.Items.Count > 0 Then
            mStatus.ProgressVisible = True
            For intC_Item = 0 To lstVoc.Items.Count - 1
                If lstVoc.GetItemChecked(intC_Item) Then
                    strFolder = ObjStr(lstVoc.Items.Item(intC_Item), "", "")
                    ' The position counts every checked item, converted or skipped.
                    intC_Pos += 1
                    ' Status shows the entry with position and total, e.g. "Englisch: L1 (2 / 5)"
                    ' for the second of five checked entries.
                    mStatus.SetFile(strFolder & " (" & CultStr(intC_Pos) & " / " & CultStr(intNVFFiles) & ")")
                    ' Turns the display form back into a relative path under mstrVocPath.
                    strFolder = SReplace(strFolder, mstrVOC_FOLDER_FILE_SEP, DirSep(), False)
                    Dim blnRemoved As Boolean = False
                    strPathFile = PathAndFile(mstrVocPath, strFolder & gstrSUFFIX_VT(genuVersion.V2))

                    '+++VTX:

                    'Vorher ¸berpr¸fen, ob bereits ein Order mit demselben Namen als .vtx, .vtz, .vtw existiert...
                    strVTCurFile = WithSuffixVTCur(strFolder)
                    ' An entry without separator lies directly in the listed folder. It is loaded
                    ' at once so its folder caption can serve as the target subfolder: "L1" with
                    ' caption "Englisch" becomes "Englisch" & separator & "L1" with the current
                    ' suffix. blnRemoved records that it is already loaded.
                    If InStr(strVTCurFile, DirSep()) = 0 Then
                        'Quelldatei kann verschoben sein. -> Vorher Caption aus Quelle auslesen,
                        'strVTCurFile ist die Version nur mit dem Dateinamen.
                        vocFil = New clsVF()
                        ' A failed load skips to NextVoc, which still unchecks the entry and
                        ' disposes the object.
                        If vocFil.LoadVT2File(strPathFile, True, gInstallInfo.TempPath(gUser), gUser, gLangInfos, mStatus.mProgress, TriState.UseDefault) <> genuVFOpenError.None Then GoTo NextVoc
                        blnRemoved = True
                        strVTCurFile = PathAndFile(vocFil.Folder.Caption, strVTCurFile)
                    End If

                    'JA, aber zus‰tzlich in den von uns gesetzten Ordner:
                    If BlnOfOpt(optPublicVF) Or gUser Is Nothing Then eintLoc = clsFile.menuLocation.Common Else eintLoc = clsFile.menuLocation.Personal
                    ' The location is Common when the public option is chosen or no user is logged
                    ' in, otherwise Personal; the relative target is then placed in that
                    ' location's V+ folder.
                    strVTCurFile = PathAndFile(gInstallInfo.Path(eintLoc, clsFile.menuFolder.Voc, gUser), strVTCurFile)

                    ' An existing target is only listed; a file loaded above is released at
                    ' NextVoc without being saved.
                    If FileExists(strVTCurFile) Then
                        If intCountExist > COUNT_0 Then sbExisting.Append(", ")
                        intCountExist += CInt(1)
                        sbExisting.Append(strFolder)
                    Else
                        ' Entries with a subfolder are loaded only now, after the existence check.
                        If Not blnRemoved Then
                            vocFil = New clsVF                       'Setzt vorherige Quell-Lektion automatisch frei
                            If vocFil.LoadVT2File(strPathFile, True, gInstallInfo.TempPath(gUser), gUser, gLangInfos, mStatus.mProgress, TriState.UseDefault) <> genuVFOpenError.None Then GoTo NextVoc
                        End If

                        If BlnOfChk(chkRemoveOldAudPhoVF) Then
                            vocFil.RemoveOldAudPho(True, True, Nothing, mStatus.mProgress, Nothing)
                        End If
                        CreateDirTree(strVTCurFile, True)
                        vocFil.SaveFile(eintLoc, strVTCurFile, gUser, False, False)
                        gfrmFrame.InvalidateFileList()

                        ' Counts only saved files; skipped and failed entries do not reach this
                        ' line.
                        intC_Voc += CInt(1)
                        If Not gUser Is Nothing Then
                            gUser.mintConvertFiles += 1
                            gUser.mintConvertVocs += vocFil.mintNVoc
                        End If
                    End If
' Reached after saving, skipping or a failed load; the entry is unchecked in every case.
NextVoc:
                    lstVoc.SetItemChecked(intC_Item, False)

                    ' Releases the file before the next item, so only one V+datei is held at a
                    ' time.
                    If Not vocFil Is Nothing Then
                        vocFil.Clear()
                        vocFil.Dispose()                                  'setzt Speicher frei; wird anschlieﬂend im Code automatisch gemacht
                        vocFil = Nothing
                    End If
                End If
                ' Checked after every entry, checked or not, so a cancel stops at the next item
                ' boundary.
                If mblnCancelConvertVoc Then Exit For
            Next intC_Item

            mStatus.mProgress.Value = 100
        End If

        'Wechsel in den Bereitschaftsmodus:
        'Steuerelemente wieder in die Ruhemodus-Darstellung wechseln:
        ConvertVocShowControls(False)
        mStatus.SetTask("", "")
        mStatus.ProgressVisible = False
        If intCountExist > COUNT_0 Then
            ShowExistingMsg(intCountExist, sbExisting.ToString())
        End If
        ' The summary appears only when at least one file was saved; a run that converts nothing
        ' shows no summary, even if it was cancelled.
        If intC_Voc > COUNT_0 Then
            If intC_Voc = 1 Then
                strText = Ty("1 V+datei wurde erfolgreich übertragen.§00400§")
            Else
                strText = Tx(Ty("~1 V+dateien wurden erfolgreich übertragen.§00401§"), CultStr(intC_Voc))
            End If

            If mblnCancelConvertVoc Then
                strText = strText & vbCrLf & vbCrLf & Ty("Die Übertragung der V+dateien wurde abgebrochen.§08810§")
            End If

            MsgBoxNormal(strText, MsgBoxStyle.OkOnly, Tx(Ty("V+dateien aus Version ~1 importieren§06993§"), clsInstallInfo.MainVersionString(genuVersion.V2)))
        End If
    
    End Sub

	''' <summary>
	''' The help button shows the program's hint instead of the default help, which the cancelled
	''' event suppresses.
	''' </summary>
	Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
	'======================================================================================================================================

	
		Call gHelp.ShowHint(False, gWinOpt)
		'UPGRADE_ISSUE: Das HelpRequested-Ereignis ist nicht vorhanden. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="ED5B93B1-7CF3-476E-A8DF-8B23078E334E"'
        e.Cancel = True
		
	End Sub

    ''' <summary>
    ''' Validates the chosen source folder and rebuilds the page layout. A folder counts as a V2
    ''' installation when the strings file exists in its data cfg subfolder; then the source info
    ''' and account list are rebuilt. The V+dateien page appears only when called from the menu and
    ''' V+dateien are found.
    ''' </summary>
    Private Sub txtMainPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMainPath.TextChanged
    '========================================================================================================================
    'Inhaltstyp der Quell-Datei ¸berpr¸fen

        Dim Succ As Boolean
        ' Static, so the tab page the user last had open survives between calls and can be
        ' selected again after the pages are rebuilt.
        Static tpgLastSelected As System.Windows.Forms.TabPage

        ' Ignores events raised while this handler changes the selected tab.
        If mblnChangingTab Then Exit Sub

        ' A path that does not exist leaves pages, lists and source info as they were.
        If Not PathExists(mFilMain.Path) Then Exit Sub

        Try
            ' The selection is remembered only while the tab control is shown, since a hidden one
            ' has no meaningful selection.
            If tabConvert.Visible Then
                tpgLastSelected = tabConvert.SelectedTab
            End If

            mstrMainPath = mFilMain.Path
            AddDirSep(mstrMainPath)

            ' Example: for main path X the test file is X & V2 data name & separator & V2 cfg name
            ' & separator & the V2 strings file name.
            If FileExists(mstrMainPath & clsInstallInfo.FolderNameData(genuVersion.V2) & DirSep() & clsInstallInfo.FolderNameCfg(genuVersion.V2) & DirSep() & clsFile.FileName(genuVersion.V2, clsFile.menuType.Strings_OLD)) Then

                'Daten-Installationsordner eintragen:
                Succ = True
                mstrDataPath = mstrMainPath & clsInstallInfo.FolderNameData(genuVersion.V2) & DirSep()

                'Quell-Dateistruktur einlesen:
                mInstallInfoSource = New clsInstallInfo(mstrMainPath, False, False, genuVersion.V2, False, False)

                'Benutzerkonten-Liste begrenzen:
                lstAccounts.Items.Clear()

                ' Each subfolder of the source users folder is taken as one account; the account
                ' list is only rebuilt when the folder is recognised.
                If PathExists(mInstallInfoSource.mstrPathUser) Then
                    Dim strPath As String
                    For Each strPath In System.IO.Directory.GetDirectories(mInstallInfoSource.mstrPathUser)
                        ' From the menu accounts start unchecked; at first start all are checked.
                        lstAccounts.Items.Add(FolderOfPath(strPath), Not mblnCall_FromMenu)               'Standard: nur ausgew‰hlten User markieren; nicht aber frontpage-Benutzerkonten (false anh‰ngen)

                    Next strPath
                End If

            Else
                'Daten-Installationsordner lˆschen:
                Succ = False
                mstrDataPath = ""
            End If

            Dim blnVFEnabled As Boolean
            ' The V+ folder under the main path is preferred and selects the public option;
            ' otherwise the main path itself qualifies if it directly holds V2 files.
            If Not mblnCall_FromMenu Then
                blnVFEnabled = False
            ElseIf PathExists(PathAndPath(mstrMainPath, clsInstallInfo.FolderNameVoc(genuVersion.V2))) Then
                blnVFEnabled = True
                mFilVoc.Path = PathAndPath(mstrMainPath, clsInstallInfo.FolderNameVoc(genuVersion.V2))
                SetOpt(optPublicVF, True)

            ElseIf FileExists(mstrMainPath, "*" & gstrSUFFIX_VT(genuVersion.V2)) Then
                blnVFEnabled = True
                mFilVoc.Path = mstrMainPath

            Else
                blnVFEnabled = False
            End If

            ' Pages are removed and re-added so only the applicable ones show; data comes before
            ' V+dateien when both apply.
            tabConvert.TabPages.Clear()
            If Succ Then tabConvert.TabPages.Add(tpgData)
            If blnVFEnabled Then tabConvert.TabPages.Add(tpgVF)
            ' A selection is made only when both pages exist: the remembered page if still
            ' present, otherwise V+dateien from the menu and data at first start. The flag keeps
            ' both handlers from reacting meanwhile.
            If blnVFEnabled And Succ Then
                mblnChangingTab = True
                If tpgLastSelected IsNot Nothing AndAlso tabConvert.TabPages.Contains(tpgLastSelected) Then
                    tabConvert.SelectedTab = tpgLastSelected
                ElseIf mblnCall_FromMenu Then
                    tabConvert.SelectedTab = tpgVF
                Else
                    tabConvert.SelectedTab = tpgData
                End If
                mblnChangingTab = False
            End If

            ' With neither page applicable the whole tab control is hidden.
            tabConvert.Visible = blnVFEnabled Or Succ

        Catch ex As Exception
            'Kann passieren, wenn der eingebebene Windows-Pfad nonsense ist; dann gar nichts tun
        End Try
    
    End Sub

    ''' <summary>
    ''' Lists the V2 V+dateien of the chosen folder, checked by default, and guesses whether it is a
    ''' shared or a per-user V+ folder to preset the public or private option. When the folder
    ''' itself is a V+ folder, its direct subfolders are listed too.
    ''' </summary>
    Private Sub txtVocPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVocPath.TextChanged
    '=====================================================================================================================
    'Inhalt der V+datei-Anleige einfegen

        Dim BlackText As Boolean
        Dim strVocFiles() As String
        Dim strVocFile As String
        Dim strVocSubFolder As String
        Dim strVocSubFolderPath As String
        Dim strVTCurFile As String
        Dim strPath As String

        ' Ignores events raised while txtMainPath_TextChanged changes tabs.
        If mblnChangingTab Then Exit Sub

        Try
            ' For a missing path the sub ends here, before the visibility update at its end, so
            ' the list and its controls stay as they were.
            If Not PathExists(mFilVoc.Path) Then Exit Sub

            'Pr¸fen, ob Quelle V+datenordner ist:
            lstVoc.Items.Clear()
            mstrVocPath = mFilVoc.Path
            AddDirSep(mstrVocPath)

            'V+dateien des Haupt-V+ordners eintragen:
            strVocFiles = SecureGetFiles(mstrVocPath, "*" & gstrSUFFIX_VT(genuVersion.V2))
            If Not strVocFiles Is Nothing Then
                For Each strVocFile In strVocFiles
                    ' Top-level files are listed by name without suffix and checked.
                    lstVoc.Items.Add(NoSuffix(FileOf(strVocFile), gstrSUFFIX_VT(genuVersion.V2), False), True)
                Next strVocFile
            End If

            ' Compared case-insensitively with the V2 V+ folder name; only then are subfolders
            ' listed as "subfolder: name".
            If FolderOfPath(mstrVocPath).ToUpper = clsInstallInfo.FolderNameVoc(genuVersion.V2).ToUpper Then

                'Quell-V+ordner ist V - d.h. t‰glicher V+ordner eines anderen Users oder der Frontpage:

                strPath = mstrVocPath
                'Unterordner eintragen:
                If PathExists(mstrVocPath) Then
                    For Each strVocSubFolderPath In System.IO.Directory.GetDirectories(mstrVocPath)
                        strVocSubFolder = FolderOfPath(strVocSubFolderPath)
                        strVocFiles = SecureGetFiles(strVocSubFolderPath, "*" & gstrSUFFIX_VT(genuVersion.V2))
                        If Not strVocFiles Is Nothing Then
                            For Each strVocFile In strVocFiles
                                'Setzt voraus, dass zu einer .vt2 bereits eine .vtz erzeugt wurde. Wenn eine .vtz zu einer bereits existierenden
                                '.vtw *oder* .vtx existiert, wird die .vt2 nicht umkonvertiert. Damit dieselben Bedingungen auch im Konvertier-
                                '˛d processor der .vt2 erhalten bleiben, wird hier auf die .vtz in der Gro˛ordnerversion getestet:
                                strVTCurFile = ChangeSuffix(FileOf(strVocFile), gstrSUFFIX_VT(genuVersion.V2), gstrSUFFIX_VT(genuVersion.V5))
                                ' An entry starts unchecked when a V5 file of the same name
                                ' already exists in that subfolder of the installed or the common
                                ' V+ folder.
                                BlackText = FileExists(gInstallInfo.PathInstalledVoc(strVocSubFolder), strVTCurFile) Or FileExists(gInstallInfo.PathCommonVoc(strVocSubFolder), strVTCurFile)
                                lstVoc.Items.Add(strVocSubFolder & mstrVOC_FOLDER_FILE_SEP & NoSuffix(FileOf(strVocFile), gstrSUFFIX_VT(genuVersion.V2), False), Not BlackText)
                            Next strVocFile
                        End If
                    Next strVocSubFolderPath
                End If
            Else
                'zwei Hierarchie-Ebenen aufwÈrts:
                strPath = ParentPath(mstrVocPath)
            End If

            ' The inner Try keeps a failure while guessing the option from also skipping the
            ' visibility update below.
            Try
                ' Two cases reach here: the chosen folder is a V+ folder, or its parent is, as for
                ' "...\Voc\Englisch". The installation root is then one level up from that V+
                ' folder.
                If FolderOfPath(strPath).ToUpper = clsInstallInfo.FolderNameVoc(genuVersion.V2).ToUpper AndAlso PathExists(strPath) Then
                    'Pfad des V+ordners des angemeldeten Users oder der Frontpage angegeben
                    strPath = ParentPath(strPath)
                    ' A strings file in root data cfg means a shared installation V+ folder and
                    ' selects the public option; otherwise, if the next level up is the V2 users
                    ' folder, the private option is selected.
                    If FileExists(PathAndPath(PathAndPath(strPath, clsInstallInfo.FolderNameData(genuVersion.V2)), clsInstallInfo.FolderNameCfg(genuVersion.V2)), clsFile.FileName(genuVersion.V2, clsFile.menuType.Strings_OLD)) Then
                        SetOpt(optPublicVF, True)
                    Else
                        strPath = ParentPath(strPath)
                        If FolderOfPath(strPath).ToUpper = clsInstallInfo.FolderNameUser(genuVersion.V2).ToUpper Then
                            SetOpt(optPrivateVF, True)
                        End If
                    End If
                End If

            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try

        ' All V+datei controls are shown only when at least one file was listed.
        Dim blnDataEnabled As Boolean = lstVoc.Items.Count > 0
        lblVoc.Visible = blnDataEnabled
        lstVoc.Visible = blnDataEnabled
        cmdAllVFs.Visible = blnDataEnabled
        cmdNoVFs.Visible = blnDataEnabled
        pnlOptions.Visible = blnDataEnabled
        cmdConvertVoc.Visible = blnDataEnabled
        chkRemoveOldAudPhoVF.Visible = blnDataEnabled

    End Sub

End Class
