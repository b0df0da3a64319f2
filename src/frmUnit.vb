' Declares the per-instance state of a form that inherits System.Windows.Forms.Form, as a
' designer-marked partial class whose other parts hold its logic. It keeps numeric input wrappers,
' the current training type, content and learn mode, and Boolean flags named after the form's
' panels, labels and tab pages. All of these fields start at their default values: Nothing for
' objects and False for Booleans.
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmUnit
	Inherits System.Windows.Forms.Form
	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip

	''' <summary>
	''' Compile-time identity of this form, taken from the modForms.genuForm enumeration member
	''' Unit.
	''' </summary>
	Const meintForm As modForms.genuForm = modForms.genuForm.Unit
	''' <summary>
	''' Dim at class level makes the field Private; it is False until some code sets it.
	''' </summary>
	Dim mblnInitializeDone As Boolean
	Private mAct As clsAct
	Private mblnTutUnit As Boolean
	Dim mVF As clsVF
	Private mUnitOpt As clsUnitOpt
	Private mAbfs As clsAbfs
	Private mTutSysGroup As clsSysGroup
	Dim mblnCancel As Boolean
	Dim mblnCall_LearnModeTraz As Boolean
	
	''' <summary>
	''' Direction codes are single Char values "1" through "4", so comparisons against them must use
	''' characters, not integers or strings.
	''' </summary>
	Private Const mchrDIREC_1_TO_2 As Char = "1"c
	Private Const mchrDIREC_2_TO_1 As Char = "2"c
	Private Const mchrDIREC_1_OR_2 As Char = "3"c
	Private Const mchrDIREC_1_AND_2 As Char = "4"c
	''' <summary>
	''' Zero-based index constants, 0 and 1, are declared Friend so other code in the assembly can
	''' refer to them.
	''' </summary>
	Friend Const mintDIALECT_INDEX_UK As Integer = 0
	Friend Const mintDIALECT_INDEX_US As Integer = 1
	
	''' <summary>
	''' Each Friend field below holds a clsTxtNum, so any code in the assembly can reach these
	''' wrappers directly.
	''' </summary>
	Friend mTxtPuzzleFieldSizeX As clsTxtNum
	Friend mTxtPuzzleFieldSizeY As clsTxtNum
	Friend mTxtConWrongL As clsTxtNum
	Friend mTxtConWrongR As clsTxtNum
	Friend mTxtGapAddWrong As clsTxtNum
	Friend mTxtGapFixAltNum As clsTxtNum
	Friend mTxtLimitWrd As clsTxtNum
	Friend mTxtLimitPhr As clsTxtNum
	
	Friend mTxtMcnAlt As clsTxtNum
	''' <summary>
	''' These two names carry a Nud prefix but hold clsTxtNum, the same type as the fields above.
	''' </summary>
	Friend mNudConPairs As clsTxtNum
	Friend mNudViewPairs As clsTxtNum
	
	Private mGraphData As clsGraphData
	
	Private meintCurTrainType As modMain.genuTT
	Private meintCurCont As clsAbf.menuCont
	Private meintCurLearnMode As modMain.genuLearnMode
	
	Private mCurUnitOptCommon As clsUnitOptCommon
	
	Private mblnHasWrdN As Boolean
	Private mblnHasWrdF As Boolean
	Private mblnHasWrdNF As Boolean
	Private mblnHasWrdGap As Boolean
	Private mblnHasWrdMedPho As Boolean
	
	Private mblnHasPhrN As Boolean
	Private mblnHasPhrF As Boolean
	Private mblnHasPhrNF As Boolean
	Private mblnHasPhrGap As Boolean
	Private mblnHasPhrMedPho As Boolean
	
	Private mblnHasContGap As Boolean
	
	Private mblnHasAddInf As Boolean
	
	Friend mblnSuggestStyleSens As Boolean
	
	Private mstrHAPIInitSum As String
	
	Private mintChanging As Integer
	
	Private mblnChkGapMisGenIfNecVis As Boolean
	
	Private mblnLblMisGenWarnVis As Boolean
	
	Private mblnChkAltIfNecVis As Boolean

	Private mblnTabUnitVis As Boolean
	Private mblnPnlContVis As Boolean
	Private mblnPnlDirecVis As Boolean
	Private mblnPnlPuzzleFormVis As Boolean
	Private mblnPnlPuzzleSizeVis As Boolean
	
	Private mblnCboDialectVis As Boolean
	
	Private mblnLblDispSentVis As Boolean
	
	Private mblnPnlLearnModeVis As Boolean
	Private mblnPnlTimeLearnVis As Boolean
	
	Private mblnPnlTimeExamVis As Boolean
	Private mblnPnlTimeTrazVis As Boolean
	Private mblnPnlViewVis As Boolean
	Private mblnPnlSuperVis As Boolean
	
	Private mblnPnlWrittenVis As Boolean
	Private mblnPnlConnectVis As Boolean
	
	Private mblnPnlWrongVis As Boolean
	Private mblnPnlMChoiceVis As Boolean
	Private mblnPnlPuzzleVis As Boolean
	
	Private mblnLblCatMatchVis As Boolean
	Private mblnLstCatMatchVis As Boolean
	
	Private mblnLblNoOptionsVis As Boolean
	Private mblnLblWarningVis As Boolean
	
	Private mblnChkMixAbfExamVis As Boolean
	
	Private mblnTpgContentVis As Boolean
	Private mblnTpgViewVis As Boolean
	Private mblnTpgSysVis As Boolean
	Private mblnTpgLimitVis As Boolean
	Private mblnTpgSettingsVis As Boolean
	
	Private mblnChangingCboContBlock As Boolean
	
	''' <summary>
	''' This Const has the value 5 and is shared by every instance of the form.
	''' </summary>
	Private Const mintM_CONT_BLOCK As Integer = 5

End Class
