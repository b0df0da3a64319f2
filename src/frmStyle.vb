' Partial half of a Windows Forms form that declares its controls and private editing state, and
' releases its components container on disposal. The text boxes, list box and check boxes are
' WithEvents fields, so handlers in other parts of the class can attach to them with Handles
' clauses. The remaining private fields hold style collections, change flags and helper objects.
#Region "Usings"

Imports VB = Microsoft.VisualBasic

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmStyle
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Starts as Nothing and is disposed only if it has been assigned.
	''' </summary>
	Private components As System.ComponentModel.IContainer

	'Do NOT delete or alter the following declaration
	'it is necessary for the Windows Form Designer. DO NOT delete this line
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'Do Not delete the following declaration.
	' It is used by the Windows Form Designer to
	'hold controls referenced inside Frames.
	' DO NOT USE Visual Basic Form Editor to alter this form!
	Public WithEvents lstSizeRel As System.Windows.Forms.ListBox
	Public WithEvents txtSizeRel As System.Windows.Forms.TextBox
	Public WithEvents txtSize As System.Windows.Forms.TextBox
	Public WithEvents txtName As System.Windows.Forms.TextBox
	Public WithEvents txtStyle As System.Windows.Forms.TextBox
	Public WithEvents txtShortcut As System.Windows.Forms.TextBox
	''' <summary>
	''' Each chkFixStyle box is a separate field rather than an array, and the suffixes skip from 2
	''' to 7.
	''' </summary>
	Public WithEvents chkFixStyle_2 As System.Windows.Forms.CheckBox
	Public WithEvents chkFixStyle_1 As System.Windows.Forms.CheckBox
	Public WithEvents chkFixStyle_0 As System.Windows.Forms.CheckBox
	Public WithEvents chkFixStyle_9 As System.Windows.Forms.CheckBox
	Public WithEvents chkFixStyle_10 As System.Windows.Forms.CheckBox
	Public WithEvents chkFixStyle_8 As System.Windows.Forms.CheckBox
	Public WithEvents chkFixStyle_7 As System.Windows.Forms.CheckBox
	Public WithEvents chkStyle_7 As System.Windows.Forms.CheckBox

#Region "Declarations"
	
	''' <summary>
	''' Compile-time constant set to the Style member of modForms.genuForm.
	''' </summary>
	Private Const meintForm As modForms.genuForm = modForms.genuForm.Style
	Private mblnInitializeDone As Boolean
	
	Private mAct As clsAct
	Private mVF As clsVF
	
	Private mblnCall_ShowPrivate As Boolean
	''' <summary>
	''' These references start as Nothing and the flags below start as False until assigned.
	''' </summary>
	Private mStysCommon As clsStys
	Private mStysUser As clsStys
	Private mblnStyCommonChanged As Boolean
	Private mblnStyUserChanged As Boolean
	Private mTxtParaFactEdit As clsTxtNum
	Private mTxtParaFactAbf As clsTxtNum
	Private mTxtParaFactConn As clsTxtNum
	Private mTxtParaFactMemo As clsTxtNum
	Private mTxtParaFactPCard As clsTxtNum
	Private mTxtParaFactPList As clsTxtNum
	Private mTxtParaFactPCross As clsTxtNum
	Private mTxtParaFactSmartMobile As clsTxtNum
	Private mTxtSize As clsTxtFontSize
	
	Private mFileList As clsFileList
	
	''' <summary>
	''' Defaults to 0 until assigned.
	''' </summary>
	Private mintCurSty As Integer
	Private mCurSty As clsSty
	Private mCurStys As clsStys
	
	Private mblnChanging As Boolean 
	Private mblnChangingLst As Boolean
	Private mblnChangingLst2 As Boolean 
	Private mblnChangingTxt As Boolean
	Private mblnChangingTxt2 As Boolean 
	Private mblnChangingPrivate As Boolean
	Private mblnChangingCboColorType As Boolean
	
	Private mstrSizeRelPrefix As String
	
#End Region

	''' <summary>
	''' With Just My Code enabled, the debugger steps over this method.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' AndAlso skips Dispose on a Nothing container, and nothing here is disposed when
		' disposing is False.
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		' Always runs, so the base form is released even when the container was never created.
		MyBase.Dispose(disposing)
	End Sub

End Class
