Option Strict On
Option Explicit On

Friend Class frmVFileCopy
    Inherits System.Windows.Forms.Form

    Private Const meintForm As modForms.genuForm = genuForm.VFileCopy
    Private mblnInitializeDone As Boolean 'True, if Form_Initialize did run through
    Friend Enum menuResult
        NewResults = 0
        ShareResults = 1
        Cancel = 2
    End Enum
    Private meintResult As frmVFileCopy.menuResult

    ''' <summary>
    ''' Returns the user's choice. The result is preset to Cancel, and only cmdOK_Click sets any
    ''' other value, so closing the dialog any other way yields Cancel.
    ''' </summary>
    Friend Function CallShow() As frmVFileCopy.menuResult
        '-----------
        meintResult = menuResult.Cancel

        '.Value of the controls is set
        OptionsSet()

        '.Form is shown
        gfrmFrame.ShowWithCmdGen(Me, genuForm.VFileCopy)

        Return meintResult
    End Function
	
	''' <summary>
	''' Shadows Form.Size so that every size set, including the designer's, passes through modForms
	''' before the base value changes.
	''' </summary>
	Public Overloads Property Size() As System.Drawing.Size
		Get
			Return MyBase.Size
		End Get
		Set(ByVal Value As System.Drawing.Size)
			modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.VFileCopy, False) '(For Designer -  do not change)
			MyBase.Size = Value '(For Designer -  do not change)
		End Set
	End Property

	Public Overloads Property ClientSize() As System.Drawing.Size
		Get
			Return MyBase.ClientSize
		End Get
		Set(ByVal Value As System.Drawing.Size)
			modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.VFileCopy, False) '(For Designer -  do not change)
			MyBase.ClientSize = Value '(For Designer -  do not change)
		End Set
	End Property
	
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

        clsMonoProblem.InitializeComponent2(Me) '(For Mono - do not change)

        ' The Size and ClientSize setters receive this flag. It is False while InitializeComponent
        ' runs, and becomes True only once translation and colors are applied.
        mblnInitializeDone = modMain.EarlyInitializeDone()

		Ty(Me, ToolTip1, genuForm.VFileCopy, Ty("Einstellungen und Tutorien mitverwenden?§07487§"), clsUserInterface.menuResolveMode.FirstTime) '(For translator - do not change)
		'Add any initialization after the InitComponents() call
		gColors.NewColors(Me, genuForm.VFileCopy, clsColors.menuResolveMode.FirstTime) '(For Farbkonzept - do not change)
		
		mblnInitializeDone = True
		
	End Sub
	
	
	Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        'Belongs to BringTheFormToFront
        modForms.BTFActivated(Me, genuForm.VFileCopy)
    End Sub

	Private Sub Form_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
        modForms.BTFShown(Me, genuForm.VFileCopy) '(For BringTheFormToFront - do not change)
        MousePointerDefault()
		gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn) '(For Online Help - do not change)

		SecureSetFocus(cmdOK)
	End Sub
	
	''' <summary>
	''' KeyPreview is True, so ESC reaches the form before the focused control. It goes through
	''' cmdCancel_Click so the result is Cancel.
	''' </summary>
	Private Sub Form_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		If eventArgs.KeyChar = Chr(27) Then 'ESC
			cmdCancel_Click(cmdCancel, New System.EventArgs())
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub Form_HelpButtonClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
		gHelp.ShowHint(False, gWinOpt) '(For Online Help - do not change)
		' Keeps the form out of the standard help-cursor mode after the hint is shown.
		eventArgs.Cancel = True
	End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		meintResult = menuResult.Cancel
		HideForm()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		' Any state other than optNewResults checked counts as sharing, which matches the designer
		' default.
		If BlnOfOpt(optNewResults) = True Then
			meintResult = menuResult.NewResults
		Else
			meintResult = menuResult.ShareResults
		End If
		OptionsGet()
		HideForm()
	End Sub

	Private Sub HideForm()
        modForms.FormHide(Me, genuForm.VFileCopy)
	End Sub

	Private Sub OptionsSet()
	End Sub

	Private Sub OptionsGet()
	End Sub
End Class
