' Declares the designer-generated half of the frmDict form: the Dispose override, the control
' fields, and the form's private constants and state fields. The controls are Public or Friend
' fields, and all but ToolTip1 are declared WithEvents, so Handles clauses in the class can bind
' to their events. The state fields hold call parameters, current result and entry objects,
' language and file-path strings, remembered control heights and Boolean flags. None of these
' variables is initialised here, so each starts at Nothing, False or zero until other code assigns
' it.
#Region "... Option Statements ..."
Option Strict Off
Option Explicit On
#End Region
#Region "... Imports ..."
Imports Microsoft.DirectX.DirectSound

Imports Vokabeltrainer.clsJumpList
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDict
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' components may be Nothing when no container-managed components were added, and it is
		' released only on an explicit Dispose, not during finalization when disposing is False.
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		' The base call runs whether or not disposing is True, so the form's own resources are
		' released after its contained components in both cases.
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Unlike the other controls, ToolTip1 lacks WithEvents, so no Handles clause can attach to its
	''' events.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdSearch As System.Windows.Forms.Button
	Public WithEvents cboSearch As System.Windows.Forms.ComboBox
	Public WithEvents cmdEnterToVocAll As System.Windows.Forms.Button
	Public WithEvents cmdEnterToVocAllCancel As System.Windows.Forms.Button
	Public WithEvents cmdEnterToVoc As System.Windows.Forms.Button
	Public WithEvents cmdClipRTF As System.Windows.Forms.Button
	Public WithEvents cmdClipText As System.Windows.Forms.Button
	Public WithEvents cmdTextClear As System.Windows.Forms.Button
	Public WithEvents picSpecialChar As System.Windows.Forms.PictureBox
	Public WithEvents lblFolder As System.Windows.Forms.Label
	Public WithEvents lstDict As System.Windows.Forms.CheckedListBox
	Public WithEvents cmdMoveUp As System.Windows.Forms.Button
	Public WithEvents cmdMoveDown As System.Windows.Forms.Button
	Public WithEvents cboFolder As System.Windows.Forms.ComboBox
	Public WithEvents tabDict As System.Windows.Forms.TabControl
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents chkShowEnterToVoc As System.Windows.Forms.CheckBox
	Public WithEvents lstChoice As System.Windows.Forms.CheckedListBox
	Public WithEvents lstScroll As System.Windows.Forms.ListBox
	Public WithEvents picHint As System.Windows.Forms.PictureBox
	Public WithEvents lblEntry As System.Windows.Forms.Label
	Public WithEvents lblScroll As System.Windows.Forms.Label
	Public WithEvents lblSearch As System.Windows.Forms.Label
	Public WithEvents tpgDictResult As System.Windows.Forms.TabPage
	Public WithEvents tpgDictSource As System.Windows.Forms.TabPage
	''' <summary>
	''' From here to the end of the control list the fields are Friend instead of Public, so they
	''' are visible only within the assembly.
	''' </summary>
	Friend WithEvents rtfSearch As System.Windows.Forms.RichTextBox
	Friend WithEvents rtfText_3 As System.Windows.Forms.RichTextBox
	Friend WithEvents rtfText_2 As System.Windows.Forms.RichTextBox
	Friend WithEvents lvwResult As System.Windows.Forms.ListView
	Friend WithEvents pnlSearch As System.Windows.Forms.Panel
	Friend WithEvents spcContent As System.Windows.Forms.SplitContainer
	Friend WithEvents tabEnterToVoc As System.Windows.Forms.TabControl
	Friend WithEvents tpgEnterToVocEntry As System.Windows.Forms.TabPage
	Friend WithEvents tpgEnterToVocInput As System.Windows.Forms.TabPage
	Friend WithEvents txtChoiceAdd As System.Windows.Forms.TextBox
	Friend WithEvents txtEnterLang2 As System.Windows.Forms.TextBox
	Friend WithEvents txtEnterLang1 As System.Windows.Forms.TextBox
	Friend WithEvents pnlTextSource As System.Windows.Forms.Panel
	Friend WithEvents pnlEnterToVoc As System.Windows.Forms.Panel
	Friend WithEvents lblURLDownloadDict As System.Windows.Forms.Label

#Region "... Constant declaration ..."
	''' <summary>
	''' A Const holding the Dict member of modForms.genuForm, the same for every instance of the
	''' form.
	''' </summary>
	Private Const meintForm As modForms.genuForm = modForms.genuForm.Dict
	' Indexes of the two languages in the per-language arrays (rtfText, mstrLastTextRTF, ...).
	Private Const ciLng1 As Integer = 1
	Private Const ciLng2 As Integer = 2
#End Region
#Region "... Member variables ..."
	Private mblnInitializeDone As Boolean
	Private mblnFrmBoundsSet As Boolean
	Private mCall_Act As clsAct
	Private mblnCall_KeepActWriteAccess As Boolean
	Private mstrCall_Folder As String
	Private mblnCall_FromDBEdit As Boolean
	Private mblnCall_AllowEnterToVoc As Boolean
	Private mstrTABLE_NAME_CHAPTER As String
	Private mblnHasSearched As Boolean					'Is set true by first call to any dictionary to avoid performing search without need on startup; and to activate mnuEditModify in frmMain
	''' <summary>
	''' The start size of 1024 by 768 pixels is declared as constants, so it is fixed at compile
	''' time and cannot be changed at run time.
	''' </summary>
	Private Const mintSTART_WIDTH_px As Integer = 1024
	Private Const mintSTART_HEIGHT_px As Integer = 768
	Private mSpecialChar As clsSpecialChar
	Private mActEnter As clsAct
	Private mDictResultCur As clsDictResult
	Private mDictEntryXML As clsDictEntryXML
	Private mChapterCat As clsCat
	Private mfntTextSource As Font
	Private mstrLastTextDBPathFile As String
	Private meintLastTextDataType As clsDicts.menuDataType
	Private mstrCurAbbrevFile As String
	Private mstrIndexFileSum As String
	Private mstrVFTempPathFile As String
	Private mChoiceVocLang2 As clsLanguage
	Private mChoiceVocLang1 As clsLanguage
	Private mstrChoiceDictPathFile As String
	Private mstrChoiceSGML As String
	Private meintChoiceDataType As clsDicts.menuDataType
	Private mshoChoiceVocCharSet0 As Short

	''' <summary>
	''' These heights are in pixels: one each for lstScroll, lstChoice and lvwResult, plus a second
	''' lstChoice value. All of them start at zero until assigned.
	''' </summary>
	Private mintLstScrollHeight_Px As Integer
	Private mintLstChoiceHeight_Px As Integer
	Private mintLvwResultHeight_Px As Integer
	Private mintLstChoiceRealHeight_Px As Integer

	Private mblnRtfTextDblClick As Boolean
	Friend mDictFolder As clsLanguage
	Private mblnChangingDict As Boolean
	Private mstrUseOldIndex As String
	Private mintCboSearchSelStart As Integer
	Private mintCboSearchSelLen As Integer
	Private mblnNoGotFocus As Boolean
	Private mintChanging As Integer

	Private mblnEnterToVocRunning As Boolean
	Private mblnEnterToVocAllCancelFlag As Boolean

	Private mstrTextSourceUserSc As String
	Private mblnBackwardsExistsCopy As Boolean
	Private mLangInfoOfFolder As clsLangInfo
	Private mblnLastEntryWasRtf As Boolean
	Private mblnLastFocusWasRtf As Boolean
	Private mblnChangingCboDestVFile As Boolean				'Timing check for change of source language, to avoid manipulation of screen
	Private mblnChangingCboChapter As Boolean				'Timing check for change of source language, to avoid manipulation of screen
	''' <summary>
	''' mDictIndex starts as Nothing, an unallocated array, and its count is a separate field that
	''' starts at zero, so the language does not tie the array's bounds to mintNDictIndex.
	''' </summary>
	Private mDictIndex() As clsDictIndex
	Private mintNDictIndex As Integer
	Private mblnDictInstalled As Boolean
	Private mblnCallWikiDownload As Boolean
	Private mblnCallWikiUpload As Boolean
#End Region

End Class
