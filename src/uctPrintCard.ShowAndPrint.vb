' Lets the user set up card printing for a vocabulary file and hands those settings to the preview
' and print dialogs. The constructor maps designer controls into arrays and numeric wrappers,
' fills the fixed combo boxes, and hides the header tab when access is lacking. CallShow rebuilds
' the front and back content lists from the current file's two language captions before showing
' the control in the output frame. Settings move between the form and mOpt through SetToFrm and
' GetFromFrm, and almost every option change ends in RefreshArgs. The mblnInitializeDone flag
' gates the size setters and the front-content handler while the control is still being built.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.IO.File
Imports System.Runtime.InteropServices


Partial Friend Class uctPrintCard
    Inherits System.Windows.Forms.UserControl

    '  V 6.0.15    - 19.8.2010

    '*****************************************************************************************
    '*
    '*  Vokabeltrainer
    '*
    '*  file:       frmPrintCard.frm
    '*              A form of Vokabeltrainer
    '*   comments:  Card Printing
    '*
    '*****************************************************************************************

    Friend mOpt As New clsPrintCardOpt
    Private mHeaders As New clsPrintCardHeaders

    ''' <summary>
    ''' Assigned from the act passed to CallShow, so the language captions used in the content combo
    ''' boxes come from this object.
    ''' </summary>
    Friend mVF As clsVF
    Private mInputFile As String

    ''' <summary>
    ''' Filled in the constructor from the designer controls with suffixes _0 and _1, so handlers
    ''' shared by both buttons can reach the matching label and option by index.
    ''' </summary>
    Friend cmdOutSimple(1) As Button
    Friend lblOutSimple(1) As Label

    Friend optShowFront(1) As RadioButton

    Friend mNudXBorder As clsTxtNum
    Friend mNudYBorder As clsTxtNum
    Friend mNudXDiv As clsTxtNum
    Friend mNudYDiv As clsTxtNum
    Friend mDudExpMin As clsTxtFontSize
    Friend mDudExpMax As clsTxtFontSize

    Friend mTxtHeaderDist As clsTxtNum
    Friend mTxtHeaderNum As clsTxtNum

    Friend mUctInfo As clsUctInfo

    '------------------------------
    'Shapes

    Public WithEvents cmdDivPreset4 As System.Windows.Forms.Button
    Public WithEvents cmdDivPreset3 As System.Windows.Forms.Button
    Public WithEvents cmdDivPreset2 As System.Windows.Forms.Button
    Public WithEvents cmdDivPreset1 As System.Windows.Forms.Button

    Public WithEvents cmdFrontHeaderCentre As System.Windows.Forms.Button
    Public WithEvents cmdFrontHeaderRight As System.Windows.Forms.Button
    Public WithEvents cmdFrontHeaderLeft As System.Windows.Forms.Button
    Public WithEvents cmdFrontFooterCentre As System.Windows.Forms.Button
    Public WithEvents cmdFrontFooterRight As System.Windows.Forms.Button
    Public WithEvents cmdFrontFooterLeft As System.Windows.Forms.Button
    Public WithEvents txtHeaderNum As System.Windows.Forms.TextBox
    Public WithEvents lblHeaderNum As System.Windows.Forms.Label
    Public WithEvents txtHeaderDist As System.Windows.Forms.TextBox
    Public WithEvents lblHeaderDist As System.Windows.Forms.Label
    Public WithEvents cmdHeaderFontCommon As System.Windows.Forms.Button
    Public WithEvents cmdHeaderReset As System.Windows.Forms.Button
    Public WithEvents cmdReverseHeaderLeft As System.Windows.Forms.Button
    Public WithEvents cmdReverseHeaderRight As System.Windows.Forms.Button
    Public WithEvents cmdReverseHeaderCentre As System.Windows.Forms.Button
    Public WithEvents cmdReverseFooterLeft As System.Windows.Forms.Button
    Public WithEvents cmdReverseFooterRight As System.Windows.Forms.Button
    Public WithEvents cmdReverseFooterCentre As System.Windows.Forms.Button
    '----------------------------
    'Low level code


    Public Sub New()

        ' new Wixard 06.10.2006

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Wird für MonoProblem gebraucht
        Call clsMonoProblem.InitializeComponent2(Me)

        ' Add any initialization after the InitializeComponent() call.
        cmdOutSimple(0) = cmdOutSimple_0
        cmdOutSimple(1) = cmdOutSimple_1

        lblOutSimple(0) = lblOutSimple_0
        lblOutSimple(1) = lblOutSimple_1

        optShowFront(0) = optShowFront_0
        optShowFront(1) = optShowFront_1

        ' Each wrapper binds a designer text box to a clsTxtNum or clsTxtFontSize object; the
        ' wrappers are created before EarlyInitializeDone and before any handler reads them.
        mNudXBorder = New clsTxtNum(nudXBorder, True, True, False, 0, 40, 1, 5, 0)
        mNudYBorder = New clsTxtNum(nudYBorder, True, True, False, 0, 40, 1, 5, 0)
        mNudXDiv = New clsTxtNum(nudXDiv, True, True, False, 1, 8, 1, 2, 2)
        mNudYDiv = New clsTxtNum(nudYDiv, True, False, False, -1, 12, 1, 2, 2)

        mDudExpMin = New clsTxtFontSize(dudExpMin, False, True, True, gFontSizes.SizeMin, gFontSizes.SizeMax, 1, 3, 8)
        mDudExpMax = New clsTxtFontSize(dudExpMax, False, True, True, gFontSizes.SizeMin, gFontSizes.SizeMax, 1, 3, msngPREF_EXP_MAX)

        mTxtHeaderDist = New clsTxtNum(txtHeaderDist, True, True, True, 0, 2, 0.1, 0.5, 0.2)
        mTxtHeaderNum = New clsTxtNum(txtHeaderNum, True, True, True, 0, 9999999, 1, 10, 1)

        ' From here until the end of the constructor the flag holds EarlyInitializeDone's result,
        ' which the Size and ClientSize setters and the front-content handler read; it is forced
        ' to True once setup is complete.
        mblnInitializeDone = EarlyInitializeDone()

        mUctInfo = New clsUctInfo(Me, genuForm.PrintCard, _
            clsUctInfo.menuParentForm.OutputFrame, Ty("V+kärtchen drucken§07122§"), Nothing)

        Call Ty(Me, ToolTip1, genuForm.PrintCard, clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.PrintCard, clsColors.menuResolveMode.FirstTime)

        ' The item texts come from translated strings whose entries are separated by '#'.
        Call CboFill(cboFrontLine, Ty("Schneidelinien#Gestrichelt#Punktiert#Keine Linien#Schnittkreuze§09580§"), 3) 'Ab v1.68
        Call CboFill(cboBackLine, Ty("Schneidelinien#Gestrichelt#Punktiert#Keine Linien#Schnittkreuze§09581§"), 1) 'ab v1.68
        Call CboFill(cboXAlign, Ty("Linksbündig#Rechtsbündig#Zentriert§02831§"), 2)
        Call CboFill(cboYAlign, Ty("Oben#Unten#Zentriert§02832§"), 2)

        ' Visibility is set once here, from the initial state of chkOnlyPrintable.
        chkLeaveBlank.Visible = Not BlnOfChk(chkOnlyPrintable)

        gFontSizes.FillDud(dudExpMin)
        gFontSizes.FillDud(dudExpMax)

        ' The header tab is dropped when the access rights lack header printing; the Contains
        ' check prevents a second removal from failing.
        If Not gAccess.PrintCard_Headers Then
            If tabPrintCard.TabPages.Contains(tpgHeader) Then tabPrintCard.TabPages.Remove(tpgHeader)
        End If
        mOpt.mOutSimple(0).SetPrefs(clsOutSimpleOpt.menuType.PrintCard)
        mOpt.mOutSimple(1).SetPrefs(clsOutSimpleOpt.menuType.PrintCard)

        mblnInitializeDone = True

    End Sub

    Friend Sub CallShow(ByVal vAct As clsAct)

        Dim intIndex1 As Integer
        Dim intIndex2 As Integer

        mAct = vAct
        mVF = vAct.mVF

        ' A nonzero item count means the control has been shown before, so the user's current
        ' choices are kept. On the first show the defaults are front = first language (0) and back
        ' = second language (1).
        If cboFrontCont.Items.Count Then
            intIndex1 = cboFrontCont.SelectedIndex
            intIndex2 = cboBackCont.SelectedIndex
        Else
            intIndex1 = 0
            intIndex2 = 1
        End If
        ' The lists are rebuilt on every show because the active file, and with it the language
        ' captions, may have changed. Index 2 is always the empty entry.
        With cboFrontCont
            .Items.Clear()
            .Items.Add(mVF.Lang(1).Caption)
            .Items.Add(mVF.Lang(2).Caption)
            .Items.Add(Tx("--- ~1 ---", Ty("Leer§02833§")))
        End With

        With cboBackCont
            .Items.Clear()
            .Items.Add(mVF.Lang(1).Caption)
            .Items.Add(mVF.Lang(2).Caption)
            .Items.Add(Tx("--- ~1 ---", Ty("Leer§02834§")))
        End With

        SetCbo(cboFrontCont, intIndex1)
        SetCbo(cboBackCont, intIndex2)

        lblOutSimple(0).Text = mOpt.mOutSimple(0).Caption
        lblOutSimple(1).Text = mOpt.mOutSimple(1).Caption

        ' The running header number is taken from the act's options when the act has any.
        If Not mAct.mOpt Is Nothing Then mTxtHeaderNum.FromInt(mAct.mOpt.mintPrintCardHeaderNum, True)

        ' The notification flag is cleared before the load, so the standard layout is applied only
        ' once per request.
        If gNotify.PrintCard_mblnLoadStandard Then
            gNotify.PrintCard_mblnLoadStandard = False
            ' Standard nach Layout aus ini-Datei aktivieren
            Call StandardLoadOrSet()
        End If

        Call RefreshArgs()

        SetTab(tabPrintCard, tpgLayout)

        gfrmOutputFrame.ShowWithCmdGen(Me, genuForm.PrintCard)

    End Sub

    Public Shadows Property Size() As Size
        Get
            Return MyBase.Size
        End Get
        Set(value As Size)
            ' The auto-scale mode is adjusted before the base size changes, using whether
            ' initialization has finished.
            Call SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, genuForm.PrintCard)
            MyBase.Size = value
        End Set
    End Property

    Public Shadows Property ClientSize() As Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(value As Size)
            Call SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, genuForm.PrintCard)
            MyBase.ClientSize = value
        End Set
    End Property

    Friend Sub FormShown()

        Call BTFShown(Me, genuForm.PrintCard)

        Call MousePointerDefault()
        Call gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    ''' <summary>
    ''' Returns early only when a file list exists and its LoadStandard is 0. When there is no file
    ''' list, or LoadStandard is nonzero, mOpt is reset to its preferences and pushed into the
    ''' controls.
    ''' </summary>
    Private Sub StandardLoadOrSet()

        If gfrmOutputFrame.mFileList Is Nothing Then
        ElseIf gfrmOutputFrame.mFileList.LoadStandard = 0 Then
            Exit Sub
        End If

        mOpt.SetPrefs()
        mOpt.SetToFrm(Me)

        Call RefreshArgs()

    End Sub

    ''' <summary>
    ''' Version V1 and V2 files are reported as an unexpected case and nothing is loaded. Any other
    ''' version is loaded into mOpt, its description is passed back through rstrSettingsDescription,
    ''' and the values are applied to the form.
    ''' </summary>
    Friend Function LoadSettings(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String, ByRef rstrSettingsDescription As String) As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                Call UnexpectedCase("")
            Case Else
                Call mOpt.Load(veintVersion, vstrPathFile)
                rstrSettingsDescription = mOpt.mstrFileDescription
                Call mOpt.SetToFrm(Me)
                Call RefreshArgs()
        End Select

    End Function

    Friend Function SaveSettings(ByVal vstrPathFile As String) As Integer

        ' Current control values are copied into mOpt first, so edits not yet stored in mOpt are
        ' written too; the result of Save becomes the return value.
        Call mOpt.GetFromFrm(Me)
        SaveSettings = mOpt.Save(vstrPathFile)

    End Function

    Private Sub cboBackLine_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBackLine.SelectedIndexChanged

        'BackLine changed
        Call RefreshArgs()

    End Sub

    Private Sub cboFrontCont_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFrontCont.SelectedIndexChanged

        ' Skipped during construction so that filling the lists does not start the pairing logic
        ' below.
        If Not mblnInitializeDone Then Exit Sub

        ' When the front shows a language, the back is switched to the other one: front 0 gives
        ' back 1, and front 1 gives back 0. Choosing the empty entry (2) leaves the back
        ' unchanged.
        If cboFrontCont.SelectedIndex < 2 Then
            SetCbo(cboBackCont, 1 - cboFrontCont.SelectedIndex)
        End If

        Call RefreshArgs()

    End Sub


    Private Sub cboBackCont_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBackCont.SelectedIndexChanged

        'BackCont changed
        Call RefreshArgs()

    End Sub

    Private Sub cboFrontLine_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFrontLine.SelectedIndexChanged

        'PrintLine changed
        Call RefreshArgs()

    End Sub

    Private Sub cboXAlign_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboXAlign.SelectedIndexChanged

        Call RefreshArgs()

    End Sub

    Private Sub cboYAlign_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboYAlign.SelectedIndexChanged
        Call RefreshArgs()

    End Sub

    Private Sub chkLeaveBlank_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLeaveBlank.CheckStateChanged

        Call RefreshArgs()

    End Sub

    ''' <summary>
    ''' Pending edits in the controls are validated before the control closes; FormClosing also goes
    ''' through this path.
    ''' </summary>
    Friend Sub cmdBack_Click()

        Call ValidateControls(Me)
        Call CloseForm()

    End Sub

    Private Sub chkOnlyPrintable_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOnlyPrintable.CheckStateChanged

        Call RefreshArgs()

    End Sub

    Private Sub cmdOutSimple_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOutSimple_1.Click, cmdOutSimple_0.Click

        Dim intIndex As Short
        Dim objSimple As clsOutSimpleOpt

        ' The index comes from the clicked button's name, so one handler serves both output
        ' buttons.
        intIndex = IndexOfName(CType(eventSender, Button).Name)
        ' The dialog result is copied into the existing entry rather than replacing it, so mOpt
        ' keeps its own instance, and the label is refreshed from the updated caption.
        objSimple = frmOutSimple.CallShow(mOpt.mOutSimple(intIndex))
        mOpt.mOutSimple(intIndex).CopyFrom(objSimple)

        lblOutSimple(intIndex).Text = mOpt.mOutSimple(intIndex).Caption
        Call RefreshArgs()
    End Sub

    Friend Sub ShowPreview(ByVal vSelection As clsSelection)

        ' Current form values are pushed into the act's options so that the preview uses what is
        ' on screen.
        If Not mAct.mOpt Is Nothing Then mAct.mOpt.GetFromFrm(Me)

        Call frmPreview.CallShow(mAct, vSelection, frmPreview.menuTask.Card, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' After printing, the header number moves on by the count that frmPrintCardInfo reports
    ''' through intPrinted. For example, a header number of 5 with 12 cards printed becomes 17, so
    ''' the next print run continues the numbering. The new value is written back to the act's
    ''' options.
    ''' </summary>
    Friend Sub Print(ByVal vSelection As clsSelection)

        Dim intHeaderNum As Integer
        Dim intPrinted As Integer

        Call ValidateControls(Me)
        Call MousePointerHourglass()

        Call RefreshArgs()

        ' Reset before the call because the dialog returns the printed count through this
        ' variable.
        intPrinted = 0
        If Not mAct.mOpt Is Nothing Then mAct.mOpt.GetFromFrm(Me)
        Call frmPrintCardInfo.CallShow(mAct, vSelection, intPrinted)
        intHeaderNum = mTxtHeaderNum.ToInt + intPrinted

        mTxtHeaderNum.FromInt(intHeaderNum, True)
        If Not mAct.mOpt Is Nothing Then mAct.mOpt.GetFromFrm(Me)

    End Sub

    Private Sub cmdLandscape_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLandscape.Click

        ' The orientation is stored directly in mOpt rather than in a control; RefreshArgs then
        ' applies it.
        mOpt.blnLandscape = True
        Call RefreshArgs()

    End Sub

    Private Sub cmdPortrait_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPortrait.Click

        mOpt.blnLandscape = False
        Call RefreshArgs()

    End Sub

    Private Sub cmdStandard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStandard.Click

        Dim strMsg As String

        'ask, if from file, if not cancel
        strMsg = Ty("Möchten Sie die Einstellungen zum Drucken von V+kärtchen auf Standardwerte zurücksetzen?§02835§") & vbNewLine & vbNewLine

        ' Only a Yes result goes on to reset the settings; any other answer leaves everything as
        ' it is.
        If MsgBoxNormal(strMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.DefaultButton3, Ty("Standardeinstellungen§02836§")) <> MsgBoxResult.Yes Then

            Exit Sub
        End If

        Call StandardLoadOrSet()

    End Sub

    ''' <summary>
    ''' Key presses are handed to the output frame's shared key handling.
    ''' </summary>
    Friend Sub Form_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Call gfrmOutputFrame.GenKeyPress(eventArgs, False)

    End Sub

    Friend Sub Form_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

    End Sub

    Friend Sub Form_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp

    End Sub

    Private Sub Form_Layout(ByVal eventSender As Object, ByVal eventArgs As LayoutEventArgs) Handles MyBase.Layout

    End Sub

    ''' <summary>
    ''' Closing follows the same path as the Back button, so controls are validated before the
    ''' close.
    ''' </summary>
    Friend Sub FormClosing()

        Call cmdBack_Click()

    End Sub

End Class
