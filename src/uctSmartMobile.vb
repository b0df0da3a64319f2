' Declares the designer-held part of a Windows Forms user control: the combo boxes, check boxes,
' panels, text boxes and tab page it exposes with WithEvents wiring, plus Friend constants,
' per-instance state fields and a Dispose override. Dispose releases the designer's component
' container before handing off to the base control.
Option Strict Off
Option Explicit On

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class uctSmartMobile
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cboPicLayout As System.Windows.Forms.ComboBox
    Friend WithEvents tpgTiming As System.Windows.Forms.TabPage
    Friend WithEvents pnlDuration As System.Windows.Forms.Panel
    Friend WithEvents pnlAudio As System.Windows.Forms.Panel
    ''' <summary>
    ''' The four audio check boxes are declared twice, with suffixes _1 and _2, giving two separate
    ''' controls for each choice.
    ''' </summary>
    Friend WithEvents chkAudioWrd_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudioComment_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudioForm_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudioPhr_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudioComment_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudioForm_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudioPhr_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudioWrd_2 As System.Windows.Forms.CheckBox
    Friend WithEvents cboAudioFormatAsStream As System.Windows.Forms.ComboBox
    Friend WithEvents cboAudioFormatAsFile As System.Windows.Forms.ComboBox
    Friend WithEvents pnlLayout As System.Windows.Forms.Panel
    Friend WithEvents pnlSplitVideos As System.Windows.Forms.Panel
    Friend WithEvents txtVideoDuration As System.Windows.Forms.TextBox
    Friend WithEvents pnlSplitFolders As System.Windows.Forms.Panel
    Friend WithEvents txtBackgroundMusicVolume As System.Windows.Forms.TextBox
    Friend WithEvents chkBackgroundMusic As System.Windows.Forms.CheckBox
    Friend WithEvents chkMixAbf As System.Windows.Forms.CheckBox
    Friend WithEvents txtPathVID As System.Windows.Forms.TextBox

    Private Const meintForm As modForms.genuForm = modForms.genuForm.SmartMobile
    Private mblnInitializeDone As Boolean

    ''' <summary>
    ''' Friend bounds readable from elsewhere in the assembly, with the minimum 9 below the maximum
    ''' 24.
    ''' </summary>
    Friend Const msngPREF_EXP_MIN As Single = 9
    Friend Const msngPREF_EXP_MAX As Single = 24
    Friend Const mstrRECOMMENDED_FORMAT As String = "PNG"

    Private mAct As clsAct
    Private mVF As clsVF

    ' Txt entries

    Friend Const mintN_PIC As Integer = 4

    ''' <summary>
    ''' These folder-name tag strings are instance fields rather than constants, so each is Nothing
    ''' until assigned.
    ''' </summary>
    Private mstrFOLDER_NAME_TAG_HEADER As String
    Private mstrFOLDER_NAME_TAG_SEP As String
    Private mstrFOLDER_NAME_TAG_NUM As String
    Private mstrFOLDER_NAME_TAG_DATE As String
    Private mstrFOLDER_NAME_TAG_TIME As String
    Private mstrFOLDER_NAME_TAG_VF_FOLDER As String
    Private mstrFOLDER_NAME_TAG_VF_NAME As String
    Private mstrFOLDER_NAME_TAG_VF_SHORT As String
    Private mstrFOLDER_NAME_TAG_TUT_UNIT As String

    ''' <summary>
    ''' Three Boolean guard flags named for combo-box changes in progress; each starts as False.
    ''' </summary>
    Private mblnChangingCboCont As Boolean
    Private mblnChangingCboContMaster As Boolean
    Private mblnChangingCboSimpleContMaster As Boolean

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when disposing is True and the container exists; on a
        ' finalizer call disposing is False, so managed components are left alone while the base
        ' Dispose still runs.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
