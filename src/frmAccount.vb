' Declares the designer-managed half of the Account form: a tooltip, two path text boxes, and
' matching sets of checkboxes and labels for local and remote groups, plus login and logout
' captions, group sums and total size. All of these are hosted on two panels. It also holds
' form-level constants and two Boolean flags, and it overrides Dispose so that the designer's
' component container is released together with the form.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmAccount
	Inherits System.Windows.Forms.Form
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents lets event handlers attach to these controls through Handles clauses; the flag is
	''' required for every control whose events the form reacts to.
	''' </summary>
	Public WithEvents txtPath_1 As System.Windows.Forms.TextBox
	Public WithEvents txtPath_0 As System.Windows.Forms.TextBox
	Public WithEvents cmdChooseRemote As System.Windows.Forms.Button
	''' <summary>
	''' Each chkGroupRemote_ and chkGroupLocal_ checkbox shares its suffix with an lblSizeRemote_ or
	''' lblSizeLocal_ label.
	''' </summary>
	Public WithEvents chkGroupRemote_PriPicWav As System.Windows.Forms.CheckBox
	Public WithEvents chkGroupRemote_PriMid As System.Windows.Forms.CheckBox
	Public WithEvents chkGroupRemote_PriMedia As System.Windows.Forms.CheckBox
	Public WithEvents chkGroupRemote_PriCfgDefSetSty As System.Windows.Forms.CheckBox
	Public WithEvents chkGroupRemote_PriTrain As System.Windows.Forms.CheckBox
	Public WithEvents chkGroupRemote_PriVoc As System.Windows.Forms.CheckBox
	Public WithEvents lblLastLogout_1 As System.Windows.Forms.Label
	Public WithEvents lblFirstLogin_1 As System.Windows.Forms.Label
	Public WithEvents lblFirstLoginCapt_1 As System.Windows.Forms.Label
	Public WithEvents lblTotalSize_1 As System.Windows.Forms.Label
	Public WithEvents lblGroupSum_1 As System.Windows.Forms.Label
	Public WithEvents lblLastLogoutCapt_1 As System.Windows.Forms.Label
	Public WithEvents lblSizeRemote_PriPicWav As System.Windows.Forms.Label
	Public WithEvents lblSizeRemote_PriMid As System.Windows.Forms.Label
	Public WithEvents lblSizeRemote_PriMedia As System.Windows.Forms.Label
	Public WithEvents lblSizeRemote_PriCfgDefSetSty As System.Windows.Forms.Label
	Public WithEvents lblSizeRemote_PriTrain As System.Windows.Forms.Label
	Public WithEvents lblSizeRemote_PriVoc As System.Windows.Forms.Label
	Public WithEvents chkGroupLocal_PriVoc As System.Windows.Forms.CheckBox
	Public WithEvents chkGroupLocal_PriTrain As System.Windows.Forms.CheckBox
	Public WithEvents chkGroupLocal_PriCfgDefSetSty As System.Windows.Forms.CheckBox
	Public WithEvents chkGroupLocal_PriMedia As System.Windows.Forms.CheckBox
	Public WithEvents chkGroupLocal_PriMid As System.Windows.Forms.CheckBox
	Public WithEvents chkGroupLocal_PriPicWav As System.Windows.Forms.CheckBox
	Public WithEvents lblLastLogout_0 As System.Windows.Forms.Label
	Public WithEvents lblFirstLogin_0 As System.Windows.Forms.Label
	Public WithEvents lblSizeLocal_PriVoc As System.Windows.Forms.Label
	Public WithEvents lblSizeLocal_PriTrain As System.Windows.Forms.Label
	Public WithEvents lblSizeLocal_PriCfgDefSetSty As System.Windows.Forms.Label
	Public WithEvents lblSizeLocal_PriMedia As System.Windows.Forms.Label
	Public WithEvents lblSizeLocal_PriMid As System.Windows.Forms.Label
	Public WithEvents lblSizeLocal_PriPicWav As System.Windows.Forms.Label
	Public WithEvents lblLastLogoutCapt_0 As System.Windows.Forms.Label
	Public WithEvents lblGroupSum_0 As System.Windows.Forms.Label
	Friend WithEvents pnlAccount_0 As System.Windows.Forms.Panel
	Friend WithEvents pnlAccount_1 As System.Windows.Forms.Panel
	
	''' <summary>
	''' Fixes this form's identity within modForms.genuForm at compile time.
	''' </summary>
	Private Const meintForm As modForms.genuForm = modForms.genuForm.Account
	''' <summary>
	''' Boolean fields start as False until code sets them.
	''' </summary>
	Private mblnInitializeDone As Boolean
	Private mblnChangingChkGroup As Boolean
	
	''' <summary>
	''' Friend makes the value 11 readable anywhere in the same assembly, not just in this form.
	''' </summary>
	Friend Const mintN_PART As Integer = 11
	
	''' <summary>
	''' Windows forbids the asterisk in file names, so it can join several paths into one string
	''' without clashing with path text.
	''' </summary>
	Private Const mstrPATH_SEP As String = "*"
	
	' clsAccountParts
	' total size of existing file(s) per parts
	' total size of all existing files
	
	' arrays of controls to avoid duplicate code
	
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only on an explicit Dispose call; during finalization, managed objects
		' such as components must not be touched.
		If Disposing Then
			' components stays Nothing when the designer created nothing that needs a container.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call always runs, releasing the form's window handle and child controls.
		MyBase.Dispose(Disposing)
	End Sub
End Class
