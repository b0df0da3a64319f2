' Declares the fields and disposal logic for a Windows Forms user control built from radio
' buttons, buttons, a picture box, group boxes, check boxes, combo boxes, a tab control and text
' boxes. The Imports lets the file name members of modForms without qualifying them. Dispose
' releases the designer's component container before the base control tears down its handle and
' child controls. Besides the controls, the class keeps a form identifier, an initialization flag,
' a clsAct reference, two Single bounds and a refresh-suppression flag. All of these are shared by
' any code of this partial class.
Imports Vokabeltrainer.modForms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Friend Partial Class uctPrintCard
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container can be Nothing when no non-visual component was created. When
        ' disposing is False the call comes from the finalizer, so managed objects such as the
        ' container are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not the container existed, so the control's window handle
        ' and child controls are still released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ToolTip1 is declared without WithEvents, so no Handles clause can bind to its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive this control's events. Assigning a new
    ''' object to the field moves those handlers to the new instance.
    ''' </summary>
    Public WithEvents optShowFront_0 As System.Windows.Forms.RadioButton
    Public WithEvents optShowFront_1 As System.Windows.Forms.RadioButton
    Public WithEvents cmdStandard As System.Windows.Forms.Button
    Public WithEvents picPage As System.Windows.Forms.PictureBox
    Public WithEvents cmdLandscape As System.Windows.Forms.Button
    Public WithEvents cmdPortrait As System.Windows.Forms.Button
    Public WithEvents lblXDiv As System.Windows.Forms.Label
    Public WithEvents lblYDiv As System.Windows.Forms.Label
    Public WithEvents pnlDivision As System.Windows.Forms.GroupBox
    Public WithEvents lblXBorder As System.Windows.Forms.Label
    Public WithEvents lblYBorder As System.Windows.Forms.Label
    Public WithEvents pnlCardBorder As System.Windows.Forms.GroupBox
    Public WithEvents chkOnlyPrintable As System.Windows.Forms.CheckBox
    Public WithEvents chkLeaveBlank As System.Windows.Forms.CheckBox
    Public WithEvents chkUpsideDown As System.Windows.Forms.CheckBox
    Public WithEvents cboYAlign As System.Windows.Forms.ComboBox
    Public WithEvents cboXAlign As System.Windows.Forms.ComboBox
    Public WithEvents lblXAlign As System.Windows.Forms.Label
    Public WithEvents lblYAlign As System.Windows.Forms.Label
    Public WithEvents pnlAlignment As System.Windows.Forms.GroupBox
    Public WithEvents lblFontExpandInfo As System.Windows.Forms.Label
    Public WithEvents lblExpMax As System.Windows.Forms.Label
    Public WithEvents lblExpMin As System.Windows.Forms.Label
    Public WithEvents pnlFontExpand As System.Windows.Forms.GroupBox
    Public WithEvents cmdOutSimple_1 As System.Windows.Forms.Button
    Public WithEvents cboBackLine As System.Windows.Forms.ComboBox
    Public WithEvents cboBackCont As System.Windows.Forms.ComboBox
    Public WithEvents lblOutSimple_1 As System.Windows.Forms.Label
    Public WithEvents lblBackFormat As System.Windows.Forms.Label
    Public WithEvents lblReverse As System.Windows.Forms.Label
    Public WithEvents lblBackCont As System.Windows.Forms.Label
    Public WithEvents lblBackLine As System.Windows.Forms.Label
    Public WithEvents pnlBackPage As System.Windows.Forms.Panel
    Public WithEvents cmdOutSimple_0 As System.Windows.Forms.Button
    Public WithEvents cboFrontLine As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' From here on the controls are Friend, so only code in the same assembly can reach them. The
    ''' earlier Public fields are visible to any caller.
    ''' </summary>
    Friend WithEvents tpgHeader As System.Windows.Forms.TabPage
    Friend WithEvents txtFrontFooterRight As System.Windows.Forms.TextBox
    Friend WithEvents txtFrontFooterCentre As System.Windows.Forms.TextBox
    Friend WithEvents txtFrontFooterLeft As System.Windows.Forms.TextBox
    Friend WithEvents txtFrontHeaderRight As System.Windows.Forms.TextBox
    Friend WithEvents txtFrontHeaderCentre As System.Windows.Forms.TextBox
    Friend WithEvents txtFrontHeaderLeft As System.Windows.Forms.TextBox
    Friend WithEvents lblFrontHeaderCard As System.Windows.Forms.Label
    Friend WithEvents chkHeaderLine As System.Windows.Forms.CheckBox
    Friend WithEvents lblHeaderDistUnit As System.Windows.Forms.Label
    Friend WithEvents tpgHeaders As System.Windows.Forms.TabControl
    Friend WithEvents tpgHeadersFront As System.Windows.Forms.TabPage
    Friend WithEvents tpgHeadersReverse As System.Windows.Forms.TabPage
    Friend WithEvents txtReverseHeaderLeft As System.Windows.Forms.TextBox
    Friend WithEvents txtReverseHeaderCentre As System.Windows.Forms.TextBox
    Friend WithEvents txtReverseHeaderRight As System.Windows.Forms.TextBox
    Friend WithEvents txtReverseFooterRight As System.Windows.Forms.TextBox
    Friend WithEvents txtReverseFooterCentre As System.Windows.Forms.TextBox
    Friend WithEvents txtReverseFooterLeft As System.Windows.Forms.TextBox
    Friend WithEvents lblReverseHeaderCard As System.Windows.Forms.Label

    ''' <summary>
    ''' A compile-time constant fixes the genuForm value for this control, so it cannot change at
    ''' run time.
    ''' </summary>
    Private Const meintForm As modForms.genuForm = modForms.genuForm.PrintCard

    '--- Initializing
    Private mblnInitializeDone As Boolean
    ''' <summary>
    ''' Like every reference field here, mAct is Nothing until something assigns it.
    ''' </summary>
    Private mAct As clsAct

    'Numeric up/down counters

    Friend Const msngPREF_EXP_MIN As Single = 8
    Friend Const msngPREF_EXP_MAX As Single = 24

    ''' <summary>
    ''' The flag starts False, as Boolean fields default. Other code in the assembly can set it
    ''' because it is Friend.
    ''' </summary>
    Friend mblnNoRefresh As Boolean
End Class
