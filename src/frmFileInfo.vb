' Holds the state of a Windows form: a form identifier, an initialisation flag, list-view
' statistics column settings, references to helper objects, change and suggestion flags, and a
' result value; late binding is allowed because Option Strict is off.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmFileInfo
	Inherits System.Windows.Forms.Form
	'======================================================================================
	Private Const meintForm As modForms.genuForm = modForms.genuForm.FileInfo
	'--------------------------------------------------------------------------------------
	Private mblnInitializeDone As Boolean
	'--------------------------------------------------------------------------------------
	Private Const msngLVW_STAT_COL_TEXT_WIDTH As Single = 0.4
	''' <summary>
	''' Total column count for the statistics list view; subtracting the numeric count below leaves
	''' one column that is not counted as numeric.
	''' </summary>
	Private Const mintLVW_STAT_COL_COUNT As Integer = 7
	''' <summary>
	''' Number of statistics columns counted as numeric; it must stay no greater than the total
	''' column count above.
	''' </summary>
	Private Const mintLVW_STAT_COL_NUM_COUNT As Integer = 6
	'--------------------------------------------------------------------------------------
	Private mAct As clsAct, mstrFolder As String, mVF As clsVF
	''' <summary>
	''' Declared Friend rather than Private, so code elsewhere in the same assembly can read or set
	''' the mode.
	''' </summary>
	Friend meintMode As menuMode
	''' <summary>
	''' Typed by the menuLocation enumeration nested in clsFile.
	''' </summary>
	Private meintDefaultLocation As clsFile.menuLocation
	Private mProgress As clsProgress
	Private mChapDirCbos As clsChapDirCbos
	Private mStys As clsStys
	'--------------------------------------------------------------------------------------
	Private mblnStopSuggestion As Boolean
	''' <summary>
	''' Declares two separate String fields in one statement; each starts as Nothing until assigned.
	''' </summary>
	Private mstrNewSetSort As String, mstrNewSetSortTut As String
	'======================================================================================
	Private mblnChanging As Boolean
	'======================================================================================
	''' <summary>
	''' Seven matches the designer check boxes chkCategory_0 to chkCategory_6, which are indexed
	''' from 0 and not from 1 like most per-language controls. Changing this value without adding or
	''' removing a check box leaves the count and the controls out of step.
	''' </summary>
	Private Const mshoN_CAT As Short = 7
	'--------------------------------------------------------------------------------------
	'--------------------------------------------------------------------------------------
	'--------------------------------------------------------------------------------------
	'--------------------------------------------------------------------------------------
	'--------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------
    Private mintPicStatusTag As Integer
    ''' <summary>
    ''' Starts as Nothing, like every other object reference declared here.
    ''' </summary>
    Private mLastISOLang As clsISOLang
	'======================================================================================
	Private meintResult As menuResult
	'======================================================================================
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Public, unlike the Private components container, so code outside the form can reach this
	''' tooltip.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'======================================================================================
End Class
