Imports VB = Microsoft.VisualBasic

Friend Class frmPrintCardHeader
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer.vb"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Initialize the components that need extra or special handling
        'Also translate the form.
        clsMonoProblem.InitializeComponent2(Me)

        'Initialize all variables to their default value. Do not use the 
        'initializer in the Dim x as type = value way, because Form.new()
        'does reset all variables to their default value.
        'Read this before you remove the following line.
        '
        'The trick is to store in variable mblnInitializeDone if everything
        'is initialized. We do this by calling modMain.EarlyInitializeDone()
        'which returns True, only if (and only if) this function called is by 
        'the global main form in Form.load.
        '
        'Now if we initialize the form and then the form.show command is 
        'executed, Windows calls .new(), .resume() and .load(). When .load() is 
        'executed the global main form has done it's work and therefore 
        'EarlyInitializeDone() does return True. Thus, subsequently
        'mblnInitializeDone is set to True, which means that this forms 
        'initialization is complete.
        mblnInitializeDone = modMain.EarlyInitializeDone()

        ' Must follow InitializeComponent, because txtMinWidth is Nothing before that call.
        mTxtMinWidth = New clsTxtNum(txtMinWidth, True, True, True, 1, 100, 1, 10, 10, "", "", False, -1, False)

        CboFill(cboMultiLine, modMain.Ty("Immer einzeilig, überschüssigen Text abschneiden#Bei Bedarf mehrzeilig§09595§"), 0)

        modMain.Ty(Me, ToolTip1, genuForm.PrintCardHeader, modMain.Ty("Kopf- und Fußzeile§09594§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.PrintCardHeader, clsColors.menuResolveMode.FirstTime)
        ' Set unconditionally once setup is done, whatever EarlyInitializeDone returned above.
        ' From here on the Size setters and cboElement_SelectedIndexChanged treat the form as
        ' initialized.
        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Shadows is not an override, so only callers holding a frmPrintCardHeader reference reach
    ''' this setter. A call through a Form or Control reference sets MyBase.Size directly and skips
    ''' SetAutoScaleModeOfSize.
    ''' </summary>
    Public Shadows Property Size() As System.Drawing.Size
        Set(ByVal value As System.Drawing.Size)
            SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, meintForm, False)
            MyBase.Size = value
        End Set
        Get
            Return MyBase.Size
        End Get
    End Property

    Public Shadows Property ClientSize() As System.Drawing.Size
        Set(ByVal value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, meintForm, False)
            MyBase.ClientSize = value
        End Set
        Get
            Return MyBase.ClientSize
        End Get
    End Property

#End Region

    'All Forms in this prog which show themselves as a dialog should use the following
    'code instead of frmXXX.showdialog() or calls to sub gShowForm.
    '
    'Assume your forms name is frmXXX
    '1. call: frmXXX.call_Show
    '2. then inside of this call, you do all the necessary but leave out things which
    '   should always be done before showing the form. Like filling combos, seting the
    '   language and so on.
    '3. then call gShow(me, conFormFrm, RunMode, vSilent)
    '4. place a call to an onshow(ByVal sender As Object, ByVal e As System.EventArgs)
    '   and place the code wich must be executed everytime before the form is shown here.
    '   Even for forms which are only shown once, for better information. And for those
    '   its easy to execute the code from the call or the onshow
    '   But do not place anything in the onload
    '5. at the end of your call_show call BTFShown(Me, conFormFrm) to initialize the Y 
    '   positions (in small window mode) correctly.

    Private Const meintForm As genuForm = genuForm.PrintCardHeader


    'Initialize this form when early properties have been set.
    Private mblnInitializeDone As Boolean

    'Most of the time the form should be ignoring dynamic events like .changed, _
    '.checked, .selected index changed, and so on. Therefore all events are protected
    'by testing this bolean variable. If we need to have the intermediate formstate where
    'we must execute event code when the form is shown we will simply execute the code
    'we need and in the meantime set this variable to FALSE
    Private mblnAllowEvents As Boolean

    Friend mVF As clsVF
    ''' <summary>
    ''' Only cmdOK_Click calls OptionsGet. Cancel, Escape and closing the window leave this header
    ''' unchanged.
    ''' </summary>
    Friend mCall_Header As clsPrintCardHeader     'This is the calling header. Thus, modify only on OK

    Friend mfntFont As System.Drawing.Font
    Friend mTxtMinWidth As clsTxtNum

    '--------- General form things, apply to all forms ones -------
    Friend Sub CallShow(ByVal vVF As clsVF, ByVal vHeader As clsPrintCardHeader)
        'Set some early properties
        mblnAllowEvents = False
        mVF = vVF
        mCall_Header = vHeader

        ' Filling the combo can raise SelectedIndexChanged. mblnAllowEvents is still False here,
        ' so no placeholder gets inserted into txtText.
        clsPrintCardHeader.FillCboElements(cboElement, vVF)

        mblnAllowEvents = True
        OptionsSet()

        ' Shown only after OptionsSet, so the controls already hold the header's current values.
        modForms.gfrmOutputFrame.ShowWithCmdGen(Me, meintForm)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, meintForm)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        BTFShown(Me, meintForm)
        MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' KeyPreview is True, so Escape arrives here before any control sees it. If Cancel is
        ' hidden or disabled, the key is left unhandled.
        If e.KeyChar = Chr(Keys.Escape) And cmdCancel.Visible And cmdCancel.Enabled Then
            'Yes we do the cmdCancel.visible here, the idea is, if the usercontrol is vissible
            'we use the cancel if its enabled. If the cancel is not visible then
            'we check if the cmdok is visible and enabled and use it if applicable.
            Call Me.cmdCancel_Click(cmdCancel, New System.EventArgs)
            e.Handled = True
        End If
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling stops the default help-cursor mode. The hint is shown instead.
        e.Cancel = True
    End Sub

    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A close started by the user is always cancelled and handled like Cancel. The form is
        ' hidden instead, so this instance can be shown again.
        If modCommonControl.UserIsClosing(Me, e) Then
            If cmdCancel.Visible And cmdCancel.Enabled Then
                Call Me.cmdCancel_Click(cmdCancel, New System.EventArgs)
            Else
                Me.HideForm()
            End If
            e.Cancel = True
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.HideForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.OptionsGet()
        Me.HideForm()
    End Sub

    Private Sub HideForm()
        FormHide(Me, genuForm.PrintCardHeader)
    End Sub

    Private Sub OptionsSet()
        mCall_Header.SetToFrm(Me, mVF)
    End Sub

    Private Sub OptionsGet()
        mCall_Header.GetFromFrm(Me, mVF)
    End Sub

    Private Sub cboElement_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboElement.SelectedIndexChanged
        If Not mblnInitializeDone Then Return
        If Not mblnAllowEvents Then Return
        If cboElement.SelectedIndex < 0 Then Return

        Dim strInsert As String = cboElement.SelectedItem.ToString
        If String.IsNullOrEmpty(strInsert) Then Return
        ' Separator entries only group the list and are never inserted.
        If strInsert = clsPrintCardHeader.mstrCBO_SEP Then Return

        ' Replaces the selected text, or inserts at the caret if nothing is selected.
        ' HideSelection = False keeps that selection visible while the combo has focus.
        txtText.SelectedText = strInsert
        SecureSetFocus(txtText)
        ' Clearing the selection lets the same placeholder be inserted again. The
        ' SelectedIndexChanged this raises stops at the SelectedIndex < 0 check.
        SetCbo(cboElement, -1)
    End Sub

    Private Sub cmdFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFont.Click
        With gfrmFrame.dlgFont
            .Font = mfntFont
            .FontMustExist = False
        End With

        Dim enuResult As System.Windows.Forms.DialogResult = gfrmFrame.dlgFont.ShowDialog()
        If enuResult = System.Windows.Forms.DialogResult.OK Then
            mfntFont = gfrmFrame.dlgFont.Font
            lblFont.Text = clsPrintCardHeader.FontCaption(mfntFont)
        End If
    End Sub

    Private Sub cmdColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdColor.Click
        With gfrmFrame.dlgColor
            ' The chosen colour is stored only in lblColor.BackColor. OptionsGet reads it from
            ' there.
            .Color = lblColor.BackColor
        End With

        Dim enuResult As System.Windows.Forms.DialogResult = gfrmFrame.dlgColor.ShowDialog()
        If enuResult = System.Windows.Forms.DialogResult.OK Then
            lblColor.BackColor = gfrmFrame.dlgColor.Color
        End If
    End Sub

    Private Sub lblColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblColor.Click
        ' cmdColor_Click ignores its arguments, so Nothing is enough.
        cmdColor_Click(Nothing, Nothing)
    End Sub

    Private Sub txtText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtText.KeyPress
        ' Enter in the text box saves the settings and hides the form, just like OK.
        If e.KeyChar = Chr(Keys.Enter) Then
            cmdOK_Click(Nothing, Nothing)
        End If
    End Sub
End Class
