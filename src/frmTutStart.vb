' Declares the controls and private state fields of a Windows Forms dialog, and releases its
' component container when the form is disposed. The WithEvents fields let event handlers declared
' with Handles clauses attach to whatever control each field currently holds. The other private
' fields keep the form's state between calls. Dispose frees designer components first and then
' always defers to the base Form.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports Vokabeltrainer.clsTutorial
Imports Vokabeltrainer.clsVocPair
Imports Vokabeltrainer.clsDBVoc
Imports Vokabeltrainer.ModHelp
Imports Vokabeltrainer.ModOp
Imports Vokabeltrainer.ModDBOp
Imports System.Windows.Forms
Imports Vokabeltrainer.ModDBOp.RecordsetWrapper

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmTutStart
    Inherits System.Windows.Forms.Form

    'Windows Form Designer durch Windows Forms erforderlich.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Unlike the control fields below it, ToolTip1 lacks WithEvents, so no Handles clause can bind
    ''' to its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents lblSelected As System.Windows.Forms.Label
    Public WithEvents lblFilterCapt As System.Windows.Forms.Label
    Public WithEvents optSelectionOld As System.Windows.Forms.RadioButton
    Public WithEvents optSelectionAll As System.Windows.Forms.RadioButton
    Public WithEvents cmdSort As System.Windows.Forms.Button
    Public WithEvents lblSortCapt As System.Windows.Forms.Label
    Public WithEvents lblSortTitle As System.Windows.Forms.Label
    Public WithEvents pnlSort As System.Windows.Forms.Panel
    Public WithEvents lblVocsPerDayCapt As System.Windows.Forms.Label
    Public WithEvents lblVocsPerDayUnit As System.Windows.Forms.Label
    Public WithEvents lblStrict As System.Windows.Forms.Label
    Public WithEvents lblAcceptCapt As System.Windows.Forms.Label
    Public WithEvents lblTutSys As System.Windows.Forms.Label
    Public WithEvents lblTo As System.Windows.Forms.Label
    Public WithEvents lblRefuseCapt2 As System.Windows.Forms.Label
    Public WithEvents lblVocsPerDayInfo As System.Windows.Forms.Label
    Public WithEvents lblStrictCapt As System.Windows.Forms.Label
    Public WithEvents lblRefuseCapt As System.Windows.Forms.Label
    Public WithEvents lblSysCapt As System.Windows.Forms.Label
    Public WithEvents cboVocsPerDay As System.Windows.Forms.ComboBox
    Public WithEvents txtVocsPerDay As System.Windows.Forms.TextBox
    Public WithEvents cboStrict As System.Windows.Forms.ComboBox
    Public WithEvents txtAccept As System.Windows.Forms.TextBox
    Public WithEvents cboTutSys As System.Windows.Forms.ComboBox
    Public WithEvents txtRefuseMin As System.Windows.Forms.TextBox
    Public WithEvents txtRefuseMax As System.Windows.Forms.TextBox
    Public WithEvents cmdStandard As System.Windows.Forms.Button
    Public WithEvents picBox As System.Windows.Forms.PictureBox
    Public WithEvents cmdTutOwnPic As System.Windows.Forms.Button
    ''' <summary>
    ''' These fields are Friend rather than Public, so code outside this assembly cannot reach them.
    ''' </summary>
    Friend WithEvents tpgCurve As System.Windows.Forms.TabPage
    Friend WithEvents pnlCalendar As System.Windows.Forms.Panel
    Friend WithEvents dgvCalendar As System.Windows.Forms.DataGridView
    Friend WithEvents optTodayPlanKeep As System.Windows.Forms.RadioButton
    Friend WithEvents optTodayPlanAdapt As System.Windows.Forms.RadioButton
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents lblRemainingLearnDays As System.Windows.Forms.Label
    Friend WithEvents lblTodayPlanAdaptInfo As System.Windows.Forms.Label
    Friend WithEvents pnlRepetition As System.Windows.Forms.Panel
    Friend WithEvents lstRepetition As System.Windows.Forms.ListBox
    Friend WithEvents pnlNewVocsPerDay As System.Windows.Forms.Panel
    Friend WithEvents pnlVocsPerDay As System.Windows.Forms.Panel
    Friend WithEvents lblEstimatedVocSum As System.Windows.Forms.Label
    Friend WithEvents lblEstimatedNewVocs As System.Windows.Forms.Label
    Friend WithEvents lblEstimatedRepeatVocs As System.Windows.Forms.Label
    Friend WithEvents chkThrowBack As System.Windows.Forms.CheckBox
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel

#Region "Definitionen"

    ''' <summary>
    ''' A constant, so this enum value is fixed at compile time and cannot be reassigned at run
    ''' time.
    ''' </summary>
    Private Const meintForm As genuForm = genuForm.TutStart
    Private mblnInitializeDone As Boolean

    ''' <summary>
    ''' A one-character string literal is assigned to a Char here; this narrowing conversion
    ''' compiles only because Option Strict is Off at the top of the file.
    ''' </summary>
    Private Const mchrIntensity As Char = "|"

    ''' <summary>
    ''' Compile-time Integer constant of 365, so any comparison against it costs nothing at run
    ''' time.
    ''' </summary>
    Private Const mintMOVE_REPETITION_MAX As Integer = 365
    Private mstrUnknown As String

    Private mAct As clsAct
    Private mVF As clsVF

    Private mblnCall_NewTut As Boolean
    Private mCall_SelectionOld As clsSelection
    Private meintCall_Model As menuModel

    ' min. Vokabelstärke

    ' max. Vokabelstärke

    ' Vokabeln / Schultag / Setzkasteneinheit

    Private mGraphData As clsGraphData
    Private mTutorialTemp As clsTutorial

    Private mSelectionNew As clsSelection

    ' Speicher von picBox
    Private mstrTutOwnPic As String
    ''' <summary>
    ''' These Boolean flags start as False until code sets them, as every VB Boolean field does.
    ''' </summary>
    Private mblnChangingCboStrict As Boolean

    Private mblnChangingCboTutSys As Boolean
    Private mblnChangingCboTutUnitSize As Boolean
    Private mblnChangingCboVocsPerDay As Boolean
    Private mblnChangingOpt As Boolean
    Private mblnChangingTxtStrict As Boolean

    ''' <summary>
    ''' Rectangle is a structure, so this field is never Nothing; until assigned it holds X, Y,
    ''' Width and Height all 0.
    ''' </summary>
    Private mrecPicTutPicBounds As Rectangle

    Private mintTodayDate As Integer
    Private mintPlanOffset As Integer

    Private mintGridOffset As Integer

    Private mintGridDayMax As Integer
    Private mintGridFirstMonth As Integer
    Private mintGridFirstDate As Integer
    Private mintGridLastDate As Integer
    Private mintGridFirstWeekDay As Integer
    Private mintGridRowHeightNormal As Integer
    ''' <summary>
    ''' Two-dimensional array that stays Nothing until it is dimensioned, so indexing it before that
    ''' throws a NullReferenceException.
    ''' </summary>
    Private mintGridDate(,) As Integer

    Private mintMoveRepetition As Integer

    Private mblnAllowEstimate As Boolean

    ''' <summary>
    ''' An enum field starts at the member whose value is 0 until it is assigned.
    ''' </summary>
    Private meintResult As menuResult

#End Region

    ''' <summary>
    ''' Lets the debugger step over this method instead of stopping inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so components is touched only on an explicit dispose (disposing
        ' True) and only when it was created; on a finalizer call (disposing False) managed
        ' objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on every path, whatever disposing is, so the base Form still disposes its child
        ' controls and window handle.
        MyBase.Dispose(disposing)
    End Sub
End Class
