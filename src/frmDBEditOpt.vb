Option Explicit On
Imports System.ComponentModel
Friend Class frmDBEditOpt

    Private Const meintForm As genuForm = genuForm.DBEditOpt

    Private mblnInitializeDone As Boolean   'Flag for multiple initialization

    Friend mTxtExpMin As clsTxtFontSize
    Friend mTxtExpMax As clsTxtFontSize

    '=========================================================================================================================================================
#Region "Form management"
#Region "Generated code"
    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Einmalige Initialisierung für ClassMonoProblem
        '(wird sowohl hier sowie auch im New aller anderen Forms benötigt, weil VB noch keine Form als Start-Objekt akzeptiert)
        clsMonoProblem.InitializeComponent2(Me)
        ' The Size and ClientSize setters receive this flag. It stays as EarlyInitializeDone()
        ' returned it while the combo boxes are filled and becomes True only after that.
        mblnInitializeDone = EarlyInitializeDone()

        'Translate the form and all it's controls
        Ty(Me, ToolTip1, genuForm.DBEditOpt, Ty("Optionen für die V+eingabe§00797§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.DBEditOpt, clsColors.menuResolveMode.FirstTime)

        'Initialize the object for the text boxes
        mTxtExpMin = New clsTxtFontSize(txtExpMin, True, True, True, gFontSizes.SizeMin, gFontSizes.SizeMax, 1.0F, 3.0F, 16.0F, "", "", False, -1, False)
        mTxtExpMax = New clsTxtFontSize(txtExpMax, True, True, True, gFontSizes.SizeMin, gFontSizes.SizeMax, 1.0F, 3.0F, 16.0F, "", "", False, -1, False)

        'Fill the combo boxes
        CboFill(cboLayoutWrd, Ty("Immer nebeneinander#Möglichst untereinander#Immer untereinander§00798§"), 0)
        CboFill(cboLayoutPhr, Ty("Immer nebeneinander#Möglichst untereinander#Immer untereinander§08240§"), 1)
        CboFill(cboDbgFontSize, Ty("Sehr klein (8 Punkt)#Klein (10 Punkt)#Mittel (12 Punkt)#Groß (14 Punkt)#Sehr groß (18 Punkt)§00799§"), 0)
        CboFill(cboPasteImageName, Ty("Immer automatisch#Bei Bedarf nachfragen#Immer nachfragen§09754§"), 1)

        'End of initialization
        mblnInitializeDone = True

    End Sub
#End Region

    ''' <summary>
    ''' OptionsSet must run before ShowControls so visibility follows the loaded values.
    ''' CheckedChanged fires only on a real change, so the explicit call covers values that match
    ''' the designer defaults.
    ''' </summary>
    Friend Sub CallShow()
        'Show current options, then show the form
        OptionsSet()
        ShowControls()
        gfrmFrame.ShowWithCmdGen(Me, genuForm.DBEditOpt)
    End Sub

    ''' <summary>
    ''' This shadows Size rather than overriding it. Only calls made through a frmDBEditOpt
    ''' reference pass through SetAutoScaleModeOfSize; calls through a Form or Control reference
    ''' skip it.
    ''' </summary>
    Overloads Property Size As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, meintForm, False)
            MyBase.Size = value
        End Set
    End Property

    Overloads Property ClientSize As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, meintForm, False)
            MyBase.ClientSize = value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        '(Demand form to get complete focus)
        BTFActivated(Me, meintForm)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'Show cursor, set topic
        BTFShown(Me, meintForm)
        MousePointerDefault()

        'Set the topic for the HTML help
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

    End Sub
#End Region
    '=========================================================================================================================================================

    Private Sub OptionsSet()
        'Show current options on form
        gWinOpt.SetToFrm(Me, False)
    End Sub

    Private Sub OptionsGet()
        'Take options from form
        gWinOpt.GetFromFrm(Me)
    End Sub

    ''' <summary>
    ''' OK reads the controls back into gWinOpt before hiding. Cancel only hides, and the next
    ''' CallShow reloads from gWinOpt, so unconfirmed edits are lost.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'Write the entries back to the options class
        OptionsGet()
        'Unload the form
        FormHide(Me, meintForm)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        'close the form
        FormHide(Me, meintForm)
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling stops the form from switching to the question-mark help cursor after the hint
        ' is shown.
        e.Cancel = True
    End Sub

    Private Sub Form_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            ' This works only because KeyPreview is True in the designer; without it the focused
            ' control would get the key first. Handled stops the Escape character from reaching
            ' that control.
            Case Chr(CInt(System.Windows.Forms.Keys.Escape))
                cmdCancel_Click(Nothing, Nothing)
                e.Handled = True
        End Select
    End Sub

    Private Sub chkViewWithRigWro_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkViewWithRigWro.CheckedChanged
        'Auto-corrigieren / Rätsel-Text abschalten / anschalten
        ShowControls()
    End Sub

    Private Sub chkViewWithPuz_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkViewWithPuz.CheckedChanged
        'Rätsel-Text abschalten / anschalten
        ShowControls()
    End Sub

    ''' <summary>
    ''' The auto-text checkbox is visible only when at least one of the two source checkboxes is
    ''' checked.
    ''' </summary>
    Private Sub ShowControls()
        'Show/hide controls depending on state settings at last save of options

        chkViewWithAutoTextRigPuz.Visible = BlnOfChk(chkViewWithRigWro) Or _
                                            BlnOfChk(chkViewWithPuz)

    End Sub

End Class
