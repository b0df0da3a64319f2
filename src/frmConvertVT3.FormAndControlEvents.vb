' Drives a dialog for taking over data from an older program version. The constructor builds two
' folder pickers, a status display and three media-action combo boxes, and presets the source
' folder. CallShow is the entry point: it fills the account labels, restores window options and
' shows the form through the shared frame. After ShowWithCmdGen returns, it reads meintResult to
' open the next screen. The close box, Escape and the cancel button all end in cmdCancel_Click,
' which is where meintResult is set, so every way out picks a follow-up.
#Region "Imports"
Imports Vokabeltrainer.modMain
Imports Vokabeltrainer.modCommonVar
Imports Vokabeltrainer.modForms
Imports Vokabeltrainer.modCommonControl
#End Region

Partial Friend Class frmConvertVT3
    Inherits System.Windows.Forms.Form

#Region "Controls"
    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses further down can bind event handlers to
    ''' these controls.
    ''' </summary>
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents tabConvert As System.Windows.Forms.TabControl
    Public WithEvents tpgData As System.Windows.Forms.TabPage
    Public WithEvents lblPublic As System.Windows.Forms.Label
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents chkPublicVF As System.Windows.Forms.CheckBox
    Public WithEvents chkPublicData As System.Windows.Forms.CheckBox
    Public WithEvents chkPrivateTraining As System.Windows.Forms.CheckBox
    Public WithEvents chkPublicMedia As System.Windows.Forms.CheckBox
    Public WithEvents cmdConvertData As System.Windows.Forms.Button
    Public WithEvents cmdCancelConvertData As System.Windows.Forms.Button
    Public WithEvents chkPrivateVF As System.Windows.Forms.CheckBox
    Public WithEvents tpgVF As System.Windows.Forms.TabPage
    Public WithEvents lblVoc As System.Windows.Forms.Label
    Public WithEvents cmdConvertVoc As System.Windows.Forms.Button
    Public WithEvents picProgress As System.Windows.Forms.PictureBox
    Public WithEvents pnlOptions As System.Windows.Forms.Panel
    Public WithEvents optPublicVF As System.Windows.Forms.RadioButton
    Public WithEvents optPrivateVF As System.Windows.Forms.RadioButton
    Public WithEvents lblPrivateVFInfo As System.Windows.Forms.Label
    Public WithEvents lblPublicVFInfo As System.Windows.Forms.Label
    Public WithEvents cmdCancelConvertVoc As System.Windows.Forms.Button
    Public WithEvents lblEnterPath As System.Windows.Forms.Label
    Public WithEvents chkInstalledVF As System.Windows.Forms.CheckBox
    Public WithEvents chkInstalledMedia As System.Windows.Forms.CheckBox
    Public WithEvents lblInstalled As System.Windows.Forms.Label
    Public WithEvents chkInstalledData As System.Windows.Forms.CheckBox
    Public WithEvents cmdMainPath As System.Windows.Forms.Button
    Public WithEvents cmdVocPath As System.Windows.Forms.Button
#End Region

#Region "Interface to sVokabeltrainer"
	''' <summary>
	''' vblnFromMenu is kept in mblnCall_FromMenu so that cmdCancel_Click can choose the follow-up.
	''' For example, called from the menu, cancelling yields MenuStep_0_2, and the Select below then
	''' calls ShowMenu(0, 2).
	''' </summary>
	Friend Overloads Sub CallShow(ByVal vblnFromMenu As Boolean)
		mblnCall_FromMenu = vblnFromMenu
        lblPrivate.Text = Tx(Ty("Persönliche Daten für ~1:§07035§"), clsMonoProblem.My_User_Name())
        lblAccountInfo.Text = Tx(Ty("Bitte markieren Sie oben, welche Anwenderkonten übertragen werden sollen, um unter dem aktuellen Windows-Benutzerkonto '~1' zur Verfügung zu stehen. Für die markierten Anwender werden übertragen:§07414§"), clsMonoProblem.My_User_Name())
		' Options are applied before showing, and OptionsGet in cmdCancel_Click writes them back,
		' so the two calls bracket the dialog's lifetime.
		Call OptionsSet()
        gfrmFrame.ShowWithCmdGen(Me, genuForm.ConvertVT3)
        ' meintResult is only meaningful after the form has gone through cmdCancel_Click. Each
        ' case hands control to a different screen.
        Select Case meintResult
            Case menuResult.frmNewUser
                ' With no first user name recorded, the new-user form opens in FirstUser mode.
                ' Otherwise it opens in NewUserX mode. The same test appears in cmdCancel_Click.
                If String.IsNullOrEmpty(gInstallInfo.NameOfFirstUser()) Then
                    frmNewUser.CallShow(frmNewUser.menuCall_Type.FirstUser, False)
                Else
                    frmNewUser.CallShow(frmNewUser.menuCall_Type.NewUserX, False)
                End If
            Case menuResult.MenuStep_0
                gfrmFrame.SetMenuStep(True, 0, False)
            Case menuResult.MenuStep_0_2
                gfrmFrame.ShowMenu(0, 2)
        End Select
    End Sub
#End Region

#Region "Variables"
    ''' <summary>
    ''' Created in the constructor, each bound to its own path text box and browse button. They
    ''' differ only in the last constructor argument: False for the main folder, True for the
    ''' vocabulary folder.
    ''' </summary>
    Friend mFilMain As clsFileListBox
    Friend mFilVoc As clsFileListBox
#End Region

#Region "Properties"
    ''' <summary>
    ''' Shadows hides the base member. Only calls made through a frmConvertVT3-typed reference run
    ''' this setter; calls through a plain Form reference set the base size directly. The helper
    ''' runs before the base assignment and receives the current initialization flag.
    ''' </summary>
    Public Shadows Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, genuForm.ConvertVT3, False)
            MyBase.Size = value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as Size: the scaling helper sees the new client size before it is applied.
    ''' </summary>
    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, genuForm.ConvertVT3, False)
            MyBase.ClientSize = value
        End Set
    End Property
#End Region

#Region "Form Events"
    ''' <summary>
    ''' Order matters here. Controls must exist before the file list boxes and status object are
    ''' bound to them. mblnInitializeDone holds the EarlyInitializeDone value while the rest runs,
    ''' and becomes True only at the end, which also gates Form_Layout.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        clsMonoProblem.InitializeComponent2(Me)

        mblnInitializeDone = EarlyInitializeDone()

        mFilMain = New clsFileListBox(txtMainPath, cmdMainPath, Nothing, "", False)
        mFilVoc = New clsFileListBox(txtVocPath, cmdVocPath, Nothing, "", True)
        mStatus = New clsConvertStatus(lblStatus, picProgress, ToolTip1)

        Ty(Me, ToolTip1, genuForm.ConvertVT3, Tx(Ty("Datenimport aus Version ~1§07029§"), clsInstallInfo.MainVersionString(genuVersion.V3)), clsUserInterface.menuResolveMode.FirstTime)

        Me.lblEnterPath.Text = Tx(Ty("Bitte stellen Sie den Ordner ein, in dem sich die alte Version des+V+trainers (Version ~1) befindet:§07030§"), clsInstallInfo.MainVersionString(genuVersion.V3))
        Me.lblInfoData.Text = Tx(Ty("Bitte wählen Sie aus, welche Daten aus Version ~1 kopiert und ins Datenformat von Version ~2 umgewandelt " & _
                             "werden sollen. Beim ersten Start von Version ~2 sollten Sie alle Daten übertragen. Version ~1 kann anschließend " & _
                             "deinstalliert werden.§07031§"), clsInstallInfo.MainVersionString(genuVersion.V3), clsInstallInfo.MainVersionString(genuVersion.V5))

        ' All three combos get the same two choices. The installed-media combo is filled with 0 as
        ' the last argument, while the public and private ones get 1.
        CboFill(cboInstalledMediaAction, Ty("Kopieren#Verschieben#§07032§"), 0)
        CboFill(cboPublicMediaAction, Ty("Kopieren#Verschieben#§07033§"), 1)
        CboFill(cboPrivateMediaAction, Ty("Kopieren#Verschieben#§07034§"), 1)

        gColors.NewColors(Me, genuForm.ConvertVT3, clsColors.menuResolveMode.FirstTime)

        ' If the standard folder is unknown or does not exist, the picker falls back to the root
        ' of drive C, built with DirSep.
        Dim pathV3 As String = clsInstallInfo.StandardInstallPath(genuVersion.V3)
        If Not String.IsNullOrEmpty(pathV3) AndAlso PathExists(pathV3) Then
            mFilMain.Path = pathV3
        Else
            mFilMain.Path = "c:" & DirSep()
        End If

        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' A user-initiated close is cancelled and rerouted through cmdCancel_Click, which hides and
    ''' closes the form itself. Letting the default close proceed would skip saving options and
    ''' setting meintResult.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If UserIsClosing(Me, e) Then
            Call cmdCancel_Click(Nothing, Nothing)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Cancelling the event stops the default help-button behaviour, so only the program's own hint
    ''' is shown.
    ''' </summary>
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
    End Sub

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape acts like the cancel button, but only while that button is enabled. Otherwise the
        ' key is left unhandled.
        If e.KeyChar = ChrW(System.Windows.Forms.Keys.Escape) Then
            If Me.cmdCancel.Enabled Then
                Call cmdCancel_Click(Nothing, Nothing)
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub Form_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
        ' Das Me.WindowState wird beim Öffnen (!) eines modalen Dialogs zu 1 obwohl Me noch im Normal-Status ist!
        ' Das muß bei Show vorher abgefangen werden, sonst muß anschließend vieles neu gemacht werden
        If mblnInitializeDone Then
            ' Once initialization is done, a minimized form skips layout work, and a layout event
            ' that does not affect this form is ignored.
            If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                ' alles, was wegen dem Verkleinern eines Formulares gerade
                ' nicht klappt, wird ausgelassen.
                Exit Sub
            Else
                If Not LayoutAffectsControl(e, Me) Then Exit Sub
            End If
        End If
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        BTFShown(Me, genuForm.ConvertVT3)
        ' The help topic is set only once the form is actually on screen.
        Call MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        BTFActivated(Me, genuForm.ConvertVT3)
    End Sub
#End Region

#Region "Private functions"
    Private Sub OptionsSet()
        gWinOpt.SetToFrm(Me)
    End Sub

    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me)
    End Sub

    Private Sub HideForm()
        FormHide(Me, genuForm.ConvertVT3)
    End Sub
#End Region

#Region "Control Events"
    ''' <summary>
    ''' Validating first commits any pending edits before the options are read back from the form.
    ''' Then the form is hidden and closed, and the result is chosen last. Example: not called from
    ''' the menu and no first user yet gives frmNewUser, so CallShow opens the new-user form in
    ''' FirstUser mode.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ValidateControls(Me)
        OptionsGet()
        HideForm()
        FormClose(Me)

        If mblnCall_FromMenu Then
            meintResult = menuResult.MenuStep_0_2
        ElseIf String.IsNullOrEmpty(gInstallInfo.NameOfFirstUser()) Then
            meintResult = menuResult.frmNewUser
        Else
            meintResult = menuResult.MenuStep_0
        End If
    End Sub

    ''' <summary>
    ''' This only sets a flag and changes the button text to show that cancelling is under way. It
    ''' does not stop anything directly.
    ''' </summary>
    Private Sub cmdCancelConvertVoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelConvertVoc.Click
        mblnCancelConvertVoc = True
        cmdCancelConvertVoc.Text = Ty("{{Umwandlungsvorgang}} wird abgebrochen...§07037§")
    End Sub

    ''' <summary>
    ''' Same as the vocabulary cancel, but for the data conversion flag.
    ''' </summary>
    Private Sub cmdCancelConvertData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelConvertData.Click
        mblnCancelConvertData = True
        cmdCancelConvertData.Text = Ty("{{Umwandlungsvorgang}} wird abgebrochen...§07038§")
    End Sub

    ''' <summary>
    ''' Checks every entry in the vocabulary list; the following handler unchecks them all. The
    ''' account buttons do the same for lstAccounts.
    ''' </summary>
    Private Sub cmdAllVFs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAllVFs.Click
        LstCheck(lstVoc, True)
    End Sub

    Private Sub cmdNoVFs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNoVFs.Click
        LstCheck(lstVoc, False)
    End Sub

    Private Sub cmdAllAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllAccounts.Click
        LstCheck(lstAccounts, True)
    End Sub

    Private Sub cmdNoAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNoAccounts.Click
        LstCheck(lstAccounts, False)
    End Sub

    ''' <summary>
    ''' Clicking either info label selects its radio button, so the labels act as larger click
    ''' targets.
    ''' </summary>
    Private Sub lblPublicVFInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPublicVFInfo.Click
        optPublicVF.Checked = True
    End Sub

    Private Sub lblPrivateVFInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPrivateVFInfo.Click
        optPrivateVF.Checked = True
    End Sub

    ''' <summary>
    ''' Each action combo is usable only while its matching media check box is ticked. The three
    ''' handlers mirror one another.
    ''' </summary>
    Private Sub chkInstalledMedia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInstalledMedia.CheckedChanged
        cboInstalledMediaAction.Enabled = chkInstalledMedia.Checked
    End Sub

    Private Sub chkPublicMedia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPublicMedia.CheckedChanged
        cboPublicMediaAction.Enabled = chkPublicMedia.Checked
    End Sub

    Private Sub chkPrivateMedia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrivateMedia.CheckedChanged
        cboPrivateMediaAction.Enabled = chkPrivateMedia.Checked
    End Sub
#End Region

End Class
