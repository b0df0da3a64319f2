' Shows a dialog that asks for a new user shortcut when the old one is invalid or already
' reserved. CallShow fills both text boxes, builds the message for the given reason, shows the
' form through gfrmFrame.ShowWithCmdGen and then returns whatever txtScNew holds. OK hides the
' form only when no matching ".use" file exists in the user path. A close by the user clears the
' text box, so CallShow then returns an empty string. Enter in the new-shortcut box acts as OK,
' and characters not allowed in file names are blocked.
Option Strict Off
Option Explicit On

Friend Class frmNewShortcut
	
    Private Const meintForm As genuForm = genuForm.NewShortcut
	''' <summary>
	''' Passed to the size helpers on every resize. It holds EarlyInitializeDone() while texts and
	''' colors are applied and becomes True only at the end of the constructor.
	''' </summary>
	Private mblnInitializeDone As Boolean
	
	Friend Enum menuType
		ShortcutInvalid = 1
		ShortcutExists = 2
	End Enum
	Private meintType As menuType
	
	
	Friend Function CallShow(ByVal vstrUserScOld As String, ByVal vstrUserScNew As String, ByVal vstrUserName As String, ByVal veintType As menuType) As String
		meintType = veintType
		txtScOld.Text = vstrUserScOld
		txtScNew.Text = vstrUserScNew
		
		Select Case meintType
			Case menuType.ShortcutInvalid
                ' The trailing space separates this sentence from the request appended below.
                lblInfo.Text = Tx(Ty("Das Kürzel von ~1 enthält Zeichen, die in der neuen Programmversion nicht mehr erlaubt sind.§02408§"), New String() {vstrUserName}) & " "
			Case menuType.ShortcutExists
                lblInfo.Text = Tx(Ty("Das Kürzel von ~1 ist bereits reserviert.§02409§"), New String() {vstrUserName}) & " "
		End Select
		
        ' Appended for both types. For a value matching neither case, it is added to the label's
        ' existing text.
        lblInfo.Text = lblInfo.Text & Tx(Ty("Bitte geben Sie ein neues Kürzel für ~1 ein!§02410§"), New String() {vstrUserName})
		
		
        gfrmFrame.ShowWithCmdGen(Me, meintForm)
		
		CallShow = txtScNew.Text
	End Function
	
	Public Overloads Property Size() As System.Drawing.Size
		Get
			Return MyBase.Size
		End Get
		Set(ByVal Value As System.Drawing.Size)
			SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
			
			MyBase.Size = Value
		End Set
	End Property
	Public Overloads Property ClientSize() As System.Drawing.Size
		Get
			Return MyBase.ClientSize
		End Get
		Set(ByVal Value As System.Drawing.Size)
			SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
			
			MyBase.ClientSize = Value
		End Set
	End Property
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		' The shortcut is checked as a file name; for example, "AB" tests the user path plus
		' "AB.use". If the file exists, the form stays open and focus returns to the box.
		If FileExists(gInstallInfo.mstrPathUser & txtScNew.Text & ".use") Then 
			Select Case meintType
				Case menuType.ShortcutExists
                    MsgBoxWithProgramTitle(Ty("Dieses Kürzel ist auch schon reserviert!§02406§"), MsgBoxStyle.OkOnly)
				Case Else
                    MsgBoxWithProgramTitle(Ty("Dieses Kürzel existiert bereits!§02407§"), MsgBoxStyle.OkOnly)
			End Select
			
			If Me.Visible And Me.Enabled Then
				SecureSetFocus(txtScNew)
			End If
		Else
			FormHide(Me, meintForm)
		End If
		
	End Sub
	
	Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		BTFActivated(Me, meintForm)
	End Sub
	
	Private Sub Form_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
		BTFShown(Me, meintForm)
		
		If Me.Visible And Me.Enabled Then
			SecureSetFocus(txtScNew)
		End If
		
        MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
		
        SecureSetFocus(txtScNew)
    End Sub
	
    Private Sub frmNewShortcut_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		If UserIsClosing(Me, e) Then
            ' Only a close started by the user clears the text. FormHide from OK leaves the
            ' entered shortcut in place.
            txtScNew.Text = ""
		End If
	End Sub
	
	Private Sub txtScNew_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtScNew.Enter
		TxtEnter(eventSender, eventArgs)
	End Sub
	
	Private Sub txtScNew_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtScNew.KeyPress
		' Enter (character 13) runs the OK logic, and Handled keeps it out of the text.
		If eventArgs.KeyChar = Chr(13) Then
			cmdOK_Click(cmdOK, New System.EventArgs())
			eventArgs.Handled = True
		End If
		' Checked separately from Enter, so a disallowed character is dropped before it reaches
		' the text box.
		If IsInvalidFileNameChar(eventArgs.KeyChar, True, True) Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtScOld_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtScOld.Enter
		TxtEnter(eventSender, eventArgs)
	End Sub
	
	Public Sub New()
		MyBase.New()
		
		InitializeComponent()
		clsMonoProblem.InitializeComponent2(Me)
        ' The flag stays at the value from EarlyInitializeDone while tooltips and colors may
        ' resize the form.
        mblnInitializeDone = EarlyInitializeDone()
        Ty(Me, ToolTip1, genuForm.NewShortcut, Ty("Kürzel ändern§02405§"), clsUserInterface.menuResolveMode.FirstTime)
		gColors.NewColors(Me, meintForm, clsColors.menuResolveMode.FirstTime)
		mblnInitializeDone = True
	End Sub
	
	Private Sub Form_HelpButtonClicked(ByVal EventSender As Object, ByVal EventArgs As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        EventArgs.Cancel = True 'Verhindert, dass das ?-Fenster öffnet.
	End Sub
End Class
