' Declares the child controls and private state of a Windows Forms user control for audio output
' options, including buttons, panels, tab pages, format and background-sound check boxes, volume
' and count text boxes, and language combo boxes. Every control field is declared WithEvents, so
' methods whose Handles clauses name these fields receive the controls' events. Dispose releases
' the designer's component container before the base control tears itself down.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctSmartAudio
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose (disposing is True), because during
        ' finalization other managed objects may already be collected. The container is checked
        ' because it stays Nothing if no component was ever added to it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the control's window handle and child controls are
        ' released after the container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new instance to a WithEvents field moves its Handles-bound handlers from the old
    ''' control to the new one.
    ''' </summary>
    Friend WithEvents cmdEditSeqPhr_1 As System.Windows.Forms.Button
    Friend WithEvents cmdEditSeqWrd_2 As System.Windows.Forms.Button
    Friend WithEvents pnlSort As System.Windows.Forms.Panel
    Friend WithEvents pnlMP3 As System.Windows.Forms.Panel
    Friend WithEvents chkWavStereo As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddGenus As System.Windows.Forms.CheckBox
    Friend WithEvents tpgSimple As System.Windows.Forms.TabPage
    Friend WithEvents lblContentInfo As System.Windows.Forms.Label
    Friend WithEvents lblDirecTitle As System.Windows.Forms.Label
    Friend WithEvents chkSimpleFormatTXT As System.Windows.Forms.CheckBox
    Friend WithEvents chkSimpleFormatWAV As System.Windows.Forms.CheckBox
    Friend WithEvents chkSimpleFormatMP3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkComment As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeIfHalfMissing As System.Windows.Forms.CheckBox
    Friend WithEvents tpgSettings As System.Windows.Forms.TabPage
    Friend WithEvents pnlBackgroundSound As System.Windows.Forms.Panel
    Friend WithEvents txtBackgroundTalkVolume As System.Windows.Forms.TextBox
    Friend WithEvents chkBackgroundTalk As System.Windows.Forms.CheckBox
    Friend WithEvents txtBackgroundMusicVolume As System.Windows.Forms.TextBox
    Friend WithEvents chkBackgroundMusic As System.Windows.Forms.CheckBox
    Friend WithEvents cboBackgroundTalkLangs As System.Windows.Forms.ComboBox
    Friend WithEvents txtBackgroundTalkCount As System.Windows.Forms.TextBox
    Friend WithEvents lblBackgroundInfo As System.Windows.Forms.Label
    Friend WithEvents chkMixAbf As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpell As System.Windows.Forms.CheckBox
    Friend WithEvents cboSpell As System.Windows.Forms.ComboBox
    Friend WithEvents chkFormatLRC As System.Windows.Forms.CheckBox
    Friend WithEvents txtPathLRC As System.Windows.Forms.TextBox
    Friend WithEvents chkSimpleFormatLRC As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Fixed to the SmartAudio member of modForms.genuForm; being Const, it cannot change at run
    ''' time.
    ''' </summary>
    Private Const meintForm As modForms.genuForm = modForms.genuForm.SmartAudio
    ''' <summary>
    ''' Starts as False, like every Boolean field, until code sets it.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    Private mAct As clsAct
    Private mVF As clsVF

    ''' <summary>
    ''' These string fields start as Nothing, not an empty string, until assigned.
    ''' </summary>
    Private mstrFILE_NAME_TAG_HEADER As String
    Private mstrFILE_NAME_TAG_SEP As String
    Private mstrFILE_NAME_TAG_NUM As String
    Private mstrFILE_NAME_TAG_DATE As String
    Private mstrFILE_NAME_TAG_TIME As String
    Private mstrFILE_NAME_TAG_VF_FOLDER As String
    Private mstrFILE_NAME_TAG_VF_NAME As String
    Private mstrFILE_NAME_TAG_VF_SHORT As String
    Private mstrFILE_NAME_TAG_TUT_UNIT As String

    ''' <summary>
    ''' Friend access lets other code in the same assembly read and set this flag; it starts as
    ''' False.
    ''' </summary>
    Friend mblnChangingControls As Boolean

End Class
