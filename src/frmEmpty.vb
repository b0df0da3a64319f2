' A dialog shell that is shown through the shared frame and is hidden rather than closed. Nothing
' is copied in or out, because OptionsSet and OptionsGet are empty. The constructor builds the
' designer controls, then applies texts and colors, and a flag tracks whether the size setters run
' during construction. CallShow loads the options and then shows the form. OK reads the options
' back and hides the form, while Cancel, Escape and the close box only hide it.
Option Strict Off
Option Explicit On

Friend Class frmEmpty
#Region "Class - Management"
	Private Const meintForm As modForms.genuForm = modForms.genuForm.Empty
	''' <summary>
	''' Passed to both size setters. It starts from the program's early-init state and becomes True
	''' at the end of New.
	''' </summary>
	Private mblnInitializeDone As Boolean
#Region "Code - Management"
	Public Sub New()
		'dies ist dazu erforderlich, das Windows Form-Designer-Formular zu starten.
		InitializeComponent()
		clsMonoProblem.InitializeComponent2(Me)
		' This is read after InitializeComponent, because the designer code sets Size and
		' ClientSize there and those setters already read this flag.
		mblnInitializeDone = modMain.EarlyInitializeDone 'Vorsichtsmaßnahme gegen Cross-Threading (nach InitializeComponent())
		modMain.Ty(Me, ToolTip1, modForms.genuForm.Empty, modMain.Ty(""), clsUserInterface.menuResolveMode.FirstTime)
		modMain.gColors.NewColors(Me, modForms.genuForm.Empty, clsColors.menuResolveMode.FirstTime)
		mblnInitializeDone = True
	End Sub
	Friend Overloads Sub CallShow()
		OptionsSet()
		modForms.gfrmFrame.ShowWithCmdGen(Me, modForms.genuForm.Empty)
	End Sub
	Public Overloads Property Size() As System.Drawing.Size
		Get
			Size = MyBase.Size
		End Get
		Set(ByVal Value As System.Drawing.Size)
			' The auto-scale helper runs before the base size changes and receives the
			' initialization flag.
			modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, modForms.genuForm.Empty, False)
			MyBase.Size = Value
		End Set
	End Property
	Public Overloads Property ClientSize() As System.Drawing.Size
		Get
			ClientSize = MyBase.ClientSize
		End Get
		Set(ByVal Value As System.Drawing.Size)
			modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, modForms.genuForm.Empty, False)
			MyBase.ClientSize = Value
		End Set
	End Property
#End Region 
#Region "Event - Management"
	Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		modForms.BTFActivated(Me, modForms.genuForm.Empty)
	End Sub
	Private Sub Form_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Shown
		modForms.BTFShown(Me, modForms.genuForm.Empty)
		modCommonControl.MousePointerDefault()
		modMain.gHelp.SetTopic(Me, modMain.gUser, modMain.gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)
	End Sub
	Private Sub Form_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		'Bei Escape (und abbrechen.visible) dasselbe wie bei Abbrechen tun
		If (eventArgs.KeyChar = System.Convert.ToChar(System.Windows.Forms.Keys.Escape) And cmdCancel.Visible) And cmdCancel.Enabled Then
			Call cmdCancel_Click(cmdCancel, New System.EventArgs())
			eventArgs.Handled = True
		End If
	End Sub
	Private Sub Form_HelpButtonClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
		modMain.gHelp.ShowHint(False, modMain.gWinOpt)
		' Cancelling suppresses the default help-button behavior once the hint has been shown.
		eventArgs.Cancel = True
	End Sub
	Private Sub Form_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' A user close is always cancelled and the form is hidden instead, through Cancel when it
		' is usable, so the instance is not disposed.
		If modCommonControl.UserIsClosing(Me, eventArgs) Then
			If cmdCancel.Visible And cmdCancel.Enabled Then
				cmdCancel_Click(cmdCancel, New System.EventArgs())
			Else
				HideForm()
			End If
			eventArgs.Cancel = True
		End If
	End Sub
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		HideForm()
	End Sub
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		' OK reads the options back before hiding. Cancel skips this step, so any edits are
		' dropped.
		OptionsGet()
		HideForm()
	End Sub
#End Region 
#Region "Code - Manipulation"
	Private Sub HideForm()
		modForms.FormHide(Me, modForms.genuForm.Empty)
	End Sub
	''' <summary>
	''' Called by CallShow before showing. Like OptionsGet, it has no body.
	''' </summary>
	Private Sub OptionsSet()
	End Sub
	Private Sub OptionsGet()
	End Sub
#End Region 
#End Region 
End Class
