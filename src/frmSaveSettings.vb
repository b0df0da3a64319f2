' Collects a settings name and an optional description from the user, and reports whether the user
' confirmed them. CallShow copies the caller's strings into the two text boxes and shows the form
' through gfrmFrame.ShowWithCmdGen. Once that call returns, it reads meintResult to decide whether
' to write the edited text back through its ByRef parameters. The OK and Cancel handlers set
' meintResult and hide the form, and Escape and the window's close box are routed to the Cancel
' path. Key handling and validation for the text boxes are delegated to shared clsFileList
' routines, using the call type saved by CallShow.
Option Strict On
Option Explicit On

Friend Class frmSaveSettings
    Inherits System.Windows.Forms.Form

    Private Const meintForm As genuForm = genuForm.SaveSettings

    ''' <summary>
    ''' Starts with the value of EarlyInitializeDone() and is forced True at the end of the
    ''' constructor; the Size and ClientSize setters pass it on so resizing during construction can
    ''' be told apart from later resizing.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    ''' <summary>
    ''' Saved on each CallShow and forwarded to clsFileList when a key is pressed in the name box.
    ''' </summary>
    Private meintCall_Type As clsFileList.menuType

    Friend Enum menuResult
        OK
        Cancel
    End Enum
    ''' <summary>
    ''' Written only by cmdOK_Click and cmdCancel_Click, and read by CallShow after the form has
    ''' been hidden.
    ''' </summary>
    Private meintResult As menuResult

    ''' <summary>
    ''' Texts and colours are applied with the FirstTime resolve mode before mblnInitializeDone
    ''' becomes True, so size changes made by these steps still see the early flag value.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Initialisierungen für Linux:
        clsMonoProblem.InitializeComponent2(Me)

        '========================================================================================
        mblnInitializeDone = EarlyInitializeDone()
        '========================================================================================

        '========================================================================================
        Ty(Me, ToolTip1, genuForm.SaveSettings, Ty("Einstellungen speichern§09719§"), clsUserInterface.menuResolveMode.FirstTime)
        '========================================================================================
        gColors.NewColors(Me, genuForm.SaveSettings, clsColors.menuResolveMode.FirstTime)
        '========================================================================================
        'Alle weiteren Initialisierungen nach der Inizialisierung in InitializeComponent
        'müssen nach der folgenden Einstellung erfolgen:
        mblnInitializeDone = True

    End Sub

    ''' <summary>
    ''' The ByRef strings are overwritten only on OK; after Cancel the caller keeps its own values
    ''' unchanged.
    ''' </summary>
    Friend Function CallShow(ByVal veintCall_Type As clsFileList.menuType, _
                 ByRef rstrFileBase As String, _
                 ByRef rstrDescription As String) As menuResult
        meintCall_Type = veintCall_Type
        txtFileBase.Text = rstrFileBase
        txtDescription.Text = rstrDescription

        Call OptionsSet()

        Call gfrmFrame.ShowWithCmdGen(Me, genuForm.SaveSettings)

        ' Any value other than OK or Cancel is passed to UnexpectedCase, and the result is still
        ' returned.
        Select Case meintResult

        Case menuResult.OK
            rstrFileBase = txtFileBase.Text
            rstrDescription = txtDescription.Text

        Case menuResult.Cancel

        Case Else
            Call UnexpectedCase("")

        End Select

        CallShow = meintResult
    End Function

    ''' <summary>
    ''' Every size change first goes through SetAutoScaleModeOfSize with the init flag, before the
    ''' base form is resized.
    ''' </summary>
    Public Overloads Property Size() As System.Drawing.Size
        '========================================================================================
		Set(ByVal Value As System.Drawing.Size)
			'========================================================================================

            Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
			
			'========================================================================================
			'UPGRADE_WARNING: Die Grösse oder Position eines Formulars kann sich bei Änderung der Textgrösse des Systems ändern. "1041"
			MyBase.Size = Value
			'========================================================================================
		End Set
		Get
			Size = MyBase.Size
		End Get
	End Property
	
    Public Overloads Property ClientSize() As System.Drawing.Size
        Set(ByVal Value As System.Drawing.Size)
            Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
            'UPGRADE_WARNING: Die Grösse oder Position eines Formulars kann sich bei Änderung der Textgrösse des Systems ändern. "1041"
            MyBase.ClientSize = Value
        End Set
        Get


            ClientSize = MyBase.ClientSize
        End Get
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        Call BTFActivated(Me, meintForm)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Call BTFShown(Me, meintForm)
        '========================================================================================
        Call MousePointerDefault()

        Call gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

    End Sub

    ''' <summary>
    ''' Escape behaves like the Cancel button, but only while that button is visible and enabled;
    ''' only then is the key marked handled.
    ''' </summary>
    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Select Case e.KeyChar

        Case Chr(System.Windows.Forms.Keys.Escape)
            '========================================================================================
            If cmdCancel.Visible And cmdCancel.Enabled Then
                Call cmdCancel_Click(cmdCancel, New System.EventArgs())
                e.Handled = True
            End If

        End Select


    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked


        '========================================================================================
        Call gHelp.ShowHint(False, gWinOpt)

        ' Cancelling the event stops WinForms from switching to its built-in context-help cursor
        ' once the hint has been shown.
        e.Cancel = True

    End Sub

    Private Sub Form_FormClosing(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' A user close is turned into a hide so the form object survives and CallShow can still
        ' read meintResult; if Cancel is unavailable, the form is hidden without changing the
        ' result.
        If UserIsClosing(Me, e) Then
			If cmdCancel.Visible And cmdCancel.Enabled Then
				Call cmdCancel_Click(cmdCancel, New System.EventArgs())
			Else
				Call HideForm()
			End If
			e.Cancel = True
		End If

    End Sub


    Private Sub cmdCancel_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        '========================================================================================
		meintResult = menuResult.Cancel

		Call HideForm()

	End Sub

	''' <summary>
	''' With an empty name, a message is shown, focus returns to the name box, and the dialog stays
	''' open with meintResult untouched. OK only takes effect after a non-empty name has been
	''' entered.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        '========================================================================================
		If String.IsNullOrEmpty(txtFileBase.Text) Then
            Call MsgBoxWithProgramTitle(Ty("Bitte geben Sie einen Namen für die Einstellungen ein!§09720§"), MsgBoxStyle.OkOnly)

			Call SecureSetFocus(txtFileBase)

			Exit Sub
		End If
		meintResult = menuResult.OK

		Call OptionsGet()

		Call HideForm()

	End Sub

    Private Sub HideForm()
        '========================================================================================
        Call FormHide(Me, meintForm)
	End Sub

    ''' <summary>
    ''' Called by CallShow before the form is shown; OptionsGet is its counterpart, called on OK
    ''' just before hiding. Both currently have empty bodies.
    ''' </summary>
    Private Sub OptionsSet()
        '========================================================================================
    End Sub

    Private Sub OptionsGet()
        '========================================================================================
    End Sub

    Private Sub txtSettingsFile_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtFileBase.Enter
        '========================================================================================
		Call TxtEnter(eventSender, eventArgs)
	End Sub

    ''' <summary>
    ''' When the shared routine returns True, the keystroke completes the dialog as if OK were
    ''' clicked; passing Nothing as arguments works because cmdOK_Click does not use them.
    ''' </summary>
    Private Sub txtSettingsFile_KeyPress _
        (ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFileBase.KeyPress
        '========================================================================================
        If clsFileList.SharedTxtSettingsFile_KeyPress(meintCall_Type, eventSender, eventArgs) Then
            'OK-Button als Default-Button
            cmdOK_Click(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' The check of the name is done entirely by the shared routine, and this handler never sets
    ''' eventArgs.Cancel itself.
    ''' </summary>
    Private Sub txtSettingsFile_Validating _
        (ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtFileBase.Validating
        '========================================================================================
        Call clsFileList.SharedTxtSettingsFile_Validating(txtFileBase)

    End Sub

    ''' <summary>
    ''' Description keystrokes use the shared filter, which does not take the call type.
    ''' </summary>
    Private Sub txtSettingsDescription_KeyPress _
        (ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDescription.KeyPress
        '========================================================================================
        Call clsFileList.SharedTxtSettingsDescription_KeyPress(eventSender, eventArgs)
    End Sub

End Class
