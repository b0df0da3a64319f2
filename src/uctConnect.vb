#Region " Imports "

Imports wvCoreClasses
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Vokabeltrainer.DataClasses
Imports Vokabeltrainer.BreakOut
Imports wvWinAPI.GdipCoreClasses
Imports wvTranslators

#End Region ' Imports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Friend Partial Class uctConnect
	Inherits System.Windows.Forms.UserControl
  Implements IMediaForm

	' Dieses Control wird im zentralen Designer Window (TabPage) dargestellt
	' Das Anzeige- und Controlprogramm ist in der MainForm enthalten,
	' es wurde nicht in dieses Control integriert, um die Grafik- und Sounddarstellung nicht
	' zwischen statischer UserControl und dynamischen TabPages aufzuteilen

  'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Only managed components are released here, and only on an explicit Dispose; during
    ' finalisation the container may already have been collected.
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    ' Runs on both paths so the UserControl base always frees its window handle; keep it last so
    ' the components are gone before the handle.
    MyBase.Dispose(disposing)
  End Sub

  'Wird vom Windows Form-Designer benötigt.
  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' WithEvents lets "Handles" clauses bind to this field, and reassigning the field moves those
  ''' handlers to the new control.
  ''' </summary>
  Public WithEvents chkShowCorrLink As System.Windows.Forms.CheckBox
  ''' <summary>
  ''' Declared without WithEvents, so no "Handles" clause can attach to this tooltip.
  ''' </summary>
  Public ToolTip1 As System.Windows.Forms.ToolTip
  Public WithEvents cmdExamEval As System.Windows.Forms.Button
  Public WithEvents cmdMixWords As System.Windows.Forms.Button
  Public WithEvents lblLinInfoHor_5 As System.Windows.Forms.Label
  Public WithEvents lblLinInfoHor_4 As System.Windows.Forms.Label
  Public WithEvents lblLinInfoHor_3 As System.Windows.Forms.Label
  Public WithEvents lblLinInfoHor_2 As System.Windows.Forms.Label
  Public WithEvents lblLinInfoHor_1 As System.Windows.Forms.Label
  Public WithEvents lblLinInfoHor_0 As System.Windows.Forms.Label
  Public WithEvents lblLinInfoVert_5 As System.Windows.Forms.Label
  Public WithEvents lblLinInfoVert_4 As System.Windows.Forms.Label
  Public WithEvents lblLinInfoVert_3 As System.Windows.Forms.Label
  Public WithEvents lblLinInfoVert_2 As System.Windows.Forms.Label
  Public WithEvents lblLinInfoVert_1 As System.Windows.Forms.Label
  Public WithEvents lblLinInfoVert_0 As System.Windows.Forms.Label
  Public WithEvents lblInfoCapt_1 As System.Windows.Forms.Label
  Public WithEvents lblInfoCapt_0 As System.Windows.Forms.Label
  Public WithEvents lblInfoCapt_2 As System.Windows.Forms.Label
  Public WithEvents lblInfoCapt_3 As System.Windows.Forms.Label
  Public WithEvents lblInfoCapt_4 As System.Windows.Forms.Label
  Public WithEvents lblInfoCapt_5 As System.Windows.Forms.Label
  Public WithEvents lblInfo_2 As System.Windows.Forms.Label
  Public WithEvents lblInfo_3 As System.Windows.Forms.Label
  Public WithEvents lblInfo_4 As System.Windows.Forms.Label
  Public WithEvents lblInfo_1 As System.Windows.Forms.Label

#Region " Class Global Declarations "

	'**********************************************************************************************************************
	'**********************************************************************************************************************
	'** Class Global Declarations
	'**********************************************************************************************************************
	'**********************************************************************************************************************

#Region " Class Constants"

  ''' <summary>
  ''' Fixed identity of this control among the genuForm values; as a constant it cannot change at
  ''' run time.
  ''' </summary>
  Private Const meintForm As genuForm = genuForm.Connect

	Private mblnInitializeDone As Boolean		 ' wurde die Initialisierung abgeschlossen ??
#End Region ' Class Constants

#Region " Statische Class-Instances "

	' static class-instances

	' native info

  Friend mUctInfo As clsUctInfo ' data info f report
  Private mAct As clsAct
  Friend mVF As clsVF
  Private mUnitOpt As clsUnitOpt
  Private mAbfs As clsAbfs
  Private mGame As clsGame
  Private mblnGameRunning As Boolean ' results in different timer handling

#End Region ' Statische Class-Instances 

#Region " Layout Variables, Constants & Types "

	' static
  Private mintNPicLoaded As Integer
  Private mintPicAnOffset As Integer
	' global
  Private mstrKEYS_ALPHA_LEFT As String
  Private mstrKEYS_ALPHA_RIGHT As String
  Private mstrKEYS_NUM_LR As String

	''' <summary>
	''' Any field text that itself holds a Chr(0) character would be split at that point when the
	''' string is taken apart again.
	''' </summary>
	Private Const mstrFIP_SEP As String = Chr(0)
	''' <summary>
	''' Same character as mstrFIP_SEP, so a string that uses both separators cannot tell them apart
	''' by the separator alone.
	''' </summary>
	Private Const mstrMED_SIGN_SEP As String = Chr(0)

	' VPPaintBorder
	Private Const mintVP_PAINT_BORDER_WIDTH_px As Integer = 4
	''' <summary>
	''' Compile-time switch; changing it alters the behaviour for every unit at once.
	''' </summary>
	Private Const mblnAUDIO2_PLAYS_MULTIPLE_ENTRIES As Boolean = True

	''' <summary>
	''' Question and answer sides are each sized to 20 halves; keep the two in step if the layout
	''' stays symmetric.
	''' </summary>
	Private Const mintN_HALF_QU As Integer = 20
	Private Const mintN_HALF_AN As Integer = 20
	Private Const mintM_PIC_QU As Integer = 20
	Private Const mintM_PIC_AN As Integer = 20
	''' <summary>
	''' Equals mintM_PIC_QU + mintM_PIC_AN (20 + 20 = 40); change it together with those two.
	''' </summary>
	Private Const mintM_PIC As Integer = 40

#End Region ' Layout Variables, Constants & Types

#Region " Class Internal Declarations "

	' class Internal Instances

  Private mUnitStat As clsUnitStat
  ' vectors with class-internal Instances
  ' active class-internal instance
  Private mCurHalfQU As clsHalf
  Private mCurHalfAN As clsHalf

  ' support class-internal instances
  Private mAbfForm As clsAbfForm
  Private mGraphData As clsGraphData
  Friend mHAPINet As clsHAPINet
  Friend mHAPIResult As clsHAPIResult
	Private mintConnectHapiErrorCount As Integer ' used to check out connection so no endless loops are created when hapi fails
  Private mWavRecording As clsWavRecording
  Private meintLastRecType As menuRecType
	Private mPause As clsPause

	Private mstrSolveText As String 'für Solve-Ablauf, wird ans Ende vom Spruch gehängt um zu sagen wie's weitergeht ("ENTER für die nächste Frage" oder "klick die 2. Maustaste" oder so.)
	Private mstrContText As String ' for continue text display if " RETURN to continue "
	Private mintSolved As Integer ' for remembering if pi was solved earlier so no abf question will repeat
  Private mintLinkFrom As Integer		  ' 8. 2. 2006
  Private mintLinkTo As Integer
  Private mintLastLinkFrom As Integer
  Private mintLastLinkTo As Integer

  ''' <summary>
  ''' Holds DateTime.MinValue until first assigned, so a time difference taken before then is very
  ''' large.
  ''' </summary>
  Private mdtmLastBreakDate As DateTime
  ''' <summary>
  ''' Also DateTime.MinValue until first assigned.
  ''' </summary>
  Private mdtmTmrExamPausedByTraz As DateTime

	''' <summary>
	''' The count is kept apart from the array, so both must be updated together when entries are
	''' added or cleared.
	''' </summary>
	Private mintAbfRan() As Integer
	Private mintNAbfRan As Integer
	Private mintThisConQu As Integer	' dieser Con-Index wird in QU Feld übertragen, besonders wichtig in der Prüfstufe
	Private mintThisConQuR As Integer
	Private mintThisConQuW As Integer
	Private mintThisConAn As Integer
	Private mintThisConAnR As Integer
	Private mintThisConAnW As Integer
	Private mblnAnswerVisible As Boolean
	Private mblnMayRestorePictures As Boolean
	Private mblnAbfRunning As Boolean

  Private mintMouseX_Px As Integer
  Private mintMouseY_Px As Integer
  Private mintNScreens As Integer
  Private mintIScreen As Integer

	' assistants
  Private mblnPerCentActive As Boolean	' doesn't update the percentage view "x of y"
  ' if only progress is shown and percentage is set to zero, erases progress view
	Private mintLineWidth As Integer

  Private mintDotWidth_Px As Integer
  Private mintDotHeight_Px As Integer
  Private mblnChangingVsb As Boolean
  Private mblnPicConnectClear As Boolean
  Private meintRecResult As menuRecResult
#End Region ' Class internal declarations

#Region " Menu Types "


#End Region ' Menu declarations

#Region " Control - Type Declarations "

  ''' <summary>
  ''' Starts as Right (value 0) until it is set.
  ''' </summary>
  Private meintView As menuView
#End Region ' Control - Type Declarations

#Region " Regional Declarations "

  ' static (Konfiguration legt Fix fest) 

  ' Thread sicher
  Private mTextRendererError As clsTextRenderer

#End Region ' Regional Declarations

#Region " Helper Classes "

#Region " Taskbar-Info-Komponente"

  ''' <summary>
  ''' Starts at 0 until the first answer is counted.
  ''' </summary>
  Private mintLastAnswerPercentage As Integer 'used to give answer to taskbatr
  Private mintExamMark As Integer						  'used to indicate amrk to taskbar

#End Region ' Taskbar-Info-Komponente

#End Region ' Helper Classes

#Region " Help Classes Constants "
  '*** für ImageButton (in clsBitmapGraph)
  Friend Const mintN_MCHOICE_BORDER_TYPE As Integer = 4
#End Region ' Help Classes Constants

#End Region ' Class Global Declarations

End Class
