' Partial part of a Windows Forms user control that declares its form-identity constant,
' preview-size and separator constants, an import-result field, and the designer-managed child
' controls (labels, text boxes, combo boxes, check boxes, radio buttons, panels and buttons). Its
' Dispose override releases the designer's component container before handing off to the base
' class.
Option Strict Off
Option Explicit On
Imports Utility

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class uctTextFile
    Inherits System.Windows.Forms.UserControl
#Region "userControl Members"
    ''' <summary>
    ''' Compile-time constant, so every instance of this control reports the same genuForm value.
    ''' </summary>
    Private Const meintForm As genuForm = genuForm.textFile
    Private mblnInitializeDone As Boolean
    Private mAct As clsAct
#End Region
#Region "Consts"
    ''' <summary>
    ''' Friend rather than Private, so other code in the assembly can read this default as well.
    ''' </summary>
    Friend Const mintPREF_PREVIEW_CHAR As Integer = 10000
    ''' <summary>
    ''' Equals 100 times mintPREF_PREVIEW_CHAR (1,000,000 / 10,000).
    ''' </summary>
    Private Const mintMAX_PREVIEW_LEN As Integer = 1000000
    ''' <summary>
    ''' Thirty hyphens, kept as one constant so every use produces the same separator.
    ''' </summary>
    Private Const mstrSEP As String = "------------------------------"
#End Region
#Region "public members"
#End Region
#Region "private members"
    Private meintResult As menuImportResult

#End Region

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' When Disposing is False, the managed components are left alone and only the base class runs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Sits outside both If blocks, so the base control's cleanup runs on every call, whatever
        ' the value of Disposing.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can attach to it.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses in the other partial parts of this class bind to these
    ''' controls' events.
    ''' </summary>
    Public WithEvents lblLastText As System.Windows.Forms.Label
    Public WithEvents lblFirstText As System.Windows.Forms.Label
    Public WithEvents lblCont As System.Windows.Forms.Label
    Public WithEvents lblContInsert As System.Windows.Forms.Label
    Public WithEvents txtLast As System.Windows.Forms.TextBox
    Public WithEvents txtFirst As System.Windows.Forms.TextBox
    Public WithEvents cboCont As System.Windows.Forms.ComboBox
    Public WithEvents txtCont As System.Windows.Forms.TextBox
    Public WithEvents cmdTipp As System.Windows.Forms.Button
    Public WithEvents cmdStandard As System.Windows.Forms.Button
    Public WithEvents optOverwrite As System.Windows.Forms.RadioButton
    Public WithEvents optAppend As System.Windows.Forms.RadioButton
    Public WithEvents pnlLoadMode As System.Windows.Forms.Panel
    Public WithEvents chkMedMark As System.Windows.Forms.CheckBox
    Public WithEvents chkShowMed As System.Windows.Forms.CheckBox
    Public WithEvents cboMedMarkStyle As System.Windows.Forms.ComboBox
    Public WithEvents cboMedStyle As System.Windows.Forms.ComboBox
    Public WithEvents cboGapMarkStyle As System.Windows.Forms.ComboBox
    Public WithEvents txtPreviewChar As System.Windows.Forms.TextBox
    Public WithEvents cboGapStyle As System.Windows.Forms.ComboBox
    Public WithEvents chkUseSep As System.Windows.Forms.CheckBox
    Public WithEvents chkGapMark As System.Windows.Forms.CheckBox
    Public WithEvents chkShowAddRig As System.Windows.Forms.CheckBox
    Public WithEvents chkShowAddWro As System.Windows.Forms.CheckBox
    Public WithEvents chkShowAddInf As System.Windows.Forms.CheckBox
    Public WithEvents pnlShowAdd As System.Windows.Forms.Panel
    Public WithEvents chkShowAddAdd As System.Windows.Forms.CheckBox
    Public WithEvents chkGapLen As System.Windows.Forms.CheckBox
    Public WithEvents txtNum As System.Windows.Forms.TextBox
    Public WithEvents lblWarning As System.Windows.Forms.Label
    Public WithEvents lblPreviewChar As System.Windows.Forms.Label
    Public WithEvents lblPreview As System.Windows.Forms.Label
    Public WithEvents lblGapStyle As System.Windows.Forms.Label
#End Region

End Class
