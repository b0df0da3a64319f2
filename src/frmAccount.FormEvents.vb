' Lets the user export the personal and public program files (vocabulary, training, menu settings,
' media, music, pictures and sounds) to another folder, or import them from one. The constructor
' groups those folders into numbered parts. Each part has a checkbox and a size for both the local
' and the remote account. Checkbox changes recompute the selected sizes and copy the choices into
' gWinOpt. The export, import and choose-folder buttons pass the remote path from gWinOpt to
' AccountTransfer and AccountShow. Closing, Escape and OK all go through cmdOK_Click, which saves
' the options and hides the form instead of closing it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmAccount
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdSelectNone_1 As System.Windows.Forms.Button
    Public WithEvents cmdSelectAll_1 As System.Windows.Forms.Button
    Public WithEvents cmdSelectNone_0 As System.Windows.Forms.Button
    Public WithEvents cmdSelectAll_0 As System.Windows.Forms.Button
    Public WithEvents lblSelect_1 As System.Windows.Forms.Label
    Public WithEvents lblSelect_0 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each public group has a checkbox and a size label for the local side and another pair for
    ''' the remote side, like the personal groups handled in chkGroup_CheckStateChanged.
    ''' </summary>
    Public WithEvents chkGroupLocal_ComPicWav As System.Windows.Forms.CheckBox
    Public WithEvents lblSizeLocal_ComPicWav As System.Windows.Forms.Label
    Public WithEvents chkGroupLocal_ComMid As System.Windows.Forms.CheckBox
    Public WithEvents lblSizeLocal_ComMid As System.Windows.Forms.Label
    Public WithEvents chkGroupLocal_ComMedia As System.Windows.Forms.CheckBox
    Public WithEvents lblSizeLocal_ComMedia As System.Windows.Forms.Label
    Public WithEvents chkGroupLocal_ComCfgDefSetSty As System.Windows.Forms.CheckBox
    Public WithEvents lblSizeLocal_ComCfgDefSetSty As System.Windows.Forms.Label
    Public WithEvents chkGroupLocal_ComVoc As System.Windows.Forms.CheckBox
    Public WithEvents lblSizeLocal_ComVoc As System.Windows.Forms.Label
    Public WithEvents chkGroupRemote_ComPicWav As System.Windows.Forms.CheckBox
    Public WithEvents lblSizeRemote_ComPicWav As System.Windows.Forms.Label
    Public WithEvents chkGroupRemote_ComMid As System.Windows.Forms.CheckBox
    Public WithEvents lblSizeRemote_ComMid As System.Windows.Forms.Label
    Public WithEvents chkGroupRemote_ComMedia As System.Windows.Forms.CheckBox
    Public WithEvents lblSizeRemote_ComMedia As System.Windows.Forms.Label
    Public WithEvents chkGroupRemote_ComCfgDefSetSty As System.Windows.Forms.CheckBox
    Public WithEvents lblSizeRemote_ComCfgDefSetSty As System.Windows.Forms.Label
    Public WithEvents chkGroupRemote_ComVoc As System.Windows.Forms.CheckBox
    Public WithEvents lblSizeRemote_ComVoc As System.Windows.Forms.Label

    ''' <summary>
    ''' Holds one clsAccountPart per checkbox group, indexed from 1; index 0 is left empty, and
    ''' every loop over parts here starts at 1.
    ''' </summary>
    Private mPart(mintN_PART) As clsAccountPart
    ''' <summary>
    ''' Byte size per account (first index, 0 or 1 as cast from menuAccount) and per part (second
    ''' index). TotalSizeRefresh sums these for the checked parts only.
    ''' </summary>
    Private mlngPartSize(1, mintN_PART) As Long
    ''' <summary>
    ''' Byte size of everything in each account, shown as the "of" figure in lblTotalSize.
    ''' </summary>
    Private mlngTotalSize(1) As Long
    ''' <summary>
    ''' These arrays are filled in the constructor from the designer controls ending in _0 and _1,
    ''' so code can index them with menuAccount.Local or menuAccount.Remote.
    ''' </summary>
    Friend lblName(1) As System.Windows.Forms.Label
    Friend txtPath(1) As System.Windows.Forms.TextBox
    Friend pnlAccount(1) As System.Windows.Forms.Panel
    Friend lblFirstLogin(1) As System.Windows.Forms.Label
    Friend lblLastLogout(1) As System.Windows.Forms.Label
    Friend lblTotalSize(1) As System.Windows.Forms.Label

#Region "Constructor, Initialize, CallShow and Overloaded Size and ClientSize"

    Public Sub New()
        MyBase.New()

        'Dies ist erforderlich für den Windows Form-Designer.
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        ' From here the flag follows the early program initialization. It is set true only after
        ' the parts below exist, so checkbox events and the Size setters see the form as ready
        ' only from then on.
        mblnInitializeDone = modMain.EarlyInitializeDone

        lblFirstLogin(0) = lblFirstLogin_0
        lblFirstLogin(1) = lblFirstLogin_1
        lblLastLogout(0) = lblLastLogout_0
        lblLastLogout(1) = lblLastLogout_1
        pnlAccount(0) = pnlAccount_0
        pnlAccount(1) = pnlAccount_1
        lblName(0) = lblName_0
        lblName(1) = lblName_1
        lblTotalSize(0) = lblTotalSize_0
        lblTotalSize(1) = lblTotalSize_1
        txtPath(0) = txtPath_0
        txtPath(1) = txtPath_1

        ' Lets checkbox events through again; OptionsSet raises it while it writes checkboxes.
        mblnChangingChkGroup = False

        Dim intPart As Integer
        ' Creates parts 1 to mintN_PART before filling them. The Add calls below use indices up to
        ' 11, so they rely on mintN_PART being at least that large.
        For intPart = 1 To mintN_PART
            mPart(intPart) = New clsAccountPart
        Next
        ' Personal parts take indices 1 to 6. Part 3 bundles the four settings folders (Cfg, Def,
        ' Set, Sty), and part 6 bundles pictures and sounds, so each group checkbox moves several
        ' folders at once.
        mPart(1).Add(clsFile.menuLocation.Personal, clsFile.menuFolder.Voc, Ty("V+dateien§06042§"))
        mPart(2).Add(clsFile.menuLocation.Personal, clsFile.menuFolder.Train, Ty("Tutorien, Lernergebnisse und Lektionen§06043§"))
        mPart(3).Add(clsFile.menuLocation.Personal, clsFile.menuFolder.Data_Cfg, Ty("Menü-Einstellungen (Konfiguration)§06044§"))
        mPart(3).Add(clsFile.menuLocation.Personal, clsFile.menuFolder.Data_Def, Ty("Menü-Einstellungen (Lernsysteme etc.)§06045§"))
        mPart(3).Add(clsFile.menuLocation.Personal, clsFile.menuFolder.Data_Set, Ty("Menü-Einstellungen (Drucken und Exportieren)§06046§"))
        mPart(3).Add(clsFile.menuLocation.Personal, clsFile.menuFolder.Data_Sty, Ty("Menü-Einstellungen (Schriftstile)§06047§"))
        mPart(4).Add(clsFile.menuLocation.Personal, clsFile.menuFolder.Media, Ty("Media-Dateien§06048§"))
        mPart(5).Add(clsFile.menuLocation.Personal, clsFile.menuFolder.Data_Mid, Ty("Musikdateien§06051§"))
        mPart(6).Add(clsFile.menuLocation.Personal, clsFile.menuFolder.Data_Pic, Ty("Tutoren-Bilder§06052§"))
        mPart(6).Add(clsFile.menuLocation.Personal, clsFile.menuFolder.Data_Wav, Ty("Sounds§06053§"))

        ' Public parts take indices 7 to 11 and mirror the personal ones, except that there is no
        ' public training part. cmdImport_Click checks HasCommonFolder to find these before
        ' warning the user.
        mPart(7).Add(clsFile.menuLocation.Common, clsFile.menuFolder.Voc, Ty("Öffentliche V+dateien§06054§"))
        mPart(8).Add(clsFile.menuLocation.Common, clsFile.menuFolder.Data_Cfg, Ty("Öffentliche Menü-Einstellungen (Konfiguration)§06055§"))
        mPart(8).Add(clsFile.menuLocation.Common, clsFile.menuFolder.Data_Def, Ty("Öffentliche Menü-Einstellungen (Lernsysteme etc.)§06056§"))
        mPart(8).Add(clsFile.menuLocation.Common, clsFile.menuFolder.Data_Set, Ty("Öffentliche Menü-Einstellungen (Drucken und Exportieren)§06057§"))
        mPart(8).Add(clsFile.menuLocation.Common, clsFile.menuFolder.Data_Sty, Ty("Öffentliche Menü-Einstellungen (Schriftstile)§06058§"))
        mPart(9).Add(clsFile.menuLocation.Common, clsFile.menuFolder.Media, Ty("Öffentliche Media-Dateien§06059§"))
        mPart(10).Add(clsFile.menuLocation.Common, clsFile.menuFolder.Data_Mid, Ty("Öffentliche Musikdateien§06060§"))
        mPart(11).Add(clsFile.menuLocation.Common, clsFile.menuFolder.Data_Pic, Ty("Öffentliche Tutoren-Bilder§06061§"))
        mPart(11).Add(clsFile.menuLocation.Common, clsFile.menuFolder.Data_Wav, Ty("Öffentliche Sounds§06062§"))

        modMain.Ty(Me, ToolTip1, modForms.genuForm.Account, Ty("Benutzerkonto exportieren und importieren§00059§"))
        modMain.gColors.NewColors(Me, modForms.genuForm.Account)

        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Resets the form each time before it is shown: it clears the status text, unchecks overwrite,
    ''' and loads the saved group choices into the checkboxes. The path boxes are emptied so that
    ''' Form_Shown can fill both accounts through AccountShow.
    ''' </summary>
    Friend Sub CallShow()
        lblStatus.Text = ""
        SetChk(chkOverwrite, False)
        OptionsSet()
        txtPath(menuAccount.Local).Text = ""
        txtPath(menuAccount.Remote).Text = ""
        modForms.gfrmFrame.ShowWithCmdGen(Me, modForms.genuForm.Account)
    End Sub

    ''' <summary>
    ''' Shadows Size so that SetAutoScaleModeOfSize runs before every resize. It is given
    ''' mblnInitializeDone so it can tell resizes made during construction from later ones.
    ''' </summary>
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, modForms.genuForm.Account)
            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, modForms.genuForm.Account)
            MyBase.ClientSize = Value
        End Set
    End Property

#End Region

#Region "Form Events"

    Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        modForms.BTFActivated(Me, modForms.genuForm.Account)
    End Sub

    ''' <summary>
    ''' Refresh paints the form before both AccountShow calls, which do the slower work of reading
    ''' each account. The mouse pointer is reset only after both have finished.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        BTFShown(Me, genuForm.Account)
        Refresh()
        AccountShow(menuAccount.Local)
        AccountShow(menuAccount.Remote)
        modCommonControl.MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    ' (frmFrame hat Me.IsMdiContainer = True. Ich habe FormClosing nicht überschrieben, da dort
    ' dann Me.MdiParent.HideForm() aufgerufen werden muss und ich darüber verwirrt bin, ob
    ' WindowState der Child noch richtig zugreifbar ist, wenn sie so versteckt wird.)
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only a close started by the user is turned into the OK path. That path saves the options
        ' and hides the form, and e.Cancel keeps the form alive for the next CallShow.
        If modCommonControl.UserIsClosing(Me, e) Then
            ' Me immer schließen:
            cmdOK_Click(cmdOK, New System.EventArgs)
            e.Cancel = True
        End If
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
    End Sub

    Private Sub Form_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape behaves like OK: the options are saved and the form is hidden, not discarded.
        If e.KeyChar = Chr(Keys.Escape) Then
            cmdOK_Click(cmdOK, New System.EventArgs)
            e.Handled = True
        End If
    End Sub

#End Region

#Region "Control Events"

    ''' <summary>
    ''' A single handler serves all personal (Pri) and public (Com) group checkboxes of both
    ''' accounts. Every change refreshes both size labels and writes all choices back to gWinOpt.
    ''' </summary>
    Private Sub chkGroup_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
chkGroupRemote_PriVoc.CheckStateChanged, _
chkGroupRemote_PriTrain.CheckStateChanged, _
chkGroupRemote_PriCfgDefSetSty.CheckStateChanged, _
chkGroupRemote_PriMedia.CheckStateChanged, _
chkGroupRemote_PriMid.CheckStateChanged, _
chkGroupRemote_PriPicWav.CheckStateChanged, _
chkGroupLocal_PriVoc.CheckStateChanged, _
chkGroupLocal_PriTrain.CheckStateChanged, _
chkGroupLocal_PriCfgDefSetSty.CheckStateChanged, _
chkGroupLocal_PriMedia.CheckStateChanged, _
chkGroupLocal_PriMid.CheckStateChanged, _
chkGroupLocal_PriPicWav.CheckStateChanged, _
chkGroupLocal_ComPicWav.CheckStateChanged, _
chkGroupLocal_ComMid.CheckStateChanged, _
chkGroupLocal_ComMedia.CheckStateChanged, _
chkGroupLocal_ComCfgDefSetSty.CheckStateChanged, _
chkGroupLocal_ComVoc.CheckStateChanged, _
chkGroupRemote_ComPicWav.CheckStateChanged, _
chkGroupRemote_ComMid.CheckStateChanged, _
chkGroupRemote_ComMedia.CheckStateChanged, _
chkGroupRemote_ComCfgDefSetSty.CheckStateChanged, _
chkGroupRemote_ComVoc.CheckStateChanged
        If Not mblnInitializeDone Then Exit Sub
        ' Skips the work while OptionsSet is writing checkboxes from gWinOpt. Otherwise OptionsGet
        ' would read back a half-loaded set of checkboxes and overwrite the stored options.
        If mblnChangingChkGroup Then Exit Sub

        TotalSizeRefresh()
        OptionsGet()
    End Sub

    Private Sub cmdChooseRemote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChooseRemote.Click

        Try
            With gfrmFrame.dlgFolder
                .Description = Ty("Externes Benutzerkonto§00062§")
                ' The dialog opens at the last remote folder, or at the user folder when none has
                ' been chosen yet. Cancelling leaves gWinOpt unchanged.
                .SelectedPath = IIfStr(gWinOpt.mstrAccoRemotePath <> "", gWinOpt.mstrAccoRemotePath, gInstallInfo.mstrPathUser)
            End With
            If gfrmFrame.dlgFolder.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

            ' übernehmen:
            gWinOpt.mstrAccoRemotePath = gfrmFrame.dlgFolder.SelectedPath
            ' txtPath(menuAccount.Remote).Text habe ich evtl. schon geändert, obwohl das gar nicht nötig wäre:
            AccountShow(menuAccount.Remote)

        Catch ex As System.Exception
            ErrorMsg(genuErrorLevel.High, ex)
        End Try

    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        ' An empty remote path means no folder has been chosen yet, so the export stops with a
        ' hint instead of calling AccountTransfer.
        If gWinOpt.mstrAccoRemotePath = "" Then
            MsgBoxWithProgramTitle(Ty("Bitte klicken Sie auf 'Durchsuchen' und wählen oder erstellen Sie einen Ordner, in den Sie das Benutzerkonto exportieren möchten.§00063§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' Copies from the local account into the remote folder, then rereads only the remote side,
        ' since that is the side that changed.
        AccountTransfer(menuAccount.Local, gWinOpt.mstrAccoRemotePath)
        AccountShow(menuAccount.Remote)
    End Sub

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        Dim strMsg As String
        Dim blnCommonWillBeOverwritten As Boolean
        Dim intPart As Integer
        Dim menuPartLoop As frmAccount.menuPart
        Dim strQuestion As String
        ' The remote panel's visibility is used as the sign that a valid remote account was found.
        ' Without it the import stops and names the subfolders it expects.
        If Not pnlAccount(menuAccount.Remote).Visible Then
            strMsg = Ty("Bitte klicken Sie auf 'Durchsuchen' und stellen Sie den Ordner des externen Benutzerkontos ein, das Sie importieren möchten.§00064§")
            strMsg = strMsg & " " & Tx(Ty("(Dieser Ordner muss mindestens den Unterordner '~1' sowie evtl. die Unterordner '~2', '~3' etc. enthalten)§00065§"), _
                clsInstallInfo.FolderNameData(genuVersion.V5), _
                clsInstallInfo.FolderNameTrain(genuVersion.V5), _
                clsInstallInfo.FolderNameVoc(genuVersion.V5))
            modMain.MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' Sicherheitsabfrage, wenn auch öffentliche Dateien importiert und ggf. überschrieben werden:
        blnCommonWillBeOverwritten = False
        ' Stops at the first part that has a public folder and whose remote checkbox is checked.
        ' Example: if only part 9 (public media) is checked on the remote side, the loop reaches 9
        ' and sets the flag.
        For intPart = 1 To mintN_PART
            If mPart(intPart).HasCommonFolder Then
                menuPartLoop = intPart
                If BlnOfChk(ChkGroup(menuAccount.Remote, menuPartLoop)) Then
                    ' Sicherheitsabfrage:
                    blnCommonWillBeOverwritten = True
                    Exit For
                End If
            End If
        Next

        If blnCommonWillBeOverwritten Then
            strQuestion = Ty("Warnung: Mit diesen Einstellungen werden öffentliche (d.h. allen Anwendern zugängliche) Dateien importiert und ggf. überschrieben.§00066§")
            strQuestion = strQuestion & vbNewLine & vbNewLine & Ty("Sie sollten den Import öffentlicher Dateien nur ausführen, wenn Sie sicher sind, dass damit keine Änderungen verloren gehen, die Sie oder ein anderer Anwender in der Zwischenzeit an den öffentlichen Dateien vorgenommen haben.§00067§")
            strQuestion = strQuestion & vbNewLine & vbNewLine & Ty("Möchten Sie den Import durchführen?§00068§")
            ' The default button is Cancel (the third button), so only an explicit Yes goes on
            ' with an import that may overwrite public files; No and Cancel both return.
            If modMain.MsgBoxNormal(strQuestion, _
                MsgBoxStyle.YesNoCancel Or _
                MsgBoxStyle.DefaultButton3, Ty("Öffentliche Dateien importieren§00069§")) <> MsgBoxResult.Yes Then
                ' ohne meinen Force-Transfer wird sowieso nicht importiert bei alter oder gleicher
                ' Dateiversion (Common, Cfg/Def/Set/Sty oder Pic/Wav). s. clsAccountPart.TransferFiles().
                Exit Sub
            End If
        End If

        ' Copies from the remote folder into the local account, then rereads only the local side.
        AccountTransfer(menuAccount.Remote, gWinOpt.mstrAccoRemotePath)
        AccountShow(menuAccount.Local)
    End Sub

    ''' <summary>
    ''' Saves the checkbox choices to gWinOpt first and then persists gWinOpt in the personal
    ''' location, so the next CallShow restores them.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        OptionsGet()
        gWinOpt.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)

        HideForm()
    End Sub

#End Region

#Region "Private Procedures"

    Private Sub HideForm()
        FormHide(Me, genuForm.Account)
    End Sub

    ''' <summary>
    ''' For each account, adds up mlngPartSize of the parts whose checkbox is checked and shows
    ''' "selected of total" in that account's label.
    ''' </summary>
    Private Sub TotalSizeRefresh()
        Dim menuAccountLoop As frmAccount.menuAccount
        Dim intAccount As Integer
        For intAccount = 0 To 1
            menuAccountLoop = CType(intAccount, frmAccount.menuAccount)
            Dim intPart As Integer
            Dim lngSelectedPartsSize As Long = 0
            For intPart = 1 To mintN_PART
                If BlnOfChk(ChkGroup(menuAccountLoop, CType(intPart, frmAccount.menuPart))) Then
                    lngSelectedPartsSize = lngSelectedPartsSize + mlngPartSize(menuAccountLoop, intPart)
                End If
            Next
            ' Sizes from 1 to 1023 bytes are raised to 1024 before formatting, and 0 stays 0.
            ' Example: a 300-byte selection becomes 1024, while 5000 stays 5000.
            Dim lngSelectedPartSizeRounded As Long = IIfLng(lngSelectedPartsSize > 0 And lngSelectedPartsSize < 1024, 1024, lngSelectedPartsSize)
            Dim lngTotalSizeRounded As Long = IIfLng(mlngTotalSize(menuAccountLoop) > 0 And mlngTotalSize(menuAccountLoop) < 1024, 1024, mlngTotalSize(menuAccountLoop))
            ' Refresh repaints the label at once, because this also runs from checkbox events
            ' while other work may hold the UI thread.
            lblTotalSize(menuAccountLoop).Text = Tx(Ty("~1  von  ~2§00070§"), CultFileLength(lngSelectedPartSizeRounded), CultFileLength(lngTotalSizeRounded))
            lblTotalSize(menuAccountLoop).Refresh()
        Next
    End Sub

    ''' <summary>
    ''' The flag brackets SetToFrm so the CheckStateChanged events it causes return early, as
    ''' chkGroup_CheckStateChanged checks it.
    ''' </summary>
    Private Sub OptionsSet()
        mblnChangingChkGroup = True
        gWinOpt.SetToFrm(Me)
        mblnChangingChkGroup = False
    End Sub

    ''' <summary>
    ''' Copies the checkbox state into gWinOpt without saving it; only cmdOK_Click writes gWinOpt to
    ''' disk.
    ''' </summary>
    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me)
    End Sub

#End Region

End Class
